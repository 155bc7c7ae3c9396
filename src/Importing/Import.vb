' Registers files into the database as standard-library entries, smart multipart packages or
' existing user files, reports progress through the I_MainSubProcess events and writes a result
' log. Each public import method opens the log, raises MainCountChange and then one MainItemChange
' per path. It passes each file to RegisterCat, RegisterCatSmart or Import_EXIST_file, which read,
' synchronize and link the documents. For one registration at a time, AddCatHandlers routes a
' category's events to this object's progress events, and the handlers are removed afterwards. All
' loops and category callbacks share one _AbortReg flag, while _Update changes how missing or
' already known files are handled.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports AlleVia.Common
Imports SMAP6.Document
Imports System.Collections.Specialized
Imports SMAP6.Base
Imports System.IO

Namespace Importing

    ''' <summary>
    ''' Instances keep their state between calls: _AbortReg stays set after an aborted run, so a
    ''' later import on the same object leaves at its first abort check.
    ''' </summary>
    Public Class Import
        Implements I_MainSubProcess

#Region "_Events_"
        Public Event AbortEnable As I_MainSubProcess.AbortEnableEventHandler Implements I_MainSubProcess.AbortEnable
        Public Event ErrorOccurred As I_MainSubProcess.ErrorOccurredEventHandler Implements I_MainSubProcess.ErrorOccurred
        Public Event MainCountChange As I_MainSubProcess.MainCountChangeEventHandler Implements I_MainSubProcess.MainCountChange
        Public Event MainItemChange As I_MainSubProcess.MainItemChangeEventHandler Implements I_MainSubProcess.MainItemChange
        Public Event SubCountChange As I_MainSubProcess.SubCountChangeEventHandler Implements I_MainSubProcess.SubCountChange
        Public Event SubItemChange As I_MainSubProcess.SubItemChangeEventHandler Implements I_MainSubProcess.SubItemChange
        Public Event SubItemTextChange As I_MainSubProcess.SubItemTextChangeEventHandler Implements I_MainSubProcess.SubItemTextChange
        ''' <summary>
        ''' The category is passed ByRef, so a handler can hand back a replacement that RegisterCat
        ''' or RegisterCatSmart then returns.
        ''' </summary>
        Public Event PartEditNeeded(ByRef c As Category, sPath As String, msgText As String)
        Public Event MissingLink(d As I_Document, missFile As String, ByRef Abort As Boolean)
        ''' <summary>
        ''' Raised with _AbortReg as the ByRef Abort when the log cannot be created, so a handler
        ''' that sets it stops the import loop that follows.
        ''' </summary>
        Public Event UserError(filename As String, errtext As String, ByRef Abort As Boolean)

#End Region

#Region "Lng_"

        ''' <summary>
        ''' These shared texts are fetched once for the type by key, with "#&lt;key&gt;" as the
        ''' second argument; the formats used with String.Format take the file path as argument 0.
        ''' </summary>
        Shared lng_dbaReadChars As String = Singleton(Of LRS).Instance("dbaReadChars", "#<dbaReadChars>")
        Shared lng_dbaReadStruct As String = Singleton(Of LRS).Instance("dbaReadStruct", "#<dbaReadStruct>")
        Shared lng_strReadFileStruct As String = Singleton(Of LRS).Instance("strReadFileStruct", "#<strReadFileStruct>")
        Shared lng_strExecPartEdit As String = Singleton(Of LRS).Instance("strExecPartEdit", "#<strExecPartEdit>")
        Shared lng_dbaMissingLink As String = Singleton(Of LRS).Instance("dbaMissingLink", "#<dbaMissingLink>")
        Shared lng_strIMMissingLinks As String = Singleton(Of LRS).Instance("strIMMissingLinks", "#<strIMMissingLinks>")
        Shared lng_strImpFile As String = Singleton(Of LRS).Instance("strImpFile", "#<strImpFile>")
        Shared lng_strReadingFiles As String = Singleton(Of LRS).Instance("strReadingFiles", "#<strReadingFiles>")
        Shared lng_strWriteLinks As String = Singleton(Of LRS).Instance("strWriteLinks", "#<strWriteLinks>")
        Shared lng_strFiles As String = Singleton(Of LRS).Instance("strFiles", "#<strFiles>").ToLower
        Shared lng_strOK As String = Singleton(Of LRS).Instance("strOK", "#<strOK>")
        Shared lng_impLinkAdded As String = Singleton(Of LRS).Instance("impLinkAdded", "#<impLinkAdded>")
        Shared lng_impLinkNotinSTDfolder As String = Singleton(Of LRS).Instance("impLinkNotinSTDfolder", "#<impLinkNotinSTDfolder>")
        Shared lng_impFileNotinSTDfolder As String = Singleton(Of LRS).Instance("impFileNotinSTDfolder", "#<impFileNotinSTDfolder>")
        Shared lng_strChooseSTD As String = Singleton(Of LRS).Instance("strChooseSTD", "#<strChooseSTD>")
        Shared lng_dbaAddUCannotAddfolder As String = Singleton(Of LRS).Instance("dbaAddUCannotAddfolder", "#<dbaAddUCannotAddfolder>")

