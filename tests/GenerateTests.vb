Imports System.IO
Imports SMAP6.Base
Imports SMAP6.Base.Cad
Imports SMAP6.Document
Imports SMAP6.Utilities.Importing

Public Class GenerateTests
    ''' <summary>Registers a category with the given variants and returns its ID.</summary>
    Private Shared Function RegisterCategory(ByVal env As SmapEnv, ByVal name As String, ByVal ParamArray variants() As String) As Integer
        ' The master part gets a "GUID guid-<name> 3" line. Registering it adds a Categories row
        ' whose FilePath is the master path, and Single throws unless exactly one such row exists.
        Dim master As String = SmapEnv.Part(env.StdFolder, name & ".par", name, variants, "GUID guid-" & name & " 3")
        Import.EDSRegisterDocAppDB(master)
        Return CInt(env.Table("Categories").Rows.Cast(Of DataRow).Single(Function(r) CStr(r("FilePath")) = master)("ID"))
    End Function

    ''' <summary>
    ''' Fills a new Category from the database row with that ID, which is the form Generate_Docs
    ''' takes.
    ''' </summary>
    Private Shared Function Loaded(ByVal id As Integer) As Category
        Dim cat As New Category
        cat.DB_Load(id)
        Return cat
    End Function

    <Fact>
    Public Sub GenerateCatsWritesTheNormalVariantsOfEachCategory()
        Dim env As New SmapEnv
        Dim pins As Integer = RegisterCategory(env, "pins", "P1", "P2", "P3")
        Dim keys As Integer = RegisterCategory(env, "keys", "K1")
        ' With P2 marked REPLACE_DOC, Generate_Cats writes P1.par and P3.par but not P2.par.
        DB.DBDoc.UpdateStatus(CInt(env.Doc(Path.Combine(env.StdFolder, "P2.par"))("ID")), STATUS.REPLACE_DOC)
        Dim errors As New List(Of String)
        Assert.Equal(DialogResult.OK, RegisterTests.Run(Function(frm) frm.Generate_Cats(New CatListID From {pins, keys}), errors))
        Assert.Empty(errors)
        ' Each generated variant file holds the category header, then the master's GUID line, then
        ' the variant name, in that order.
        Assert.Equal({"SMAP pins", "GUID guid-pins 3", "P1"}, File.ReadAllLines(Path.Combine(env.StdFolder, "P1.par")))
        Assert.False(File.Exists(Path.Combine(env.StdFolder, "P2.par")))
        Assert.True(File.Exists(Path.Combine(env.StdFolder, "P3.par")))
        Assert.Equal({"SMAP keys", "GUID guid-keys 3", "K1"}, File.ReadAllLines(Path.Combine(env.StdFolder, "K1.par")))
        ' Multi-generation mode is expected to be off again once the run returns.
        Assert.False(ManagedFileMan.MultiGenMode)
    End Sub

    <Fact>
    Public Sub GenerateDocsListsAnErrorForEachDocumentWhoseMasterIsGone()
        Dim env As New SmapEnv
        Dim cat As Category = Loaded(RegisterCategory(env, "rings", "R1", "R2"))
        ' With the master deleted after registration, every variant yields one error of the form
        ' "variant path<Tab>message" that names the missing master.
        File.Delete(Path.Combine(env.StdFolder, "rings.par"))
        Dim errors As New List(Of String)
        Assert.Equal(DialogResult.OK, RegisterTests.Run(Function(frm) frm.Generate_Docs(cat), errors))
        Dim master As String = Path.Combine(env.StdFolder, "rings.par")
        Assert.Equal({"R1", "R2"}.Select(Function(p) Path.Combine(env.StdFolder, p & ".par") & vbTab & "The master file '" & master & "' of '" & p & "' is missing.").ToArray, errors.ToArray)
        Assert.False(ManagedFileMan.MultiGenMode)
    End Sub

    <Fact>
    Public Sub AFailedUploadEndsTheRun()
        ' The "PLM" environment is the case in which a failed document ends the whole run.
        Dim env As New SmapEnv("PLM")
        Dim cat As Category = Loaded(RegisterCategory(env, "hooks", "H1", "H2"))
        ' A directory named H1.par blocks writing that file. Exactly one error, for H1, and no
        ' H2.par show that the run stops instead of going on.
        Directory.CreateDirectory(Path.Combine(env.StdFolder, "H1.par"))
        Dim errors As New List(Of String)
        RegisterTests.Run(Function(frm) frm.Generate_Docs(cat), errors)
        Assert.Equal(Path.Combine(env.StdFolder, "H1.par"), errors.Single.Split(vbTab(0))(0))
        Assert.False(File.Exists(Path.Combine(env.StdFolder, "H2.par")))
    End Sub

    <Fact>
    Public Sub AbortStopsAfterTheCurrentDocument()
        Dim env As New SmapEnv
        Dim cat As Category = Loaded(RegisterCategory(env, "tabs", "T1", "T2"))
        Assert.Equal(DialogResult.Abort, RegisterTests.Run(Function(frm)
                                                               ' Abort is clicked as soon as the dialog becomes
                                                               ' visible. T1.par is still written but T2.par is
                                                               ' not, so the abort takes effect between documents.
                                                               AddHandler frm.VisibleChanged, Sub() DirectCast(frm.Controls.Find("btnAbort", True)(0), Button).PerformClick()
                                                               Return frm.Generate_Docs(cat)
                                                           End Function))
        Assert.True(File.Exists(Path.Combine(env.StdFolder, "T1.par")))
        Assert.False(File.Exists(Path.Combine(env.StdFolder, "T2.par")))
    End Sub

    <Theory>
    <InlineData("1", True)>
    <InlineData("x", False)>
    Public Sub EveryMaxGenthDocumentRestartsTheCADSession(ByVal cadRestart As String, ByVal restarted As Boolean)
        Dim env As New SmapEnv
        ' With CADRestart "1", the CAD session that was quit before the run is running again
        ' afterwards. With "x" it stays stopped.
        SmapEnv.SetMachineValue("CADRestart", cadRestart)
        Dim cat As Category = Loaded(RegisterCategory(env, "cams", "C1", "C2"))
        CadServer.CADMan.Quit()
        RegisterTests.Run(Function(frm) frm.Generate_Docs(cat))
        ' The private Running field of the CAD client is read through reflection.
        Assert.Equal(restarted, GetType(CADClient).GetField("Running", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(CadServer.CADMan))
    End Sub

    <Fact>
    Public Sub NumericProgressIsDrivenByTheCaller()
        Using frm As New frmProgress("Numeric", False, "")
            ' Sets the bar's maximum to 3. The caller advances the bar itself through
            ' ShowProgress.
            frm.NumericProgress("Counting", 3, True)
            frm.Show()
            Dim sw As Stopwatch = Stopwatch.StartNew
            ' Pumps messages for 800 ms to show that the form stays open while the caller does not
            ' advance it.
            While sw.ElapsedMilliseconds < 800
                Application.DoEvents()
            End While
            Assert.True(frm.Visible)
            frm.ShowProgress("second", 2)
            Dim bar = DirectCast(frm.Controls.Find("prgMain", True)(0), ProgressBar)
            Assert.Equal({3, 2}, {bar.Maximum, bar.Value})
            Assert.Equal("second", frm.Controls.Find("lblMain", True)(0).Text)
            Assert.Equal(DialogResult.None, frm.DialogResult)
            ' DialogResult is None before the click and Abort by the time the next ShowProgress
            ' returns.
            DirectCast(frm.Controls.Find("btnAbort", True)(0), Button).PerformClick()
            frm.ShowProgress("third", 3)
            Assert.Equal(DialogResult.Abort, frm.DialogResult)
        End Using
    End Sub
End Class
