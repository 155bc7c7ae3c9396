' Stand-in for the maker's SMAP6.Document library (documents and categories of the document
' database), which can't be had here. Only the members SMAP6.Utilities calls; records go to the
' document-database stand-in (SMAP6.Base.DB), documents are the part files described there.
Imports System.Collections.Specialized
Imports System.IO
Imports AlleVia.Common
Imports AlleVia.Common.Streams
Imports SMAP6.Base
Imports SMAP6.Base.DB

Namespace SMAP6.Document

    Public Class DBDocument
        Implements I_Document, I_SMAPDocument

        Public Property ID As Integer = -1
        Public Property ID_Cat As Integer = -1
        Public Property FilePath As String = ""
        Public Property SourceFP As String = ""
        Public Property StatusID As STATUS = STATUS.Normal
        Public ReadOnly Property Properties As New List(Of PropValTwin)
        Public ReadOnly Property Links As New List(Of DBDocument)
        Public ReadOnly Property InterPLinks As New List(Of DBDocument)
        Friend Part As String = ""
        Friend GUID As String = ""

        Public ReadOnly Property DisplayPath As String
            Get
                Return FilePath
            End Get
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return FileServer.GetFileName(FilePath)
            End Get
        End Property

        Public ReadOnly Property DisplayExtension As String
            Get
                Return FileServer.GetExtensionName(FilePath)
            End Get
        End Property

        Friend Sub LoadRecord(ByVal r As DataRow)
            ID = CInt(r("ID"))
            ID_Cat = CInt(r("ID_Cat"))
            FilePath = CStr(r("FilePath"))
            SourceFP = CStr(r("SourceFP"))
            StatusID = CType(r("StatusID"), STATUS)
            Part = CStr(r("PartName"))
            GUID = CStr(r("GUID"))
        End Sub

        ''' <summary>Writes the record of this document's path, adding it when there is none; the caller saves.</summary>
        Friend Sub WriteRecord()
            Dim t As DataTable = DBStore.Table("Documents")
            Dim r As DataRow = DBStore.FindByPath(t, FilePath)
            If r Is Nothing Then
                r = t.NewRow
                r("ID") = DBStore.NewID(t)
                t.Rows.Add(r)
            End If
            r("ID_Cat") = ID_Cat
            r("FilePath") = FilePath
            r("SourceFP") = SourceFP
            r("StatusID") = CInt(StatusID)
            r("PartName") = Part
            r("GUID") = GUID
            ID = CInt(r("ID"))
        End Sub

        ''' <summary>Writes the record: SYNCHRONIZED when the file exists; a registered document whose file
        ''' is gone becomes REPLACE_DOC.</summary>
        Public Sub Synchronize()
            Dim r As DataRow = DBStore.FindByPath(DBStore.Table("Documents"), FilePath)
            If r IsNot Nothing AndAlso ID < 0 Then
                Dim path As String = FilePath
                LoadRecord(r)
                FilePath = path
            End If
            If FileServer.FileExists(FilePath) Then
                StatusID = STATUS.SYNCHRONIZED
            ElseIf r IsNot Nothing Then
                StatusID = STATUS.REPLACE_DOC
            Else
                Exit Sub
            End If
            WriteRecord()
            DBStore.Save()
        End Sub

        ''' <summary>Every file linked from this one, followed through the linked files: existing ones go into
        ''' the array, missing ones into the list.</summary>
        Public Sub File_ReadAllLinks(ByVal docs As I_DocArray, ByVal missing As StringCollection, ByRef abort As Boolean, ByVal bMainOnly As Boolean, ByVal bShowProgress As Boolean)
            Dim arr As DBDocArray = DirectCast(docs, DBDocArray)
            Dim queue As New Queue(Of String)
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {FileServer.GetUNC(FilePath)}
            queue.Enqueue(FilePath)
            While queue.Count > 0 AndAlso Not abort
                Dim info As New SMAPInfo
                info.Read(queue.Dequeue, False, False, True)
                For Each l As String In info.Links.Concat(info.InterPartLinks)
                    If Not seen.Add(l) Then Continue For
                    If FileServer.FileExists(l) Then
                        arr.Add(l, New StdDocument(l))
                        queue.Enqueue(l)
                    Else
                        missing.Add(l)
                    End If
                Next
            End While
        End Sub

        ''' <summary>Stores the main links of this document's file whose targets are registered.</summary>
        Public Sub DB_UpdateMainLinks()
            Dim master As Integer = DBDoc.Get_DocID_By_FilePath(FilePath)
            If master < 0 OrElse Not FileServer.FileExists(FilePath) Then Exit Sub
            Dim info As New SMAPInfo
            info.Read(FilePath, False, False, True)
            For Each l As String In info.Links
                Dim id As Integer = DBDoc.Get_DocID_By_FilePath(l)
                If id > 0 Then DBDoc.AddLink(master, id, LinkType.mainlink)
            Next
        End Sub
    End Class

    ''' <summary>A standard part: a category's master file or one of its variants.</summary>
    Public Class StdDocument
        Inherits DBDocument

        Public Sub New(ByVal path As String)
            FilePath = path
            DBDoc.GetDoc(path, Me, Core.DocAll)
            FilePath = path
        End Sub

        Public Sub New(ByVal id As Integer)
            Dim r As DataRow = DBStore.FindByID(DBStore.Table("Documents"), id)
            If r IsNot Nothing Then LoadRecord(r)
        End Sub

        Public Property PartName As String
            Get
                Return Part
            End Get
            Set(ByVal value As String)
                Part = value
            End Set
        End Property

        ''' <summary>Writes the variant's part file from its category's master file; on the managed platforms a
        ''' failed write is a failed upload, which aborts.</summary>
        Public Sub Generate(ByVal lm As LogMan, ByVal bShow As Boolean, ByVal cad As Cad.CADClient)
            If cad Is Nothing Then cad = Base.Cad.CadServer.CADMan
            If Not cad.Running Then Throw New InvalidOperationException("The CAD session is not running.")
            If Not FileServer.FileExists(SourceFP) Then Throw New MultiLangException(String.Format("The master file '{0}' of '{1}' is missing.", SourceFP, PartName))
            Dim info As New SMAPInfo
            info.Read(SourceFP, False, False, False)
            Dim lines As New List(Of String) From {"SMAP " & info.Specification}
            If info.ss.SD.guidPart <> "" Then lines.Add("GUID " & info.ss.SD.guidPart & " " & info.ss.SH.PartVersion)
            lines.Add(PartName)
            Try
                File.WriteAllLines(FilePath, lines)
            Catch ex As Exception When FileServer.mfm IsNot Nothing AndAlso (TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException)
                ' On the managed platforms writing the file is its upload to the vault.
                Throw New WebUploadException(ex.Message, True)
            End Try
        End Sub
    End Class

    ''' <summary>Documents, enumerated as DictionaryEntry (path, document).</summary>
    Public Class DBDocArray
        Implements IEnumerable

        Protected ReadOnly m_docs As New List(Of DictionaryEntry)

        Public Event DBMaxSynchroCount(ByVal count As Integer)
        Public Event DBSynchroDone(ByRef name As String, ByRef abort As Boolean, ByVal i As Integer)
        Public Event DBError(ByVal file As String, ByVal message As String)

        Public ReadOnly Property Count As Integer
            Get
                Return m_docs.Count
            End Get
        End Property

        Friend Sub Add(ByVal key As String, ByVal doc As DBDocument)
            m_docs.Add(New DictionaryEntry(key, doc))
        End Sub

        Protected Sub OnDBMaxSynchroCount(ByVal count As Integer)
            RaiseEvent DBMaxSynchroCount(count)
        End Sub

        Protected Sub OnDBSynchroDone(ByRef name As String, ByRef abort As Boolean, ByVal i As Integer)
            RaiseEvent DBSynchroDone(name, abort, i)
        End Sub

        Protected Sub OnDBError(ByVal file As String, ByVal message As String)
            RaiseEvent DBError(file, message)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_docs.GetEnumerator
        End Function
    End Class

    Public Class STDDocArray
        Inherits DBDocArray
        Implements I_DocArray
    End Class

    ''' <summary>A part file's category: its main document (-2) and its variants (0 to Count-1), each a
    ''' StdDocument in the master's folder named after the variant.</summary>
    Public Class Category
        Inherits DBDocArray
        Implements I_Category, IDisposable

        Public Event DocBeginLoad(ByRef abort As Boolean)
        Public Event PropsBeginLoad(ByRef abort As Boolean)
        Public Event SIReadComplete(ByRef abort As Boolean)
        Public Event CancelNextAbortReg()

        Private m_main As StdDocument
        Private m_guid As String = ""
        Private m_version As Integer

        Public Property CheckVersion As Boolean
        Public Property Specification As String = ""

        Default Public ReadOnly Property Item(ByVal index As Integer) As StdDocument
            Get
                If index = -2 Then Return m_main
                Return DirectCast(m_docs(index).Value, StdDocument)
            End Get
        End Property

        Public ReadOnly Property GUIDVer As GUIDVer Implements I_Category.GUIDVer
            Get
                Return New GUIDVer(m_guid, m_version)
            End Get
        End Property

        Public Sub Clear()
            m_docs.Clear()
            m_main = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub

        Public Sub DB_Load(ByVal id As Integer)
            Clear()
            Dim c As DataRow = DBStore.FindByID(DBStore.Table("Categories"), id)
            If c Is Nothing Then Throw New MultiLangException(String.Format("Category {0} is not registered.", id))
            Specification = CStr(c("Specification"))
            m_guid = CStr(c("GUID"))
            m_version = CInt(c("Version"))
            m_main = New StdDocument(CStr(c("FilePath")))
            For Each r As DataRow In DBStore.Table("Documents").Rows
                If CInt(r("ID_Cat")) = id AndAlso Not FileServer.CompareFileNames(CStr(r("FilePath")), m_main.FilePath) Then
                    Dim d As New StdDocument(CInt(r("ID")))
                    Add(d.FilePath, d)
                End If
            Next
        End Sub

        ''' <summary>Reads the part file's SMAP info into this category. A file without SMAP info throws, and
        ''' with CheckVersion so does a file older than the registered version of its GUID.</summary>
        Public Sub ReadSmapInfo(ByVal path As String, ByRef abort As Boolean, ByVal bProps As Boolean, ByVal bShow As Boolean, ByVal bDocs As Boolean)
            Clear()
            RaiseEvent DocBeginLoad(abort)
            If abort Then
                RaiseEvent CancelNextAbortReg()
                Exit Sub
            End If
            Dim info As New SMAPInfo
            info.Read(path, bProps, bDocs, False)
            If info.nStreamType <> STREAM_TYPE.CATIA_PART Then Throw New MultiLangException(String.Format("'{0}' has no SMAP info.", path))
            GUIDS.DataGuide.dg.AssignGUIDs(info, Nothing, False)
            If CheckVersion Then
                For Each c As DataRow In DBStore.Table("Categories").Rows
                    If CStr(c("GUID")) = info.ss.SD.guidPart AndAlso CInt(c("Version")) > info.ss.SH.PartVersion Then
                        Throw New Exception(String.Format("'{0}' has version {1}, older than the registered version {2}.", path, info.ss.SH.PartVersion, c("Version")))
                    End If
                Next
            End If
            Specification = info.Specification
            m_guid = info.ss.SD.guidPart
            m_version = info.ss.SH.PartVersion
            m_main = New StdDocument(path) With {.SourceFP = path, .PartName = FileServer.GetFileNameWithoutExtension(path)}
            RaiseEvent PropsBeginLoad(abort)
            If abort Then Exit Sub
            For Each p As String In info.Parts
                Dim d As New StdDocument(FileServer.BuildPath(FileServer.GetParentFolderName(path), FileServer.AddExtension(p, FileServer.GetExtensionName(path))))
                d.PartName = p
                d.SourceFP = path
                Add(d.FilePath, d)
            Next
            RaiseEvent SIReadComplete(abort)
        End Sub

        Public Sub Synchronize(ByRef abort As Boolean)
            Synchronize(abort, Nothing)
        End Sub

        ''' <summary>Writes the category and its documents: the main document SYNCHRONIZED, the variants
        ''' Normal, each variant with the GUID that guids gives its part name.</summary>
        Public Sub Synchronize(ByRef abort As Boolean, ByVal guids As Dictionary(Of String, String))
            OnDBMaxSynchroCount(Count + 1)
            Dim cats As DataTable = DBStore.Table("Categories")
            Dim c As DataRow = DBStore.FindByPath(cats, m_main.FilePath)
            If c Is Nothing Then
                c = cats.NewRow
                c("ID") = DBStore.NewID(cats)
                c("FilePath") = m_main.FilePath
                cats.Rows.Add(c)
            End If
            c("Specification") = Specification
            c("GUID") = m_guid
            c("Version") = m_version
            Dim docs As New List(Of StdDocument) From {m_main}
            For Each de As DictionaryEntry In m_docs
                docs.Add(DirectCast(de.Value, StdDocument))
            Next
            For i As Integer = 0 To docs.Count - 1
                Dim d As StdDocument = docs(i)
                d.ID_Cat = CInt(c("ID"))
                d.StatusID = If(i = 0, STATUS.SYNCHRONIZED, STATUS.Normal)
                If guids IsNot Nothing AndAlso guids.ContainsKey(d.PartName) Then d.GUID = guids(d.PartName)
                Try
                    d.WriteRecord()
                Catch ex As Exception
                    OnDBError(d.FilePath, ex.Message)
                End Try
                Dim name As String = d.FilePath
                OnDBSynchroDone(name, abort, i + 1)
                If abort Then Exit For
            Next
            DBStore.Save()
        End Sub
    End Class

    Public Class DBCache
        Public Shared Property UseDB As Boolean
        Public Shared ReadOnly CatProp As New CatPropCache
    End Class

    ''' <summary>The properties of the registered categories.</summary>
    Public Class CatPropCache
        Default Public ReadOnly Property Item(ByVal catId As Integer, ByVal propId As Integer) As I_SMAPProperty
            Get
                Dim c As DataRow = DBStore.FindByID(DBStore.Table("Categories"), catId)
                If c Is Nothing Then Return Nothing
                Return New CatProperty(CStr(c("GUID")) & "." & propId)
            End Get
        End Property
    End Class

    Public Class CatProperty
        Implements I_SMAPProperty

        Private ReadOnly m_guid As String

        Public Sub New(ByVal guid As String)
            m_guid = guid
        End Sub

        Public ReadOnly Property GUIDProp As String Implements I_SMAPProperty.GUIDProp
            Get
                Return m_guid
            End Get
        End Property

        Public ReadOnly Property UnitClass As Integer Implements I_SMAPProperty.UnitClass
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class FileDocument
        ''' <summary>A non-CAD file's reference that can't be resolved.</summary>
        Public Class NCFCannotResolveException : Inherits Exception
        End Class
    End Class

End Namespace
