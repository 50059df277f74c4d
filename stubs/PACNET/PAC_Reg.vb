' Stand-in for the PAC controller SDK's registry calls: they hand on to Microsoft.Win32.Registry
' and answer False where the registry refuses, as the SDK's calls do.
Imports System
Imports Microsoft.Win32

Namespace PACNET
    Public Class PAC_Reg

        ' Splits "HKEY_...\sub\key\" into its hive and the key below it.
        Private Shared Function Hive(ByVal path As String, ByRef subKey As String) As RegistryKey
            Dim i As Integer = path.IndexOf("\"c)
            subKey = path.Substring(i + 1).TrimEnd("\"c)
            Select Case path.Substring(0, i)
                Case "HKEY_LOCAL_MACHINE" : Return Registry.LocalMachine
                Case "HKEY_CURRENT_USER" : Return Registry.CurrentUser
                Case "HKEY_CLASSES_ROOT" : Return Registry.ClassesRoot
                Case "HKEY_USERS" : Return Registry.Users
            End Select
            Return Nothing
        End Function

        ' True when open gives a key for the path's key below its hive; False where the registry refuses.
        Private Shared Function HasKey(ByVal path As String, ByVal open As Func(Of RegistryKey, String, RegistryKey)) As Boolean
            Dim subKey As String = Nothing
            Try
                Using key As RegistryKey = open(Hive(path, subKey), subKey)
                    Return key IsNot Nothing
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Shared Function RegKeyExist(ByVal path As String) As Boolean
            Return HasKey(path, Function(root, subKey) root.OpenSubKey(subKey))
        End Function

        Public Shared Function RegCreateKey(ByVal path As String) As Boolean
            Return HasKey(path, Function(root, subKey) root.CreateSubKey(subKey))
        End Function

        ' The last part of the path is the value's name.
        Public Shared Function RegSetDWORD(ByVal path As String, ByVal value As UInt32) As Boolean
            Dim subKey As String = Nothing
            Try
                Dim root As RegistryKey = Hive(path, subKey)
                Dim i As Integer = subKey.LastIndexOf("\"c)
                Using key As RegistryKey = root.OpenSubKey(subKey.Substring(0, i), True)
                    key.SetValue(subKey.Substring(i + 1), BitConverter.ToInt32(BitConverter.GetBytes(value), 0), RegistryValueKind.DWord)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
