' Stand-in for the maker's SMAP6.Base.DB.Executive (local database names), which can't be had here.
' Only the members SMAP6.Utilities calls.

Namespace SMAP6.Base.DB.Executive

    Public Class LocalDbSupport
        ''' <summary>A database name made from the path: its letters and digits, the rest as underscores.</summary>
        Public Shared Function GetNormalizedNameFromPath(ByVal path As String) As String
            Dim sb As New System.Text.StringBuilder
            For Each c As Char In FileServer.GetUNC(path).ToUpperInvariant
                sb.Append(If(Char.IsLetterOrDigit(c), c, "_"c))
            Next
            Return sb.ToString
        End Function
    End Class

End Namespace
