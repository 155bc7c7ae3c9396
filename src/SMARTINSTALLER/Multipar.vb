' Holds a name and a string-to-string GUID dictionary, created empty.
Namespace SMARTINSTALLER
 Public Class Multipar
    Public Property Name As String
    Public Property GUIDs As Dictionary(Of String, String) = New Dictionary(Of String, String)
 End Class
End Namespace
