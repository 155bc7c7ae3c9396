' Runs one long job in a modal progress dialog: standard or "smart" registration through an Import
' object, or document and category generation through a GeneratorVis. The registration and
' generation entry points store their inputs in fields, set State, subscribe the worker's events
' to the progress handlers through AddHandlers, and call ShowDialog. The job starts from a 500 ms
' timer only after the form has become visible, and it runs on the UI thread. The worker keeps the
' window responsive by raising AbortEnable, whose handler pumps messages and reports m_abort back.
' Errors collect in ErrColl and are handed out through StartErrShowList before the dialog closes
' with Abort or OK.
Imports SMAP6.Base
Imports CADTeam.Common
Imports SMAP6.Document
Imports SMAP6.Utilities.Importing
Imports SMAP6.Base.Cad

Public Class frmProgress

    Private m_Importer As Import
    Private m_gener As Generating.GeneratorVis
    ''' <summary>
    ''' Keys are "file&lt;TAB&gt;message", so an identical report from the same file is stored only
    ''' once.
    ''' </summary>
    Dim ErrColl As New Dictionary(Of String, String)
    Private fls As ICountable
    Private _objs As Collection
    Private _CheckVer As Boolean
    Private _WithLinks As Boolean
    Private _LogText As String
    Private _Cats As CatListID
    Private _Docs As DBDocArray

    ''' <summary>
    ''' m_abort is set by the abort button, by closing, or by a No answer in onUserError. m_loaded
    ''' is set once the form is visible, and it gates the timer.
    ''' </summary>
    Private m_abort As Boolean = False, m_loaded As Boolean = False
    Private bLog As Boolean, sLogPath As String
    Private _Multipart As Boolean
    ''' <summary>
    ''' The start index passed to Import_STD. It stays 1 unless a Register_STD caller supplies
    ''' another.
    ''' </summary>
    Private _start As Integer = 1
    ''' <summary>
    ''' Counts the documents generated since the last CAD restart. It is reset by each Generate_
    ''' call and by each restart in OnDocGenerated.
    ''' </summary>
    Private iGener As Integer = 0
    Public ddbName As String = ""
    Private Enum PrgState
        STD
        USER
        EXUSER
        GENER
        SMART
        NUMERIC
    End Enum
    Public SmartInstallerResultOK As Boolean = False
    Private State As PrgState

    Private WithEvents m_Timer As New Timer

    Private m_subVis As Boolean = True, m_CanClose As Boolean = True

