' Stand-in for the PAC controller SDK's I/O calls. The I/O module is a device: each write is
' one line on standard output, showing what the module would output.
Imports System

Namespace PACNET
    Public Class PAC_IO
        Public Shared Sub WriteDO(ByVal handle As IntPtr, ByVal slot As Int32, ByVal channels As Int32, ByVal value As UInt32)
            Console.WriteLine("WriteDO slot={0} channels={1} value=0x{2:X}", slot, channels, value)
        End Sub
    End Class
End Namespace
