' Stand-in for the maker's AlleVia.Common.GUIDS (GUID assignment), which can't be had here. Only the
' members SMAP6.Utilities calls.

Namespace AlleVia.Common.GUIDS

    Public Class DataGuide
        Public Shared dg As New DataGuide

        ''' <summary>Gives a part with no GUID one: the GUID its specification has in the database's
        ''' categories, else a new one.</summary>
        Public Sub AssignGUIDs(ByVal info As Streams.SMAPInfo, ByVal lm As SMAP6.Base.LogMan, ByVal bForce As Boolean)
            If info.ss.SD.guidPart <> "" AndAlso Not bForce Then Exit Sub
            Dim row As DataRow = SMAP6.Base.DB.DBStore.FindCategoryBySpec(info.Specification)
            If row Is Nothing Then
                info.ss.SD.guidPart = Guid.NewGuid.ToString
            Else
                info.ss.SD.guidPart = CStr(row("GUID"))
            End If
        End Sub
    End Class

End Namespace