#Region "CTOR"
    Public Sub New(ByVal logText As String, ByVal Log As Boolean, ByVal LogPath As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        btnAbort.Text = CADTeam.Common.LRS.Instance.Item("strAbort", "#<strAbort>")
        bLog = Log
        sLogPath = LogPath
        ' The user can't close the dialog while the job runs. m_Timer_Tick sets this back to True
        ' when the job ends.
        CanClose = False
        _LogText = logText
        Me.Text = _LogText


        ' Ticks start here but do nothing until VisibleChanged sets m_loaded.
        m_Timer.Interval = 500
        m_Timer.Start()

    End Sub
#End Region

    ''' <summary>
    ''' Reads the machine setting "CADRestart" on every generated document. A lookup failure or a
    ''' non-integer value falls back to 250.
    ''' </summary>
    Private ReadOnly Property MaxGen() As Integer
        Get
            Try
                Return CInt(RegServer.GetMachineTopSetting("CADRestart", "250"))
            Catch ex As Exception
                Return 250
            End Try
        End Get
    End Property

#Region "־"
    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        m_abort = True
        btnAbort.Text = CADTeam.Common.LRS.Instance.Item("strAborting", "#<strAborting>")
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor
        btnAbort.Cursor = Cursors.Arrow
        ProgressCTR1.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub SetupMainPRG(ByVal max As Int32)
        ProgressCTR1.prgMain.Maximum = max
        Refresh()
    End Sub

    Private Sub MainShowPrg(ByVal D As String, ByVal i As Int32)
        ProgressCTR1.lblMain.Text = D
        ProgressCTR1.prgMain.Value = i
        Refresh()
    End Sub

    Private Sub subSetProgress(ByVal i As Int32)
        ProgressCTR1.prgSub.Maximum = i
    End Sub

    Private Sub subShowPrg(ByVal D As String, ByVal i As Int32)
        subSetText(D)
        ProgressCTR1.prgSub.Value = i
        Refresh()
    End Sub

    Private Sub subSetText(ByVal d As String)
        ProgressCTR1.lblSub.Text = d
        Refresh()
    End Sub

    ''' <summary>
    ''' DoEvents lets a pending abort click be processed inside the worker's loop, so m_abort can
    ''' turn True between two checks.
    ''' </summary>
    Private Sub OnAbortRequest(ByRef Abort As Boolean)
        Application.DoEvents()
        Abort = m_abort
    End Sub

    ''' <summary>
    ''' Records the error and returns, so the worker carries on with the next item.
    ''' </summary>
    Private Sub OnError(ByVal file As String, ByVal mess As String)
        Application.DoEvents()
        Dim s As String = file & vbTab & mess
        If ErrColl.ContainsKey(s) = False Then
            ErrColl.Add(s, s)
        End If

    End Sub

    ''' <summary>
    ''' Yes continues the job; No sets both the worker's ByRef flag and m_abort. Result is Static,
    ''' so it keeps the last answer across calls, and once it holds Cancel later calls return
    ''' without asking.
    ''' </summary>
    Private Sub onUserError(ByVal file As String, ByVal ermsg As String, ByRef Abort As Boolean)
        Static result As DialogResult
        If result = DialogResult.Cancel Then Exit Sub
        Application.DoEvents()
        result = MessageBox.Show(ermsg, _LogText, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button3)
        Application.DoEvents()
        If result = DialogResult.No Then
            Abort = True
            m_abort = True
        End If
    End Sub

    <System.ComponentModel.Browsable(True)> _
    Public Property SubProgressVisible() As Boolean
        Get
            Return m_subVis
        End Get
        Set(ByVal Value As Boolean)
            ' The height changes by 60 only on a real change, so setting the same value twice
            ' doesn't grow or shrink the form again.
            If Value <> m_subVis Then
                m_subVis = Value
                ProgressCTR1.lblSub.Visible = Value
                ProgressCTR1.prgSub.Visible = Value
                If Value Then
                    Height += 60
                Else
                    Height -= 60
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property CanClose() As Boolean
        Get
            Return m_CanClose
        End Get
        Set(ByVal Value As Boolean)
            m_CanClose = Value
        End Set
    End Property
    ''' <summary>
    ''' While CanClose is False every close is cancelled. An accepted close also raises the abort
    ''' flag for any running worker.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If CanClose = False Then
            e.Cancel = True
            Return
        End If
        m_abort = True
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        ' Ticks before the form is shown return and leave the timer running. The first later tick
        ' stops it, so the job runs once.
        If m_loaded = False Then Return
        m_Timer.Stop()
        Try
            Select Case State
                Case PrgState.STD

                    m_Importer.Import_STD(fls, _CheckVer, _WithLinks, _LogText, _Multipart, _start)
                Case PrgState.GENER
                    ' The shared file-server object is initialised first when it exists.
                    ' Generation then drives its own CAD client, created without being shown.
                    If Not FileServer.mfm Is Nothing Then FileServer.mfm.Init()
                    ' A separate CAD client is created for each run and quit when generation
                    ' returns or fails.
                    Dim ccc As New Cad.CADClient
                    ccc.CAD_Create_Object(False)
                    Try
                        If _Cats Is Nothing Then
                            ' GenerateCats is chosen whenever Generate_Cats stored a category
                            ' list; otherwise the document array from Generate_Docs is used.
                            m_gener.Generate(_Docs, ccc)
                        Else
                            m_gener.GenerateCats(_Cats, ccc)
                        End If
                    Finally
                        ccc.Quit()
                    End Try

                Case PrgState.SMART
                    SmartInstallerResultOK = m_Importer.Import_Smart(_objs, True, "SmartInstaller")
                ' These states start no job, so the dialog closes at once with OK.
                Case PrgState.USER, PrgState.EXUSER
            End Select

        Catch ex As Exception
            ' An exception from the job ends it. The localized prefix and the message are then
            ' stored like any other error.
            Dim s As String = LRS.Instance("DBA.UnexpectedError", "#<DBA.UnexpectedError>") & vbTab & ex.Message
            ErrColl.Add(s, s)
        End Try


        If ErrColl.Count > 0 Then
            RaiseEvent StartErrShowList(ErrColl)
        End If

        ' CanClose must be True before DialogResult is set, because setting DialogResult closes
        ' the modal form and OnClosing would otherwise cancel that.
        CanClose = True
        ' The result is Abort if any abort path fired, otherwise OK, even when errors were
        ' collected.
        DialogResult = IIf(m_abort, DialogResult.Abort, DialogResult.OK)

    End Sub
    Public Event StartErrShowList(ByVal ErrColl As Dictionary(Of String, String))

    ''' <summary>
    ''' Each call adds another subscription, so calling it twice for the same worker runs every
    ''' handler twice per event.
    ''' </summary>
    Private Sub AddHandlers(ByVal m As I_MainSubProcess)
        AddHandler m.AbortEnable, AddressOf OnAbortRequest
        AddHandler m.ErrorOccurred, AddressOf OnError
        AddHandler m.MainCountChange, AddressOf SetupMainPRG
        AddHandler m.MainItemChange, AddressOf MainShowPrg
        AddHandler m.SubCountChange, AddressOf subSetProgress
        AddHandler m.SubItemChange, AddressOf subShowPrg
        AddHandler m.SubItemTextChange, AddressOf subSetText
    End Sub

    Public Event StartPartEditor(ByRef c As Category, ByVal sPath As String, ByVal msgText As String)

    ''' <summary>
    ''' Relays PartEditNeeded to the form's owner. The category stays ByRef along the way, so a
    ''' handler may assign it.
    ''' </summary>
    Private Sub StartPE(ByRef c As Category, ByVal sPath As String, ByVal msgText As String)
        RaiseEvent StartPartEditor(c, sPath, msgText)
    End Sub
#End Region

#Region " ׼  "

    Public Function Register_SMART(ByVal Multipars As Collection, ByVal log As Boolean, ByVal deliveryDBPath As String) As DialogResult

        ' A log path is used only when both the constructor flag and log are True; otherwise an
        ' empty string is passed.
        m_Importer = New Import(IIf(bLog And log, sLogPath, ""), False)
        _objs = Multipars

        AddHandlers(m_Importer)
        State = PrgState.SMART

        ' The title gets the last path segment: "C:\db\parts.mdb" yields " (parts.mdb)". With no
        ' backslash, or a trailing one, ddbName keeps its previous value.
        Dim ind As Integer = deliveryDBPath.LastIndexOf("\")
        If ind <> -1 AndAlso ind + 1 < deliveryDBPath.Length Then
            ddbName = " (" & deliveryDBPath.Substring(ind + 1) & ")"
        End If
        Me.Text &= ddbName
        Register_SMART = ShowDialog()

    End Function

    Public Sub Register_BPA(ByVal files As ICountable, ByVal checkVer As Boolean, ByVal scanlinks As Boolean, ByVal log As Boolean, ByVal update As Boolean, ByVal multiPart As Boolean)

        ' An existing importer is reused with its own update setting.
        If m_Importer Is Nothing Then m_Importer = New Import(IIf(bLog And log, sLogPath, ""), update)

        Dim l As New CountableStringCollection
        For Each s As String In files
            l.Add(FileServer.GetParentFolderName(s))
        Next
        ' The parent folder of every file is saved first. Registration then runs with checkVer
        ' True, scanlinks False and update True.
        m_Importer.SavePaths2DB(l, True)
        Register_STD(files, True, False, log, True, multiPart)
    End Sub

    Public Function Register_STD(ByVal files As ICountable, ByVal checkVer As Boolean, ByVal scanlinks As Boolean, ByVal log As Boolean, ByVal update As Boolean, ByVal multiPart As Boolean, Optional ByVal startIndex As Integer = 1) As DialogResult
        'Update takes always preference over Log - no Logging for Updating.
        If m_Importer Is Nothing Then m_Importer = New Import(IIf(bLog And log, sLogPath, ""), update)
        fls = files
        _Multipart = multiPart
        _start = startIndex
        AddHandlers(m_Importer)

        ' Only this overload wires part editing and user prompts, so each other path reaches them
        ' by ending here.
        AddHandler m_Importer.PartEditNeeded, AddressOf StartPE
        AddHandler m_Importer.UserError, AddressOf onUserError
        State = PrgState.STD
        _CheckVer = checkVer
        _WithLinks = scanlinks
        ' This replaces the log text that the constructor put in the title.
        Text = LRS.Instance("strRegistering", "#<strRegistering>")

        Register_STD = ShowDialog()
    End Function

    ''' <summary>
    ''' The single path is wrapped in a one-entry dictionary, and its parent folder is saved. A new
    ''' importer always replaces any existing one, and update is False.
    ''' </summary>
    Public Function Register_STD(ByVal path As String, ByVal checkVer As Boolean, ByVal scanlinks As Boolean, ByVal log As Boolean, ByVal multiPart As Boolean) As DialogResult
        Dim ds As New Dictionary(Of String, String)
        ds.Add(path, path)
        Dim s As New CountableWrapStringDict(New Dictionary(Of String, String))
        s.Dictionary.Add(FileServer.GetParentFolderName(path), FileServer.GetParentFolderName(path))
        m_Importer = New Import(IIf(bLog And log, sLogPath, ""), False)
        m_Importer.SavePaths2DB(s, True)
        Return Register_STD(New CountableWrapStringDict(ds), checkVer, scanlinks, log, False, multiPart)

    End Function
    Public Function Register_STD(ByVal regOpts As RegisterStandardOptions) As DialogResult
        ' An importer created by an earlier call is kept, and the options' Update flag then has no
        ' effect on it.
        If m_Importer Is Nothing Then m_Importer = New Import(IIf(bLog And regOpts.Log, sLogPath, ""), regOpts.Update)

        Return Register_STD(New CountableWrapStringDict(regOpts.Files), regOpts.CheckVer, regOpts.Scanlinks, regOpts.Log, regOpts.Update, regOpts.MultiPart, regOpts.FileStart)

    End Function
    Public Function Register_STD(ByVal paths As ICountable, ByVal WithSubfolder As Boolean, ByVal checkVer As Boolean, ByVal scanlinks As Boolean, ByVal CADExtFilter As String, ByVal log As Boolean, ByVal multiPart As Boolean) As DialogResult
        m_Importer = New Import(IIf(bLog And log, sLogPath, ""), False)
        Dim files As Dictionary(Of String, String)
        Dim regOpts As New RegisterStandardOptions
        ' Collects the files under paths that match CADExtFilter. When none match, ReDim to -1
        ' gives an empty Files array.
        files = m_Importer.LoadFiles(paths, WithSubfolder, CADExtFilter, ImportMode.STD)
        ReDim regOpts.Files(files.Count - 1)
        files.Keys.CopyTo(regOpts.Files, 0)

        regOpts.CheckVer = checkVer
        regOpts.Scanlinks = scanlinks
        regOpts.Log = log
        regOpts.Update = False
        regOpts.MultiPart = multiPart
        ' The options are written before the run, then pass through the options overload.
        regOpts.Write()
        Return Register_STD(regOpts)

    End Function
    Public Function Register_STD(ByVal xmlRegisterStandardOptions As String) As DialogResult
        Dim opts As RegisterStandardOptions = RegisterStandardOptions.Read(xmlRegisterStandardOptions)
        ' The start index comes from the shared ProgressPosition, not from the XML.
        opts.FileStart = RegisterStandardOptions.ProgressPosition
        Register_STD = Register_STD(opts)

    End Function
#End Region

#Region " Ǩ ڣ  "
    ''' <summary>
    ''' With MaxGen 250, the 250th document triggers a CAD quit and re-create, and the count returns
    ''' to 0 for the next batch.
    ''' </summary>
    Private Sub OnDocGenerated(ByVal sFile As String)
        iGener += 1
        If iGener = MaxGen Then
            CadServer.CADMan.Quit()
            CadServer.CADMan.CAD_Create_Object(False)
            iGener = 0
        End If
    End Sub
    Public Function Generate_Docs(ByVal DA As DBDocArray) As DialogResult

        m_gener = New Generating.GeneratorVis
        iGener = 0
        AddHandlers(m_gener)
        AddHandler m_gener.DocGenerated, AddressOf OnDocGenerated
        Me.Text = LRS.Instance("strGenerating", "#<strGenerating>")
        ' Only document generation hides the sub-progress row; Generate_Cats keeps it.
        SubProgressVisible = False
        _Docs = DA
        State = PrgState.GENER
        Return ShowDialog()
    End Function
    Public Function Generate_Cats(ByVal Icat As CatListID) As DialogResult

        m_gener = New Generating.GeneratorVis
        iGener = 0
        AddHandlers(m_gener)
        AddHandler m_gener.DocGenerated, AddressOf OnDocGenerated
        Me.Text = LRS.Instance("strGenerating", "#<strGenerating>")
        _Cats = Icat
        State = PrgState.GENER
        Return ShowDialog()
    End Function
#End Region

    ''' <summary>
    ''' A caller-driven mode: the timer is stopped so no job runs, and the main bar's maximum
    ''' becomes Count. The abort button shows only when requested.
    ''' </summary>
    Public Sub NumericProgress(ByVal Caption As String, ByVal Count As Integer, Optional ByVal bAbort As Boolean = False)
        m_Timer.Stop()
        Me.Text = Caption
        btnAbort.Visible = bAbort
        SubProgressVisible = False
        SetupMainPRG(Count)
    End Sub
    Public Sub ShowProgress(ByVal Caption As String, ByVal Count As Integer)
        ' Count must lie within the maximum set by NumericProgress, or the progress bar rejects
        ' the value.
        MainShowPrg(Caption, Count)
        If m_abort Then
            ' An abort is reported by setting DialogResult, which the caller can read after each
            ' step.
            DialogResult = DialogResult.Abort
        End If
    End Sub

    Private Sub frmProgress_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Becoming visible arms the timer's job. Hiding the form later doesn't clear the flag.
        If Me.Visible Then m_loaded = True
    End Sub

End Class
