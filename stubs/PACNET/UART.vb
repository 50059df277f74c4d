' Stand-in for the PAC controller SDK's port calls. An empty name is the controller's own I/O
' bus; here no device stands behind it, so a handle is only a number.
Imports System
Imports System.Threading

Namespace PACNET
    Public Class UART
        Private Shared lastHandle As Integer

        Public Shared Function Open(ByVal port As String) As IntPtr
            Return New IntPtr(Interlocked.Increment(lastHandle))
        End Function

        Public Shared Sub Close(ByVal handle As IntPtr)
        End Sub
    End Class
End Namespace
