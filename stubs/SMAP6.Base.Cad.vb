' Stand-in for the CAD system (SMAP6.Base.Cad), a host program that can't be had here: a session that
' can be started and quit, the CAD's document extensions, and the links of a part file.
Imports AlleVia.Common.Streams

Namespace SMAP6.Base.Cad

    Public Enum VersionSupport
        NoCAD
        Unsupported
        Supported
    End Enum

    Public Class CadServer
        Public Shared CADMan As New CADClient
    End Class

    Public Class CADClient
        Friend Running As Boolean

        Public Sub CAD_Create_Object(ByVal visible As Boolean)
            Running = True
        End Sub

        Public Sub Quit()
            Running = False
        End Sub

        Public Function IsCADVersionSupported() As VersionSupport
            Return VersionSupport.Supported
        End Function

        Public Function IsExtensionSupported(ByVal ext As String) As Boolean
            Return Array.IndexOf({"par", "psm", "asm", "dft"}, ext.ToLower) >= 0
        End Function

        Public Function IsExtNotToImport(ByVal ext As String) As Boolean
            Return Array.IndexOf({"bak", "tmp", "log"}, ext.ToLower) >= 0
        End Function

        ''' <summary>The file name of the link template.</summary>
        Public ReadOnly Property LNKTemplate As String
            Get
                Return "LinkTemplate.asm"
            End Get
        End Property

        ''' <summary>Fills the document's main and inter-part links from its file's LINK and IPLINK lines.</summary>
        Public Sub rvmGetMainLinks(ByVal doc As SMAP6.Document.DBDocument)
            Dim info As New SMAPInfo
            info.Read(doc.FilePath, False, False, True)
            doc.Links.Clear()
            doc.InterPLinks.Clear()
            For Each l As String In info.Links
                doc.Links.Add(New SMAP6.Document.DBDocument With {.FilePath = l})
            Next
            For Each l As String In info.InterPartLinks
                doc.InterPLinks.Add(New SMAP6.Document.DBDocument With {.FilePath = l})
            Next
        End Sub
    End Class

End Namespace