#End Region

        ''' <summary>
        ''' Each import run writes its header text and a blank entry, then one line per file, and
        ''' closes the log at the end of the run.
        ''' </summary>
        Private _Logger As ImpLogger

        ''' <summary>
        ''' Without a log file the logger is created disabled, with an empty path and an empty
        ''' header.
        ''' </summary>
        Public Sub New(update As Boolean)
            _Logger = New ImpLogger(False, "", "")
            _Update = update
        End Sub

        ''' <summary>
        ''' Shared abort flag for every loop. It is passed ByRef to UserError handlers and into
        ''' category reads and synchronizations, and it is copied into the category callbacks; only
        ''' the deferred cancel below clears it.
        ''' </summary>
        Private _AbortReg As Boolean

        ''' <summary>
        ''' Set by a category's CancelNextAbortReg event; Import_STD consumes it at the top of its
        ''' next pass and clears both flags before the abort check.
        ''' </summary>
        Private _cancelNextAbortReg As Boolean

        ''' <summary>
        ''' Update mode: depending on the path taken, missing or already registered files are
        ''' re-synchronized or marked REPLACE_DOC instead of being skipped.
        ''' </summary>
        Private _Update As Boolean

        ''' <summary>
        ''' The header comes from the application's product name, and an empty logfile gives a
        ''' disabled logger.
        ''' </summary>
        Public Sub New(ByVal logfile As String, ByVal update As Boolean)
            If logfile = "" Then
                _Logger = New ImpLogger(False, "", "")
            Else
                _Logger = New ImpLogger(True, logfile, Application.ProductName)
            End If
            _Update = update

        End Sub

        ''' <summary>
        ''' Same as the previous constructor, but the caller supplies the header for a new log.
        ''' </summary>
        Public Sub New(ByVal logfile As String, ByVal newLogHeader As String, ByVal update As Boolean)
            If logfile = "" Then
                _Logger = New ImpLogger(False, "", "")
            Else
                _Logger = New ImpLogger(True, logfile, newLogHeader)
            End If
            _Update = update
        End Sub

        ''' <summary>
        ''' Raised before each abort check, so listeners see the flag's current value.
        ''' </summary>
        Protected Sub OnAbortEnable()
            RaiseEvent AbortEnable(_AbortReg)
        End Sub

        Protected Sub OnErrorOccurred(ByVal [file] As String, ByVal message As String)
            RaiseEvent ErrorOccurred([file], message)
        End Sub

        Protected Sub OnMainCountChange(ByVal count As Integer)
            RaiseEvent MainCountChange(count)
        End Sub

        Protected Sub OnMainItemChange(ByVal descrip As String, ByVal index As Integer)
            RaiseEvent MainItemChange(descrip, index)
        End Sub

        Protected Sub OnSubCountChange(ByVal count As Integer)
            RaiseEvent SubCountChange(count)
        End Sub

        Protected Sub OnSubItemChange(ByVal descrip As String, ByVal index As Integer)
            RaiseEvent SubItemChange(descrip, index)
        End Sub

        Protected Sub OnSubItemTextChange(ByVal descrip As String)
            RaiseEvent SubItemTextChange(descrip)
        End Sub

        ''' <summary>
        ''' c is ByRef so that a handler's replacement category reaches the caller.
        ''' </summary>
        Protected Sub OnPartEditNeeded(ByRef c As Category, sPath As String, msgText As String)
            RaiseEvent PartEditNeeded(c, sPath, msgText)
        End Sub

        Protected Sub OnMissingLink(D As I_Document, ByVal miss As String, ByRef Abort As Boolean)
            RaiseEvent MissingLink(D, miss, Abort)
        End Sub


        Protected Sub onUSERErrorOccured(filename As String, ByVal text As String, ByRef Abort As Boolean)
            RaiseEvent UserError(filename, text, Abort)
        End Sub
        ''' <summary>
        ''' Stores the path in the database as a standard path first, then imports it as a one-item
        ''' list that starts at the first item.
        ''' </summary>
        Public Sub Import_STD(ByVal path As String, bCheckVersion As Boolean, bWithLinks As Boolean, logtext As String, multipart As Boolean)
            Dim paths As New Base.CountableWrapStringDict(New Dictionary(Of String, String))

            paths.Dictionary.Add(path, path)
            SavePaths2DB(paths, True)
            Import_STD(paths, bCheckVersion, bWithLinks, logtext, multipart, 1)
        End Sub

        ''' <summary>
        ''' startIndex is 1-based: paths before it still raise MainItemChange and advance i, but
        ''' they are not registered. With three paths and startIndex 3, the first two only move the
        ''' progress and the third is imported. Category events of DB.DBCat are muted for the whole
        ''' loop, and default files are deleted only when the run was not aborted.
        ''' </summary>
        Public Sub Import_STD(ByVal filePaths As ICountable, bCheckVersion As Boolean, bWithLinks As Boolean, logtext As String, multipart As Boolean, Optional startIndex As Integer = 1)
            'call methods for each file
            Dim cat As Category
            Dim i As Integer = 0
            Try
                _Logger.Log(logtext)
            Catch ex As LogCreationFailedException
                ' A failed log creation goes to the user; setting Abort in that handler makes the
                ' loop below exit on its first pass.
                onUSERErrorOccured("", ex.Message, _AbortReg)
            End Try
            _Logger.Log()
            DB.DBCat.RaiseEvents = False
            OnMainCountChange(filePaths.Count)
            For Each Path As String In filePaths
                i += 1
                OnMainItemChange(Path, i)
                ' The deferred cancel runs before the abort check. An abort raised while a file
                ' was being registered is therefore dropped when the loop reaches this pass, but a
                ' file that returned a category still meets the exit check after registration
                ' first.
                If _cancelNextAbortReg Then
                    _AbortReg = False
                    _cancelNextAbortReg = False
                End If
                If _AbortReg Then Exit For

                ' Skipping comes after the abort check, so an abort also ends a run that is still
                ' skipping.
                If i < startIndex Then Continue For

                'load file
                cat = RegisterCat(Path, bCheckVersion, True, multipart)
                ' Nothing here means the file was missing, failed, needed part editing with no
                ' replacement, or the run was aborted; no links are read in that case.
                If cat Is Nothing Then Continue For
                ' Links are read only when the category's entry at -2 exists and is SYNCHRONIZED;
                ' CATfiles receives the linked documents and MissingLinks the unresolved ones.
                If bWithLinks Then
                    'read links
                    If Not cat(-2) Is Nothing Then
                        If cat(-2).StatusID = STATUS.SYNCHRONIZED Then
                            OnSubItemTextChange(lng_strReadingFiles)

                            Dim linkCat As Category
                            Dim cref As DBDocument = cat(-2)
                            Dim CATfiles As New STDDocArray
                            Dim part As DBDocument
                            Dim index As Integer
                            Dim MissingLinks As New Specialized.StringCollection

                            cref.File_ReadAllLinks(CATfiles, MissingLinks, _AbortReg, False, False)

                            'use count for CATfiles
                            OnSubCountChange(CATfiles.Count)

                            '#################################################################################################
                            'register files
                            index = 0
                            'read files
                            For Each ElementPair As DictionaryEntry In CATfiles
                                part = CType(ElementPair.Value, DBDocument)
                                ' A linked file is registered only if it exists and lies in a
                                ' standard folder; other files are reported through ErrorOccurred,
                                ' and the out-of-folder ones are also logged. Each linked part
                                ' takes the reference document's ID, and a failed registration is
                                ' not logged as added.
                                If FileServer.FileExists(part.FilePath) Then
                                    If Core.IsStdFolder(part.FilePath) Then
                                        linkCat = RegisterCat(part.FilePath, bCheckVersion, False, False)
                                        part.ID = cref.ID
                                        If Not linkCat Is Nothing Then _Logger.Log(String.Format(lng_impLinkAdded, part.FilePath))
                                    Else
                                        Dim text As String
                                        text = String.Format(lng_impLinkNotinSTDfolder, part.FilePath)
                                        _Logger.Log(text)
                                        OnErrorOccurred(part.FilePath, text)
                                    End If
                                Else
                                    OnErrorOccurred(part.FilePath, Singleton(Of LRS).Instance("impLinkDoesnotExist", "#<impLinkDoesnotExist>"))
                                End If
                                ' The sub item index starts at 0 here, while the main item index
                                ' starts at 1.
                                OnSubItemChange(part.FilePath, index)
                                index += 1
                            Next
                            ' Main links are updated only after every linked file in the set has
                            ' had its registration attempt, and the reference document's own links
                            ' are updated last.
                            For Each ElementPair As DictionaryEntry In CATfiles
                                DirectCast(ElementPair.Value, DBDocument).DB_UpdateMainLinks()
                            Next
                            cref.DB_UpdateMainLinks()
                            '###########################################################################################
                        End If
                    End If
                End If

                'monitor
                RegisterStandardOptions.ProgressPosition = i
                ' Exiting here skips cat.Clear for the category that was just registered.
                If _AbortReg Then Exit For
                'release memory
                cat.Clear()
            Next
            ' Category events are switched back on only when the loop ends without an exception;
            ' the log is then closed and a collection is forced after the cleared categories.
            DB.DBCat.RaiseEvents = True
            _Logger.Close()
            GC.Collect()

            If Not _AbortReg Then
                RegisterStandardOptions.DeleteDefaultFiles()
            End If
        End Sub

        ''' <summary>
        ''' Returns False when any multipart name lies outside the standard folder; such entries are
        ''' only logged, not raised as errors, and the rest are still imported. The abort check
        ''' comes before each item, so items after an abort get no MainItemChange.
        ''' </summary>
        Public Function Import_Smart(Multipars As Collection, ByVal bCheckVersion As Boolean, logtext As String) As Boolean
            Import_Smart = True
            Try
                _Logger.Log(logtext)
            Catch ex As LogCreationFailedException
                onUSERErrorOccured("", ex.Message, _AbortReg)
            End Try
            _Logger.Log()
            OnMainCountChange(Multipars.Count)
            Dim i As Integer = 1
            For Each Multipar As SMARTINSTALLER.Multipar In Multipars
                If _AbortReg Then Exit For
                OnMainItemChange(Multipar.Name, i)
                i += 1
                If Core.IsStdFolder(Multipar.Name) Then
                    Import_Smart(Multipar.Name, Multipar.GUIDs, bCheckVersion)
                Else
                    Import_Smart = False
                    Dim msg As String = String.Format(lng_impFileNotinSTDfolder, Multipar.Name)
                    _Logger.Log(msg)
                End If
            Next
            _Logger.Close()
            GC.Collect()
        End Function

        '_Smart function: filepaths is not only folder but also <Standard>\folder.Multipar
        Public Sub Import_Smart(ByVal Multipar As String, ByVal Guids As Dictionary(Of String, String), ByVal bCheckVersion As Boolean)
            ' Registers the multipart with its GUID map while category events are muted, then
            ' saves the multipart's parent folder as a standard path; the registered category is
            ' not passed on.
            DB.DBCat.RaiseEvents = False
            Dim cat As Category = RegisterCatSmart(Multipar, Guids, bCheckVersion, True)

            Dim paths As New Base.CountableWrapStringDict(New Dictionary(Of String, String))

            paths.Dictionary.Add(FileServer.GetParentFolderName(Multipar), FileServer.GetParentFolderName(Multipar))

            SavePaths2DB(paths, True)
            DB.DBCat.RaiseEvents = True
        End Sub

        ''' <summary>
        ''' Category callbacks each raise AbortEnable and copy _AbortReg into the category's ByRef
        ''' abort argument, so the category stops on the importer's flag; then they update the
        ''' progress item or text.
        ''' </summary>
        Private Sub catShowPrg(ByRef D As String, ByRef ABORT As Boolean, ByVal i As Integer)
            OnAbortEnable()
            ABORT = _AbortReg
            OnSubItemChange(D, i)
        End Sub
        Private Sub ForAbort(ByRef Abort As Boolean)
            OnAbortEnable()
            Abort = _AbortReg
        End Sub
        Private Sub catPropsBeginLoad(ByRef Abort As Boolean)
            OnAbortEnable()
            Abort = _AbortReg
            OnSubItemTextChange(lng_dbaReadChars)
        End Sub
        ''' <summary>
        ''' Defers clearing the abort flag until Import_STD's next pass instead of clearing it
        ''' during the category's work.
        ''' </summary>
        Private Sub CancelNextAbortReg()
            _cancelNextAbortReg = True
        End Sub
        Private Sub catDocBeginLoad(ByRef Abort As Boolean)
            OnAbortEnable()
            Abort = _AbortReg
            OnSubItemTextChange(lng_dbaReadStruct)
        End Sub
        ''' <summary>
        ''' Attached before ReadSmapInfo and detached after synchronizing, so only one
        ''' registration's progress and errors reach this object's events; RemoveCatHandlers must
        ''' mirror this list.
        ''' </summary>
        Private Sub AddCatHandlers(ByVal c As Category)
            If Not c Is Nothing Then
                AddHandler c.DBMaxSynchroCount, AddressOf OnSubCountChange
                AddHandler c.DBSynchroDone, AddressOf catShowPrg
                AddHandler c.SIReadComplete, AddressOf ForAbort
                AddHandler c.DocBeginLoad, AddressOf catDocBeginLoad
                AddHandler c.PropsBeginLoad, AddressOf catPropsBeginLoad
                AddHandler c.CancelNextAbortReg, AddressOf CancelNextAbortReg
                AddHandler c.DBError, AddressOf OnErrorOccurred
            End If
        End Sub
        Private Sub RemoveCatHandlers(ByVal c As Category)
            If Not c Is Nothing Then
                RemoveHandler c.DBMaxSynchroCount, AddressOf OnSubCountChange
                RemoveHandler c.DBSynchroDone, AddressOf catShowPrg
                RemoveHandler c.SIReadComplete, AddressOf ForAbort
                RemoveHandler c.DocBeginLoad, AddressOf catDocBeginLoad
                RemoveHandler c.PropsBeginLoad, AddressOf catPropsBeginLoad
                RemoveHandler c.CancelNextAbortReg, AddressOf CancelNextAbortReg
                RemoveHandler c.DBError, AddressOf OnErrorOccurred
            End If
        End Sub
        ''' <summary>
        ''' Reads a file into a new category and synchronizes it into the database. Returns Nothing
        ''' when the file or its data file is missing, on read and database errors and on abort.
        ''' </summary>
        Private Function RegisterCat(ByVal sPath As String, checkVer As Boolean, log As Boolean, multipart As Boolean) As Category
            ' When the file or its data file is missing, the database record for the path is
            ' loaded into a StdDocument and synchronized; multipart files in update mode are left
            ' alone. Either way no category is returned.
            If Not (FileServer.FileExists(sPath) And FileServer.DAT_fileExists(sPath)) Then
                If _Update AndAlso multipart Then
                Else
                    Dim d As New StdDocument(sPath)
                    Try
                        DB.DBDoc.GetDoc(sPath, d, Core.DocAll)
                    Catch ex As FileDocument.NCFCannotResolveException
                        _Logger.Log(ex.Message)
                    End Try
                    d.Synchronize()
                End If
                Return Nothing
            End If

            ' The function name serves as the result variable, so catch blocks that set it to
            ' Nothing decide what the function returns.
            RegisterCat = New Category()
            RegisterCat.CheckVersion = checkVer

            AddCatHandlers(RegisterCat)
            OnSubCountChange(0)
            OnSubItemTextChange(lng_strReadFileStruct)
            Dim catOK As Boolean = True

            Try
                ' The managed copy is checked before reading only on these two target platforms.
                If (Settings.TargetPlatform = Settings.eTargetPlatform.TEAMCENTER Or Settings.TargetPlatform = Settings.eTargetPlatform.PLM) Then
                    FileServer.CheckExistingManaged(FileServer.GetManagedPath(sPath, False))
                End If
                RegisterCat.ReadSmapInfo(sPath, _AbortReg, False, False, True)
                ' Outside update mode on these platforms, a file whose name already exists in the
                ' database under a different path is rejected with FilenameExistsInDB. File paths
                ' are compared when either side is SYNCHRONIZED, and source paths otherwise. A
                ' record with ID -1 counts as not found, and every rejection is skipped when the
                ' name lookup returned "#".
                If Not _Update Then
                    If (Settings.TargetPlatform = Settings.eTargetPlatform.TEAMCENTER Or Settings.TargetPlatform = Settings.eTargetPlatform.PLM) Then
                        Dim mainCat As Category = RegisterCat
                        If Not mainCat(-2) Is Nothing Then
                            Dim cndb As New DBDocument
                            Dim cnfname As String = FileServer.GetFileNameWithoutExtension(mainCat(-2).FilePath)
                            Dim ex As String = DB.DBDoc.GetDocByFilename(cnfname)
                            DB.DBDoc.GetDoc(mainCat(-2).FilePath, cndb, Core.DocAll)
                            If Not cndb Is Nothing AndAlso cndb.ID <> -1 Then
                                If mainCat(-2).StatusID = STATUS.SYNCHRONIZED Or cndb.StatusID = STATUS.SYNCHRONIZED Then
                                    If Not FileServer.CompareFileNames(mainCat(-2).FilePath, cndb.FilePath) Then
                                        If Not ex = "#" Then
                                            Throw New FilenameExistsInDB
                                        End If
                                    End If
                                Else
                                    If Not FileServer.CompareFileNames(mainCat(-2).SourceFP, cndb.SourceFP) Then
                                        If Not ex = "#" Then
                                            Throw New FilenameExistsInDB
                                        End If
                                    End If
                                End If
                            Else
                                If Not ex = "#" Then
                                    Throw New FilenameExistsInDB
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As FileDocument.NCFCannotResolveException
                OnErrorOccurred(sPath, ex.Message)
                _Logger.Log(sPath, ex.Message, True)
                catOK = False
                RegisterCat = Nothing
            Catch e As FilenameExistsInDB
                ' The message receives the target platform's display name as argument 0.
                Dim msg As String = Singleton(Of LRS).Instance("tcSameFilenameNotSupported", "#<tcSameFilenameNotSupported>")
                msg = String.Format(msg, IIf(Settings.TargetPlatform = Settings.eTargetPlatform.TEAMCENTER, "Teamcenter", "Solid Edge SP"))
                OnErrorOccurred(sPath, msg)
                _Logger.Log(sPath, msg, True)
                catOK = False
                RegisterCat = Nothing
            Catch ex As MultiLangException
                ' The category is discarded first. PartEditNeeded handlers may then supply a
                ' replacement, unless on those two platforms the path contains the standard
                ' folder. catOK stays False, so a replacement is returned without synchronizing,
                ' and a missing one is reported as an error.
                RemoveCatHandlers(RegisterCat)

                RegisterCat.Clear()
                RegisterCat = Nothing

                If Not ((Settings.TargetPlatform = Settings.eTargetPlatform.TEAMCENTER Or Settings.TargetPlatform = Settings.eTargetPlatform.PLM) And Not sPath.ToLower.LastIndexOf(Settings.StandardFolder.ToLower) = -1) Then
                    OnPartEditNeeded(RegisterCat, sPath, ex.Message)
                    If RegisterCat Is Nothing Then
                        OnErrorOccurred(sPath, ex.Message)
                        _Logger.Log(sPath, ex.Message, True)
                    Else
                        If log Then
                            _Logger.Log(sPath, " [1] " & lng_strOK, False)
                        End If
                    End If
                End If
                catOK = False
            Catch ex As Exception
                _Logger.Log(sPath, ex.Message, True)
                RegisterCat = Nothing
                catOK = False
            End Try

            ' An abort returns Nothing at once, before RemoveCatHandlers runs.
            If _AbortReg Then
                Return Nothing
            Else
                If catOK Then
                    Try
                        ' Synchronize also receives the abort flag. The success line carries the
                        ' category's Count, so a count of 12 logs " [12] " followed by the OK
                        ' text.
                        RegisterCat.Synchronize(_AbortReg)
                    Catch ex As Exception
                        _Logger.Log(sPath, ex.Message, True)
                        RegisterCat = Nothing
                        catOK = False
                    End Try
                    If log And catOK Then
                        If _AbortReg Then
                            _Logger.Log(sPath, Singleton(Of LRS).Instance("lp.qpm.Aborted", "#<lp.qpm.Aborted>"), False)
                        Else
                            _Logger.Log(sPath, " [" & RegisterCat.Count & "] " & lng_strOK, False)
                        End If
                    End If
                End If
            End If

            'remove handlers
            RemoveCatHandlers(RegisterCat)

            ' A failure returns Nothing. A category comes back when everything succeeded or when a
            ' PartEditNeeded handler supplied one.
            If Not catOK And RegisterCat Is Nothing Then
                RegisterCat = Nothing
            Else
                Return RegisterCat
            End If

        End Function

        ''' <summary>
        ''' Same flow as RegisterCat but without the platform checks: synchronization gets the GUID
        ''' map, and a MultiLangException always raises PartEditNeeded. When files are missing
        ''' outside update mode, a new StdDocument holding the path is synchronized.
        ''' </summary>
        Private Function RegisterCatSmart(ByVal sPath As String, ByVal Guids As Dictionary(Of String, String), ByVal checkVer As Boolean, ByVal log As Boolean) As Category
            If Not (FileServer.FileExists(sPath) And FileServer.DAT_fileExists(sPath)) Then
                If _Update Then
                Else
                    Dim d As StdDocument
                    Try
                        d = New StdDocument(-1)
                        d.FilePath = sPath
                    Catch ex As FileDocument.NCFCannotResolveException
                        _Logger.Log(ex.Message)
                    End Try
                    d.Synchronize()
                End If
                Return Nothing
            End If

            'create and register in DB
            RegisterCatSmart = New Category()
            RegisterCatSmart.CheckVersion = checkVer

            AddCatHandlers(RegisterCatSmart)
            OnSubCountChange(0)
            OnSubItemTextChange(lng_strReadFileStruct)
            Dim catOK As Boolean = True

            Try
                RegisterCatSmart.ReadSmapInfo(sPath, _AbortReg, False, False, True)
            Catch ex As FileDocument.NCFCannotResolveException
                OnErrorOccurred(sPath, ex.Message)
                _Logger.Log(sPath, ex.Message, True)
                catOK = False
                RegisterCatSmart = Nothing
            Catch ex As MultiLangException
                RemoveCatHandlers(RegisterCatSmart)
                RegisterCatSmart.Clear()
                RegisterCatSmart = Nothing
                OnPartEditNeeded(RegisterCatSmart, sPath, ex.Message)
                If RegisterCatSmart Is Nothing Then
                    OnErrorOccurred(sPath, ex.Message)
                    _Logger.Log(sPath, ex.Message, True)
                Else
                    If log Then
                        _Logger.Log(sPath, " [1] " & lng_strOK, False)
                    End If
                End If
                catOK = False
            Catch ex As Exception
                _Logger.Log(sPath, ex.Message, True)
                RegisterCatSmart = Nothing
                catOK = False
            End Try

            If _AbortReg Then
                Return Nothing
            Else
                If catOK Then
                    Try
                        RegisterCatSmart.Synchronize(_AbortReg, Guids)
                    Catch ex As Exception
                        _Logger.Log(sPath, ex.Message, True)
                        RegisterCatSmart = Nothing
                        catOK = False
                    End Try
                    If log And catOK Then
                        If _AbortReg Then
                            _Logger.Log(sPath, Singleton(Of LRS).Instance("lp.qpm.Aborted", "#<lp.qpm.Aborted>"), False)
                        Else
                            _Logger.Log(sPath, " [" & RegisterCatSmart.Count & "] " & lng_strOK, False)
                        End If
                    End If
                End If
            End If

            'remove handlers
            RemoveCatHandlers(RegisterCatSmart)

            If Not catOK And RegisterCatSmart Is Nothing Then
                RegisterCatSmart = Nothing
            Else
                Return RegisterCatSmart
            End If
        End Function

        ''' <summary>
        ''' Wraps one file as a one-item list; unlike Import_STD, no path is saved to the database.
        ''' </summary>
        Public Sub Import_EXIST(ByVal file As String, ByVal Logtext As String, ByVal scanlinks As Boolean)
            Dim paths As New Base.CountableWrapStringDict(New Dictionary(Of String, String))

            paths.Dictionary.Add(file, file)
            Import_EXIST(paths, Logtext, scanlinks)
        End Sub
        ''' <summary>
        ''' Each file runs through Import_EXIST_file before the abort check, so at least one file is
        ''' handled even if the flag was already set.
        ''' </summary>
        Public Sub Import_EXIST(ByVal filePaths As Base.ICountable, ByVal Logtext As String, ByVal scanlinks As Boolean)
            'call methods for each file
            Dim i As Integer
            Try
                _Logger.Log(Logtext)
            Catch ex As LogCreationFailedException
                onUSERErrorOccured("", ex.Message, _AbortReg)
            End Try
            _Logger.Log()
            OnMainCountChange(filePaths.Count)
            i = 1
            For Each path As String In filePaths
                OnMainItemChange(path, i)
                Import_EXIST_file(path, scanlinks)
                OnAbortEnable()
                If _AbortReg Then Exit For
                i += 1
            Next
            _Logger.Close()
            GC.Collect()
        End Sub

        ''' <summary>
        ''' Returns the document ID, or -1 when the file is missing outside update mode or no
        ''' document was obtained. In update mode a missing file's record is marked REPLACE_DOC, and
        ''' the lookup result is returned as is, even when it is not positive.
        ''' </summary>
        Private Function ImportNCF(ByVal sPath As String) As Integer
            Dim docPath As String
            If Not (FileServer.FileExists(sPath) And FileServer.DAT_fileExists(sPath)) Then
                If _Update Then
                    Dim res As Integer = DB.DBDoc.Get_DocID_By_FilePath(sPath)
                    If res > 0 Then
                        DB.DBDoc.UpdateStatus(res, STATUS.REPLACE_DOC)
                    End If
                    Return res
                Else
                    Return -1
                End If
            Else
                If UCase(FileServer.GetExtensionName(sPath)) = "SMP" Then
                    docPath = sPath
                Else
                    ' A non-smp file is renamed to .smp by copying and deleting it. The extension
                    ' carries no dot, as the comparison with "SMP" shows, so "a.ncf" becomes "a."
                    ' plus "smp". Attributes are read before the source is deleted and applied to
                    ' the copy.
                    Dim smpPath As String
                    Dim ext As String = FileServer.GetExtensionName(sPath)
                    smpPath = Left(sPath, Len(sPath) - Len(ext))
                    smpPath &= "smp"
                    FileServer.Copy(sPath, smpPath, True)
                    Dim attrib As FileServer.FILE_ATTRIBUTE
                    attrib = FileServer.GetFileAttribute(sPath)
                    FileServer.DeleteFile(sPath, True)
                    FileServer.SetFileAttribute(smpPath, attrib)
                    docPath = smpPath
                End If
                Dim d As DBDocument = e_getSynchrUserDoc(docPath)
                If Not d Is Nothing Then
                    Return d.ID
                End If
                Return -1
            End If
        End Function

        ''' <summary>
        ''' Standard-folder, utility-folder, excluded-extension and DAT_ files are skipped, and LNK_
        ''' files go only through ImportNCF. The order matters: a DAT_ or LNK_ file inside a
        ''' standard folder is caught by the first test.
        ''' </summary>
        Private Sub Import_EXIST_file(spath As String, ByVal scanlinks As Boolean)
            Dim d As DBDocument
            If Core.IsStdFolder(spath) Then
                Exit Sub
            ElseIf Core.IsInUtilFolder(spath) Then
                Exit Sub
            ElseIf Base.Cad.CadServer.CADMan.IsExtNotToImport(FileServer.GetExtensionName(spath)) Then
                Exit Sub
            ElseIf Left(FileServer.GetFileNameWithoutExtension(spath), 4) = "DAT_" Then
                Exit Sub
            ElseIf Left(FileServer.GetFileNameWithoutExtension(spath), 4) = "LNK_" Then
                ImportNCF(spath)
                Exit Sub
            End If

            ' Missing files are refreshed only in update mode, by synchronizing a fresh document
            ' that carries the path.
            If Not (FileServer.FileExists(spath) And FileServer.DAT_fileExists(spath)) Then
                If _Update Then
                    Try
                        d = e_GetDocInst(spath)
                        d.FilePath = spath
                    Catch ex As FileDocument.NCFCannotResolveException
                        _Logger.Log(ex.Message)
                    End Try
                    d.Synchronize()
                    Exit Sub
                End If

                Exit Sub
            End If


            ' Only supported extensions are registered; e_getSynchrUserDoc returns Nothing for the
            ' link template file, which ends the work here.
            If Not Base.Cad.CadServer.CADMan.IsExtensionSupported(FileServer.GetExtensionName(spath)) Then
                Exit Sub
            Else
                d = e_getSynchrUserDoc(spath)
                If d Is Nothing Then
                    Exit Sub
                Else
                    If scanlinks Then
                        Base.Cad.CadServer.CADMan.rvmGetMainLinks(d)

                        '--- Link Slave part with master assemblies
                        OnSubCountChange(d.Links.Count + d.InterPLinks.Count)
                        ' The progress total covers both link lists, and i runs on across them: 3
                        ' main links and 2 inter-part links are numbered 1 to 5. An abort leaves
                        ' the remaining links unregistered.
                        Dim i As Integer
                        For Each ld As DBDocument In d.Links
                            i += 1
                            e_RegFileLink(d.ID, ld, i, LinkType.mainlink)
                            OnAbortEnable()
                            If _AbortReg Then Exit Sub
                        Next
                        For Each ld As DBDocument In d.InterPLinks
                            i += 1
                            e_RegFileLink(d.ID, ld, i, LinkType.interpartlink)
                            OnAbortEnable()
                            If _AbortReg Then Exit Sub
                        Next
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Links the master to the document if it can be found or registered, and both FilePath and
        ''' DisplayPath must exist; otherwise update mode marks a known record REPLACE_DOC. A known
        ''' path is linked directly. Standard-folder files are matched by part GUID and version from
        ''' their info stream, part streams only. Supported files are synchronized and then linked,
        ''' and unsupported DAT_ files link through the smp data file that ImportNCF handles.
        ''' Utility-folder files are never linked.
        ''' </summary>
        Private Sub e_RegFileLink(ByVal id_master As Integer, ByVal d As DBDocument, ByVal i As Integer, ByVal linkT As SMAP6.Base.LinkType)
            Dim sPath As String
            Dim file As String
            sPath = d.FilePath
            file = d.DisplayPath

            OnSubItemChange(lng_strImpFile & " " & file, i)
            Dim s As AlleVia.Common.Streams.SMAPInfo
            If Not (FileServer.FileExists(sPath) And FileServer.FileExists(file)) Then
                If _Update Then
                    Dim res As Integer = DB.DBDoc.Get_DocID_By_FilePath(sPath)
                    If res > 0 Then DB.DBDoc.UpdateStatus(res, STATUS.REPLACE_DOC)
                End If

                Exit Sub
            Else
                d.ID = DB.DBDoc.Get_DocID_By_FilePath(sPath)
                If d.ID > 0 Then
                    DB.DBDoc.AddLink(id_master, d.ID, linkT)
                Else
                    If Core.IsStdFolder(file) Then
                        Try
                            s.Dispose()
                        Catch ex As Exception

                        End Try
                        s = New AlleVia.Common.Streams.SMAPInfo
                        Dim b As Boolean
                        ' A failure while reading or assigning GUIDs leaves b False, so no link is
                        ' made and no error is reported.
                        Try
                            s.Read(FileServer.DownloadForRead(sPath), False, False, False)
                            GUIDS.DataGuide.dg.AssignGUIDs(s, New Base.EmptyLogMan(False), False)
                            b = True
                        Catch
                            b = False
                        End Try
                        If b Then
                            If s.nStreamType = AlleVia.Common.Streams.STREAM_TYPE.CATIA_PART Then
                                d.ID = DB.DBDoc.Get_DocID_By_GUIDVer(s.ss.SD.guidPart, s.ss.SH.PartVersion)

                                If d.ID > 0 Then
                                    DB.DBDoc.AddLink(id_master, d.ID, linkT)
                                End If
                            End If

                        End If
                    Else
                        If Not Core.IsInUtilFolder(file) Then
                            If Not Base.Cad.CadServer.CADMan.IsExtensionSupported(d.DisplayExtension) Then
                                If Left(FileServer.GetFileNameWithoutExtension(file), 4) = "DAT_" Then
                                    Dim dataPath As String = FileServer.GetDataPath(file)
                                    If FileServer.FileExists(dataPath) AndAlso (LCase(FileServer.GetExtensionName(dataPath)) = "smp") Then
                                        Dim res As Integer = ImportNCF(dataPath)
                                        If res > 0 Then
                                            DB.DBDoc.AddLink(id_master, res, linkT)
                                        End If
                                    End If

                                End If
                            Else
                                e_getSynchrUserDoc(d)
                                If d.ID > 0 Then
                                    DB.DBDoc.AddLink(id_master, d.ID, linkT)
                                End If
                            End If
                        End If
                    End If
                    Try
                        If Not s Is Nothing Then s.Dispose()
                    Catch ex As Exception

                    End Try
                End If
            End If

        End Sub
        ''' <summary>
        ''' path is not used; each call returns a new, empty DBDocument.
        ''' </summary>
        Private Function e_GetDocInst(path As String) As DBDocument
            Return New DBDocument()
        End Function
        ''' <summary>
        ''' Returns Nothing for the link template file itself; otherwise it returns a document whose
        ''' ID comes from the database or from synchronizing.
        ''' </summary>
        Private Function e_getSynchrUserDoc(ByVal path As String) As DBDocument
            Dim d As DBDocument
            d = e_GetDocInst(path)
            d.FilePath = path
            If FileServer.CompareFileNames(d.FileName, Base.Cad.CadServer.CADMan.LNKTemplate) Then
                Return Nothing
            Else
                e_getSynchrUserDoc(d)
                Return d
            End If

        End Function

