' Generates documents over a set of categories or a flat document array, and reports progress
' through the main/sub progress events. GenerateCats loads each category in turn, generates its
' Normal-status documents with the shared log, and raises sub-level events for each one. Generate
' does the same for one document set, using a private memory log. After each document and each
' category, AbortEnable is raised so a handler can stop the run. MultiGenMode is set for every
' document but the last of its set, and the Finally block resets it after each generation.
Option Strict On
Imports System.Threading
Imports SMAP6.Base
Imports SMAP6.Document
Imports SMAP6.Base.Generating
Imports SMAP6.Generating


Namespace Generating
Class GeneratorVis
    Implements Importing.I_MainSubProcess

#Region "Events"
    ''' <summary>
    ''' ByRef lets handlers write back into m_abort, which is set nowhere else in this class.
    ''' </summary>
    Public Event AbortEnable(ByRef retVal As Boolean) _
        Implements Importing.I_MainSubProcess.AbortEnable
    Public Event ErrorOccurred(ByVal docPath As String, ByVal sErr As String) _
        Implements Importing.I_MainSubProcess.ErrorOccurred

    Public Event MainCountChange(ByVal nCount As Integer) _
        Implements Importing.I_MainSubProcess.MainCountChange
    Public Event MainItemChange(ByVal name As String, ByVal index As Integer) _
        Implements Importing.I_MainSubProcess.MainItemChange
    Public Event SubCountChange(ByVal nCount As Integer) _
        Implements Importing.I_MainSubProcess.SubCountChange
    Public Event SubItemChange(ByVal name As String, ByVal index As Integer) _
        Implements Importing.I_MainSubProcess.SubItemChange
    Public Event SubItemTextChange(ByVal sText As String) _
        Implements Importing.I_MainSubProcess.SubItemTextChange

    Public Event DocGenerated(ByVal sFile As String)
#End Region

    ''' <summary>
    ''' Neither method clears it, so once a handler sets it, the value stays for later calls on the
    ''' same instance.
    ''' </summary>
    Private m_abort As Boolean

#Region "Generating"
    Public Sub GenerateCats(ByVal iCats As CatListID, Optional ByVal cm As Base.Cad.CADClient = Nothing)

        Dim DocSectionIter As Integer = 1
        Dim DocIter As Integer = 1

        Thread.Sleep(150)

        RaiseEvent SubCountChange(0)
        RaiseEvent MainCountChange(iCats.Count)
        Application.DoEvents()

        For Each CatID As Integer In iCats
            Dim cat As New Category()
            cat.DB_Load(CatID)
            ' DocIter restarts at 1 for each category, while DocSectionIter counts categories from
            ' 1.
            DocIter = 1
            RaiseEvent MainItemChange(cat.Specification, DocSectionIter)
            RaiseEvent SubCountChange(cat.Count)

            For Each de As DictionaryEntry In cat
                Dim doc As StdDocument = CType(de.Value, StdDocument)

                RaiseEvent SubItemChange(doc.PartName, DocIter)

                If doc.StatusID = STATUS.Normal Then

                    ' With 3 documents, documents 1 and 2 run with MultiGenMode True and document
                    ' 3 with it False, because 3 < 3 fails.
                    If DocIter < cat.Count Then
                        ManagedFileMan.MultiGenMode = True
                    End If

                    Try
                        doc.Generate(SharedLogBase.lm, False, cm)
                    Catch wuEx As WebUploadException
                        RaiseEvent ErrorOccurred(doc.DisplayPath, wuEx.Message)
                        ' An aborting upload error leaves the whole method at once. The current
                        ' category is not disposed and DocGenerated is not raised for this
                        ' document.
                        If wuEx.abort Then Exit Sub
                    Catch ex As Exception
                        ' Any other error is reported, and the loop goes on to the next document.
                        RaiseEvent ErrorOccurred(doc.DisplayPath, ex.Message)
                    Finally
                        ManagedFileMan.MultiGenMode = False
                    End Try
                End If

                RaiseEvent AbortEnable(m_abort)
                ' Exit For leaves only the document loop. The category is still disposed, and the
                ' check after it then ends the outer loop.
                If m_abort Then Exit For

                DocIter += 1
                ' Raised for every document reached, including skipped non-Normal ones and ones
                ' whose generation failed.
                RaiseEvent DocGenerated(doc.DisplayPath)
            Next de
            DocSectionIter += 1

            Try
                cat.Dispose()
            Catch
            End Try

            cat = Nothing

            RaiseEvent AbortEnable(m_abort)
            If m_abort Then Exit For
        Next

    End Sub

    Public Sub Generate(ByVal Docs As DBDocArray, Optional ByVal cm As Base.Cad.CADClient = Nothing)
        Thread.Sleep(150)
        Dim doc As StdDocument = Nothing
        Dim iDoc As Integer = 1

        RaiseEvent MainCountChange(Docs.Count)

        ' A fresh memory log is used for each call instead of the shared log.
        Dim tmpLM As New MemoryLogMan()
        tmpLM.bCriticalMessageBox = True

        For Each de As DictionaryEntry In Docs
            doc = CType(de.Value, StdDocument)

            RaiseEvent MainItemChange(doc.PartName, iDoc)

            If doc.StatusID = STATUS.Normal Then

                If iDoc < Docs.Count Then
                    ManagedFileMan.MultiGenMode = True
                End If

                Try
                    doc.Generate(tmpLM, False, cm)
                Catch wuEx As WebUploadException
                    RaiseEvent ErrorOccurred(doc.DisplayPath, wuEx.Message)
                    If wuEx.abort Then Exit Sub
                Catch ex As Exception
                    RaiseEvent ErrorOccurred(doc.DisplayPath, ex.Message)
                Finally
                    ManagedFileMan.MultiGenMode = False
                End Try
            End If

            RaiseEvent AbortEnable(m_abort)
            If m_abort Then Exit Sub

            iDoc += 1
            ' This method reports FilePath, while GenerateCats reports DisplayPath.
            RaiseEvent DocGenerated(doc.FilePath)
        Next

    End Sub
#End Region

End Class
End Namespace
