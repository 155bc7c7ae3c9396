' Stand-in for the add-in tool's COM class LPAddTool6.AddTool (late bound through CreateObject by its
' ProgId): registers or unregisters its add-in as a value under HKLM\SOFTWARE\RenvoLia.NET\SMAP.
Imports System.Runtime.InteropServices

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