#Region "TOCLEAN"
        ''' <summary>
        ''' Synchronizes when the path is not in the database (ID below 0) or in update mode. Errors
        ''' are logged per file and not rethrown, so callers such as e_RegFileLink add a link only
        ''' when D.ID ends up positive.
        ''' </summary>
        Private Sub e_getSynchrUserDoc(ByVal D As DBDocument)
            D.ID = DB.DBDoc.Get_DocID_By_FilePath(D.FilePath)
            If D.ID < 0 Or _Update Then
                Try
                    D.Synchronize()
                    _Logger.Log(D.DisplayPath, lng_strOK, False)
                Catch ex As MultiLangException
                    _Logger.Log(D.DisplayPath, ex.Message, True)
                Catch ex As Exception
                    _Logger.Log(D.DisplayPath, ex.Message, True)
                End Try

            End If

        End Sub

#End Region

#Region "PRVT"

        ''' <summary>
        ''' Gathers the files of every path into one dictionary; the Sub overload checks and walks
        ''' each path.
        ''' </summary>
        Public Function LoadFiles(paths As ICountable, ByVal WithSubfolder As Boolean, ByVal CADExtfilter As String, mode As ImportMode) As Dictionary(Of String, String)
            Dim resDict As New Dictionary(Of String, String)
            Dim path As String
            For Each path In paths
                LoadFiles(resDict, path, WithSubfolder, CADExtfilter, mode)
            Next

            Return resDict
        End Function
        Public Function LoadFiles(path As String, ByVal WithSubfolder As Boolean, ByVal CADExtfilter As String, mode As ImportMode) As Dictionary(Of String, String)
            Dim resDict As New Dictionary(Of String, String)
            LoadFiles(resDict, path, WithSubfolder, CADExtfilter, mode)

            Return resDict
        End Function
        ''' <summary>
        ''' Mode decides which folders are refused: STD needs a standard folder, USER refuses
        ''' folders where IsInSMAPflds is true, and EXUSER refuses utility and standard folders. A
        ''' refused or failing path is reported through ErrorOccurred and logged. A successful one
        ''' is stored in UNC form and flagged as standard only in STD mode.
        ''' </summary>
        Public Sub LoadFiles(fls As Dictionary(Of String, String), ByVal path As String, ByVal WithSubfolder As Boolean, ByVal CADExtfilter As String, mode As ImportMode)
            Dim Sret As String
            Dim Scheck As String = ""

            Select Case mode
                Case ImportMode.STD
                    If Not Core.IsStdFolder(path) Then
                        Scheck = lng_strChooseSTD
                    End If
                Case ImportMode.USER
                    If Core.IsInSMAPflds(path) Then
                        Scheck = lng_dbaAddUCannotAddfolder
                    End If
                Case ImportMode.EXUSER
                    If Core.IsInUtilFolder(path) Or Core.IsStdFolder(path) Then
                        Scheck = lng_dbaAddUCannotAddfolder
                    End If
            End Select

            If Scheck = "" Then
                Dim UNCPath As String = FileServer.GetUNC(path)
                ' RecurseTree adds the matching files to fls and returns an empty string on
                ' success; any other return is the error text.
                Sret = FileLoader.RecurseTree(UNCPath, True, WithSubfolder, fls, CADExtfilter)

                If Not Sret = "" Then
                    OnErrorOccurred(path, Sret)
                    _Logger.Log(path, Sret, True)
                Else
                    DB.Administrative.Add_Path(UNCPath, mode = ImportMode.STD)
                End If
            Else
                OnErrorOccurred(path, Scheck)
                _Logger.Log(path, Scheck, True)
            End If

        End Sub

        ''' <summary>
        ''' Each path is stored in UNC form with the same standard flag.
        ''' </summary>
        Public Sub SavePaths2DB(ByVal paths As ICountable, ByVal [STD] As Boolean)
            For Each path As String In paths
                DB.Administrative.Add_Path(FileServer.GetUNC(path), [STD])
            Next
        End Sub
#End Region
        ''' <summary>
        ''' Imports one file in update mode with version checking, no links and no log; it returns
        ''' True even when the file was not registered.
        ''' </summary>
        Public Shared Function EDSRegisterDocAppDB(ByVal localPath As String) As Boolean
            Dim imp As New Import(True)
            imp.Import_STD(localPath, True, False, "", False)
            Return True
        End Function
    End Class

End Namespace
