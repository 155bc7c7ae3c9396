' Stand-ins for the add-in tools' COM classes AddTool6.Tool and LPAddTool6.AddTool (late bound through
' CreateObject by their ProgIds): each registers or unregisters its add-in as a value under the
' machine key HKLM\SOFTWARE\RenvoLia.NET\SMAP.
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

Namespace LPAddTool6

    <ProgId("LPAddTool6.AddTool")>
    Public Class AddTool
        Public Sub IniReg()
            AddTool6.AddInRegistry.Register("LPAddTool6.AddTool", True)
        End Sub

        Public Sub DeleteReg()
            AddTool6.AddInRegistry.Register("LPAddTool6.AddTool", False)
        End Sub
    End Class

End Namespace
