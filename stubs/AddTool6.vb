' Stand-in for the add-in tool's COM class AddTool6.Tool (late bound through CreateObject by its
' ProgId): registers its add-in as a value under HKLM\SOFTWARE\RenvoLia.NET\SMAP.
Imports System.Runtime.InteropServices

Namespace AddTool6

    <ProgId("AddTool6.Tool")>
    Public Class Tool
        Public Sub IniReg()
            AddInRegistry.Register("AddTool6.Tool", True)
        End Sub
    End Class

    Friend Class AddInRegistry
        Friend Shared Sub Register(ByVal progId As String, ByVal register As Boolean)
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(SMAP6.Base.RegServer.MachineKey)
                If register Then
                    key.SetValue(progId, GetType(AddInRegistry).Assembly.Location)
                Else
                    key.DeleteValue(progId, False)
                End If
            End Using
        End Sub
    End Class

End Namespace
