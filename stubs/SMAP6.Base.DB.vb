' Stand-in for the document database server (SMAP6.Base.DB), a host program that can't be had here:
' a DataSet (documents, links, paths, categories) kept in the XML file <DBName>.xml in the folder that
' the setting DBServer names, loaded on first use and written after each change.
Imports System.IO

Namespace SMAP6.Base.DB

    Friend Class DBStore
        Private Shared ds As DataSet
        Private Shared dsPath As String

        Private Shared ReadOnly Property FilePath As String
            Get
                Return FileServer.BuildPath(If(Settings.DBServer = "", FileServer.GetTempDirectory, Settings.DBServer), Settings.DBName & ".xml")
            End Get
        End Property

        ''' <summary>The database of the current settings, loaded when they name another file.</summary>
        Friend Shared Function Data() As DataSet
            If ds Is Nothing OrElse dsPath <> FilePath Then
                dsPath = FilePath
                ds = New DataSet("SMAPDB")
                If File.Exists(dsPath) Then
                    ds.ReadXml(dsPath, XmlReadMode.ReadSchema)
                Else
                    AddTable("Documents", "ID", GetType(Integer), "ID_Cat", GetType(Integer), "FilePath", GetType(String), "SourceFP", GetType(String), "StatusID", GetType(Integer), "PartName", GetType(String), "GUID", GetType(String))
                    AddTable("Links", "ID_Master", GetType(Integer), "ID_Doc", GetType(Integer), "LinkType", GetType(Integer))
                    AddTable("Paths", "Path", GetType(String), "IsStd", GetType(Boolean))
                    AddTable("Categories", "ID", GetType(Integer), "Specification", GetType(String), "GUID", GetType(String), "Version", GetType(Integer), "FilePath", GetType(String))
                End If
            End If
            Return ds
        End Function

        Private Shared Sub AddTable(ByVal name As String, ByVal ParamArray columns() As Object)
            Dim t As DataTable = ds.Tables.Add(name)
            For i As Integer = 0 To columns.Length - 1 Step 2
                t.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
            Next
        End Sub

        Friend Shared Sub Save()
            Data.WriteXml(dsPath, XmlWriteMode.WriteSchema)
        End Sub

        Friend Shared Function Table(ByVal name As String) As DataTable
            Return Data.Tables(name)
        End Function

        Friend Shared Function NewID(ByVal t As DataTable) As Integer
            Dim id As Integer = 0
            For Each r As DataRow In t.Rows
                id = Math.Max(id, CInt(r("ID")))
            Next
            Return id + 1
        End Function

        Friend Shared Function FindByPath(ByVal t As DataTable, ByVal path As String) As DataRow
            For Each r As DataRow In t.Rows
                If FileServer.CompareFileNames(CStr(r("FilePath")), path) Then Return r
            Next
            Return Nothing
        End Function

        Friend Shared Function FindByID(ByVal t As DataTable, ByVal id As Integer) As DataRow
            For Each r As DataRow In t.Rows
                If CInt(r("ID")) = id Then Return r
            Next
            Return Nothing
        End Function

        Friend Shared Function FindCategoryBySpec(ByVal spec As String) As DataRow
            For Each r As DataRow In Table("Categories").Rows
                If CStr(r("Specification")) = spec Then Return r
            Next
            Return Nothing
        End Function
    End Class

    Public Class DBCat
        Public Shared Property RaiseEvents As Boolean = True

        Public Shared Sub LoadCat(ByVal id As Integer, ByVal cat As I_Category)
            DirectCast(cat, SMAP6.Document.Category).DB_Load(id)
        End Sub
    End Class

    Public Class DBDoc
        Public Shared Function Get_DocID_By_FilePath(ByVal path As String) As Integer
            Dim r As DataRow = DBStore.FindByPath(DBStore.Table("Documents"), path)
            Return If(r Is Nothing, -1, CInt(r("ID")))
        End Function

        ''' <summary>The main document of the category with that GUID and version.</summary>
        Public Shared Function Get_DocID_By_GUIDVer(ByVal guid As String, ByVal version As Integer) As Integer
            For Each c As DataRow In DBStore.Table("Categories").Rows
                If String.Equals(CStr(c("GUID")), guid, StringComparison.OrdinalIgnoreCase) AndAlso CInt(c("Version")) = version Then
                    Return Get_DocID_By_FilePath(CStr(c("FilePath")))
                End If
            Next
            Return -1
        End Function

        Public Shared Sub UpdateStatus(ByVal id As Integer, ByVal status As STATUS)
            Dim r As DataRow = DBStore.FindByID(DBStore.Table("Documents"), id)
            If r Is Nothing Then Exit Sub
            r("StatusID") = CInt(status)
            DBStore.Save()
        End Sub

        Public Shared Sub AddLink(ByVal idMaster As Integer, ByVal idDoc As Integer, ByVal linkT As LinkType)
            Dim t As DataTable = DBStore.Table("Links")
            For Each r As DataRow In t.Rows
                If CInt(r("ID_Master")) = idMaster AndAlso CInt(r("ID_Doc")) = idDoc AndAlso CInt(r("LinkType")) = linkT Then Exit Sub
            Next
            t.Rows.Add(idMaster, idDoc, CInt(linkT))
            DBStore.Save()
        End Sub

        ''' <summary>Fills the document from the record of the path; its ID is -1 when there is none.</summary>
        Public Shared Sub GetDoc(ByVal path As String, ByVal doc As I_SMAPDocument, ByVal flags As Integer)
            Dim d As SMAP6.Document.DBDocument = DirectCast(doc, SMAP6.Document.DBDocument)
            Dim r As DataRow = DBStore.FindByPath(DBStore.Table("Documents"), path)
            If r Is Nothing Then
                d.ID = -1
            Else
                d.LoadRecord(r)
            End If
        End Sub

        ''' <summary>The path of a document with that file name, or "#" when there is none.</summary>
        Public Shared Function GetDocByFilename(ByVal name As String) As String
            For Each r As DataRow In DBStore.Table("Documents").Rows
                Dim p As String = CStr(r("FilePath"))
                If String.Equals(FileServer.GetFileName(p), name, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(FileServer.GetFileNameWithoutExtension(p), name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return "#"
        End Function
    End Class

    Public Class Administrative
        Public Shared Sub Add_Path(ByVal path As String, ByVal isStd As Boolean)
            Dim t As DataTable = DBStore.Table("Paths")
            For Each r As DataRow In t.Rows
                If FileServer.CompareFileNames(CStr(r("Path")), path) Then
                    r("IsStd") = isStd
                    DBStore.Save()
                    Exit Sub
                End If
            Next
            t.Rows.Add(path, isStd)
            DBStore.Save()
        End Sub
    End Class

End Namespace
