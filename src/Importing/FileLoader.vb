' Wraps a folder walk with a filter built from a space-separated extension list, and returns an
' empty string on success or a localized error message naming the folder instead of throwing. The
' two RecurseTree overloads differ only in whether the found files are gathered into a dictionary
' or a collection.
Imports System.IO
Imports CADTeam.Base
Imports CADTeam.Common

Imports SMAP6.Base
Imports SMAP6.Documents
Imports SMAP6.Utilities.Common
Imports SMAP6.Dialogs
Imports SMAP6.Workspace

Namespace Importing
Friend Class FileLoader

    'create a collection which will hold the file types (extensions) where the import will be tried
    ' or Nothing to cover all files in the directory
    Private Shared Function Return_Filter_Coll(ByVal filter As String) As Collection
        ' A Nothing filter is passed on unchanged, so no filter means no restriction.
        If filter Is Nothing Then Return Nothing
        Dim Coll As New Collection
        Dim filters() As String = filter.Split(" "c)
        Dim i As Integer
        For i = 0 To filters.GetUpperBound(0)
            ' A "*" entry anywhere wins over the rest: "dwg * dxf" returns Nothing, which covers
            ' every file.
            If Trim(filters(i)) = "*" Then
                Return Nothing
            ElseIf filters(i).Trim <> "" Then
                Coll.Add(filters(i).Trim)
            End If
        Next
        Return Coll
    End Function
    Public Shared Function RecurseTree(strPath As String, bWithFullPath As Boolean, bIncludeSubdir As Boolean, ByRef sdResultFiles As System.Collections.Generic.Dictionary(Of String, String), Optional sDocFilter As String = Nothing) As String
        Try
            FileServer.RecurseTree(strPath, bWithFullPath, bIncludeSubdir, sdResultFiles, Return_Filter_Coll(sDocFilter))
            ' Callers detect failure by testing the returned text for emptiness, since every
            ' exception is caught here.
            Return ""
        Catch exp As Exception
            Return String.Format(Singleton(Of LRS).Instance("dbaCannotReadFolder", "#<dbaCannotReadFolder>"), strPath)
        End Try
    End Function

    Public Shared Function RecurseTree(strPath As String, bWithFullPath As Boolean, bIncludeSubdir As Boolean, ByRef clResultFiles As Collection, Optional sDocFilter As String = Nothing) As String
        Try
            FileServer.RecurseTree(strPath, bWithFullPath, bIncludeSubdir, clResultFiles, Return_Filter_Coll(sDocFilter))
            Return ""
        Catch exp As Exception
            Return String.Format(Singleton(Of LRS).Instance("dbaCannotReadFolder", "#<dbaCannotReadFolder>"), strPath)
        End Try
    End Function

End Class
End Namespace
