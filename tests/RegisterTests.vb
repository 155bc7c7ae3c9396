Imports System.IO
Imports SMAP6.Base
Imports SMAP6.Document
Imports SMAP6.Utilities.Importing

Public Class RegisterTests
    ''' <summary>Runs a job in a progress dialog (logging to logPath when one is given) and returns the
    ''' dialog's result; the errors it lists go into errors.</summary>
    Friend Shared Function Run(ByVal job As Func(Of frmProgress, DialogResult), Optional ByVal errors As List(Of String) = Nothing, Optional ByVal logPath As String = "") As DialogResult
        ' Logging is on only when logPath is not empty. The handler collects the keys of each
        ' error list the dialog raises, in the form "path<Tab>message", and drops them when errors
        ' is Nothing. The form is disposed when the job returns, so the job has to finish inside.
        Using frm As New frmProgress("Reg", logPath <> "", logPath)
            AddHandler frm.StartErrShowList, Sub(coll) If errors IsNot Nothing Then errors.AddRange(coll.Keys)
            Return job(frm)
        End Using
    End Function

    Private Shared Function Files(ParamArray ByVal paths() As String) As ICountable
        ' Wraps folders or single files in the ICountable that the list overloads of Register_STD
        ' and Register_BPA take.
        Return New CountableWrapStringDict(paths)
    End Function

    <Fact>
    Public Sub RegisterFolderRegistersItsPartFiles()
        Dim env As New SmapEnv
        ' Two part files, one of them in a sub folder, plus a readme that is not a part, so the
        ' run has both a recursion case and a filtering case.
        Dim cat1 As String = SmapEnv.Part(env.StdFolder, "bolts.par", "Bolts", {"M6", "M8"})
        Dim cat2 As String = SmapEnv.Part(Path.Combine(env.StdFolder, "sub"), "nuts.par", "Nuts", {"N6"})
        File.WriteAllText(Path.Combine(env.StdFolder, "readme.txt"), "not a part")
        Dim bar As ProgressBar = Nothing
        Assert.Equal(DialogResult.OK, Run(Function(frm)
                                              ' With the "par" filter both parts are registered
                                              ' and the readme is not, and the bar ends at 2 of 2,
                                              ' one step per file.
                                              Dim res = frm.Register_STD(Files(env.StdFolder), True, True, False, "par", False, False)
                                              bar = DirectCast(frm.Controls.Find("prgMain", True)(0), ProgressBar)
                                              Return res
                                          End Function))
        Assert.Equal(2, bar.Maximum)
        Assert.Equal(2, bar.Value)
        ' The master ends up SYNCHRONIZED, while its variant M8.par is registered with Normal
        ' status.
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(cat1))
        Assert.Equal(STATUS.Normal, env.Status(Path.Combine(env.StdFolder, "M8.par")))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(cat2))
        Assert.Null(env.Doc(Path.Combine(env.StdFolder, "readme.txt")))
        ' The scanned folder is saved in Paths as a standard path.
        Assert.Contains(env.Table("Paths").Rows.Cast(Of DataRow), Function(r) CStr(r("Path")) = env.StdFolder AndAlso CBool(r("IsStd")))
        ' A run that finishes leaves no saved options file behind.
        Assert.False(File.Exists(RegisterStandardOptions.DefaultXmlPath))
    End Sub

    <Fact>
    Public Sub AbortKeepsTheOptionsAndTheSavedOptionsResumeFromTheProgressPosition()
        Dim env As New SmapEnv
        SmapEnv.Part(env.StdFolder, "a.par", "A", {"A1"})
        SmapEnv.Part(env.StdFolder, "b.par", "B", {"B1"})
        SmapEnv.Part(Path.Combine(env.StdFolder, "sub"), "c.par", "C", {"C1"})
        Assert.Equal(DialogResult.Abort, Run(Function(frm)
                                                 ' Clicking Abort once the dialog shows keeps the
                                                 ' options on disk. They list the two top-level files
                                                 ' but not sub/c.par, have CheckVer set, and nothing
                                                 ' is registered yet.
                                                 AddHandler frm.VisibleChanged, Sub() DirectCast(frm.Controls.Find("btnAbort", True)(0), Button).PerformClick()
                                                 Return frm.Register_STD(Files(env.StdFolder), False, True, False, "*", False, False)
                                             End Function))
        Dim opts As RegisterStandardOptions = RegisterStandardOptions.Read()
        Assert.Equal(2, opts.Files.Length)
        Assert.True(opts.CheckVer)
        Assert.All(opts.Files, Sub(f) Assert.Null(env.Doc(f)))

        ' Resuming at position 2 skips the first saved file and registers the second. The options
        ' file is deleted at the end.
        RegisterStandardOptions.ProgressPosition = 2
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(RegisterStandardOptions.DefaultXmlPath)))
        Assert.Null(env.Doc(opts.Files(0)))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(opts.Files(1)))
        Assert.Null(env.Doc(Path.Combine(env.StdFolder, "sub", "c.par")))
        Assert.False(File.Exists(RegisterStandardOptions.DefaultXmlPath))

        File.Delete(opts.Files(1))
        ' Options written by hand for a file that was deleted, with Update and MultiPart set,
        ' still leave that document SYNCHRONIZED.
        Call New RegisterStandardOptions With {.Files = {opts.Files(1)}, .Update = True, .MultiPart = True}.Write()
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(RegisterStandardOptions.DefaultXmlPath)))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(opts.Files(1)))
    End Sub

    <Fact>
    Public Sub RegisterOnePathSavesItsFolderFirst()
        Dim env As New SmapEnv
        Dim folder As String = env.Folder(Path.Combine("std", "washers"))
        Dim part As String = SmapEnv.Part(folder, "washers.par", "Washers", {"W1"})
        ' Registering a single part also saves its folder, std/washers, in Paths.
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(part, True, False, False, False)))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(part))
        Assert.Contains(env.Table("Paths").Rows.Cast(Of DataRow), Function(r) CStr(r("Path")) = folder)
    End Sub

    <Fact>
    Public Sub AFolderOutsideTheStandardFolderIsRefusedInTheLog()
        Dim env As New SmapEnv
        SmapEnv.Part(env.UserFolder, "user.par", "User", {"U1"})
        Dim log As String = Path.Combine(env.Root, "log.txt")
        Using ans As New DialogAnswerer
            ' A user folder offered to the standard registration is refused without any dialog.
            ' The refusal is written to the log as "! folder<Tab>message", and the part stays
            ' unregistered.
            Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(Files(env.UserFolder), True, True, False, "*", True, False), logPath:=log))
            Assert.Empty(ans.Texts)
        End Using
        Assert.Contains("! " & env.UserFolder & vbTab & "#<strChooseSTD>", File.ReadAllText(log))
        Assert.Null(env.Doc(Path.Combine(env.UserFolder, "user.par")))
    End Sub

    <Theory>
    <InlineData(ImportMode.STD, "user", "#<strChooseSTD>")>
    <InlineData(ImportMode.USER, "std", "#<dbaAddUCannotAddfolder>")>
    <InlineData(ImportMode.EXUSER, "util", "#<dbaAddUCannotAddfolder>")>
    <InlineData(ImportMode.STD, "std/missing", "#<dbaCannotReadFolder>")>
    <InlineData(ImportMode.USER, "user", "")>
    Public Sub LoadFilesRefusesTheFoldersOfOtherModes(ByVal mode As ImportMode, ByVal folder As String, ByVal message As String)
        Dim env As New SmapEnv
        Dim path As String = IO.Path.Combine(env.Root, folder)
        SmapEnv.Part(env.Folder("user"), "user.par", "User", {"U1"})
        SmapEnv.Part(env.Folder("util"), "util.par", "Util", {"U1"})
        Dim errors As New List(Of String)
        Dim imp As New Import(False)
        ' Joins the folder and message the same way the dialog's error list does, so the expected
        ' strings match.
        AddHandler imp.ErrorOccurred, Sub(f, m) errors.Add(f & vbTab & m)
        Dim found As Dictionary(Of String, String) = imp.LoadFiles(path, True, Nothing, mode)
        If message = "" Then
            Assert.Equal({IO.Path.Combine(path, "user.par")}, found.Keys.ToArray)
            Assert.Empty(errors)
            Assert.False(CBool(env.Table("Paths").Rows.Cast(Of DataRow).Single()("IsStd")))
        Else
            Assert.Empty(found)
            Assert.Equal({path & vbTab & message}, errors.ToArray)
        End If
    End Sub

    <Fact>
    Public Sub AFileWithoutSmapInfoAsksForThePartEditor()
        Dim env As New SmapEnv
        Dim plain1 As String = Path.Combine(env.StdFolder, "plain1.par")
        Dim plain2 As String = Path.Combine(env.StdFolder, "plain2.par")
        File.WriteAllText(plain1, "no smap")
        File.WriteAllText(plain2, "no smap")
        Dim asked As New List(Of String)
        Dim errors As New List(Of String)
        Assert.Equal(DialogResult.OK, Run(Function(frm)
                                              ' StartPartEditor is raised once for each file
                                              ' without SMAP info. Handing back a Category for
                                              ' plain1 leaves plain2 as the only error.
                                              AddHandler frm.StartPartEditor, Sub(ByRef c As Category, p As String, msg As String)
                                                                                  asked.Add(p)
                                                                                  If p = plain1 Then c = New Category
                                                                              End Sub
                                              Return frm.Register_STD(Files(plain1, plain2), True, False, False, False, False)
                                          End Function, errors))
        Assert.Equal({plain1, plain2}, asked.ToArray)
        Assert.Equal({plain2 & vbTab & "'" & plain2 & "' has no SMAP info."}, errors.ToArray)
    End Sub

    <Fact>
    Public Sub LinkScanningRegistersLinkedStandardPartsAndReportsTheOthers()
        Dim env As New SmapEnv
        Dim screw As String = SmapEnv.Part(env.StdFolder, "screw.par", "Screw", {"S1"})
        Dim user As String = SmapEnv.Part(env.UserFolder, "bracket.par", "Bracket", {"B1"})
        ' The assembly links screw.par by a relative LINK, the user bracket by IPLINK, and a
        ' gone.par that does not exist. Only screw is registered, and only the user link is
        ' reported. One mainlink row ties the assembly, as master, to screw.
        Dim asm As String = SmapEnv.Part(env.StdFolder, "unit.asm", "Unit", {"U1"}, "LINK screw.par", "IPLINK " & user, "LINK gone.par")
        Dim errors As New List(Of String)
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(Files(asm), True, True, False, False, False), errors))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(screw))
        Assert.Null(env.Doc(user))
        Assert.Equal({user & vbTab & "#<impLinkNotinSTDfolder>"}, errors.ToArray)
        Dim link As DataRow = env.Table("Links").Rows.Cast(Of DataRow).Single
        Assert.Equal({CInt(env.Doc(asm)("ID")), CInt(env.Doc(screw)("ID")), CInt(LinkType.mainlink)}, {CInt(link("ID_Master")), CInt(link("ID_Doc")), CInt(link("LinkType"))})
    End Sub

    <Theory>
    <InlineData("log.txt")>
    <InlineData("log.html")>
    Public Sub TheLogRecordsEachFileAndAnOlderVersionIsRefused(ByVal logName As String)
        Dim env As New SmapEnv
        Dim guid As String = System.Guid.NewGuid.ToString
        ' Both files carry the same GUID, with versions 2 and 1. v2 is listed first, so v1 is
        ' refused as older than the registered version.
        Dim v2 As String = SmapEnv.Part(env.StdFolder, "pins2.par", "Pins", {"P1", "P2"}, "GUID " & guid & " 2")
        Dim v1 As String = SmapEnv.Part(env.StdFolder, "pins1.par", "Pins", {"P1"}, "GUID " & guid & " 1")
        Dim log As String = Path.Combine(env.Root, logName)
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(Files(v2, v1), True, False, True, False, False), logPath:=log))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(v2))
        Assert.Null(env.Doc(v1))
        Dim text As String = File.ReadAllText(log)
        ' The HTML log uses a page titled with the product name and one table row per file. It
        ' escapes quotes and angle brackets and highlights refused files, where the text log puts
        ' "! " in front of them.
        If logName.EndsWith("html") Then
            Assert.Contains("<title>" & Application.ProductName & "</title>", text)
            Assert.Contains("<tr><td>" & v2 & "</td><td> [2] #&lt;strOK&gt;</td></tr>", text)
            Assert.Contains("<tr class=""highlight""><td>" & v1 & "</td><td>&#39;" & v1 & "&#39; has version 1, older than the registered version 2.</td></tr>", text)
        Else
            Assert.Contains(v2 & vbTab & " [2] #<strOK>", text)
            Assert.Contains("! " & v1 & vbTab & "'" & v1 & "' has version 1, older than the registered version 2.", text)
        End If
    End Sub

    <Fact>
    Public Sub ADatabaseThatCannotBeWrittenIsLoggedAsAnError()
        Dim env As New SmapEnv
        Dim part As String = SmapEnv.Part(env.StdFolder, "cams.par", "Cams", {"C1"})
        ' Without its folder the database cannot be written. The part is logged as failed with "!
        ' " and gets no OK entry.
        Directory.Delete(env.DbFolder)
        Dim log As String = Path.Combine(env.Root, "log.txt")
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(Files(part), True, False, True, False, False), logPath:=log))
        Dim text As String = File.ReadAllText(log)
        Assert.Contains("! " & part & vbTab, text)
        Assert.DoesNotContain("#<strOK>", text)
    End Sub

    <Fact>
    Public Sub ALogThatCannotBeCreatedAsksTheUserAndNoStopsTheRun()
        Dim env As New SmapEnv
        Dim part As String = SmapEnv.Part(env.StdFolder, "keys.par", "Keys", {"K1"})
        Using ans As New DialogAnswerer(DialogResult.No)
            ' The log's folder does not exist, so the dialog asks whether to go on. Answering No
            ' ends the run with Abort before anything is registered.
            Assert.Equal(DialogResult.Abort, Run(Function(frm) frm.Register_STD(Files(part), True, False, True, False, False), logPath:=Path.Combine(env.Root, "missing", "log.txt")))
            Assert.Equal({"#<impCannotcreateLog>"}, ans.Texts.ToArray)
        End Using
        Assert.Null(env.Doc(part))
    End Sub

    <Theory>
    <InlineData(False, STATUS.REPLACE_DOC)>
    <InlineData(True, STATUS.SYNCHRONIZED)>
    Public Sub RegisterBPASavesTheFoldersAndMarksMissingFilesUnlessMultipart(ByVal multiPart As Boolean, ByVal expected As STATUS)
        Dim env As New SmapEnv
        Dim folder As String = env.Folder(Path.Combine("std", "bpa"))
        Dim part As String = SmapEnv.Part(folder, "rails.par", "Rails", {"R1"})
        Dim kept As String = SmapEnv.Part(folder, "rods.par", "Rods", {"R2"})
        ' The result of Register_BPA is not used; the form's DialogResult is returned instead. The
        ' first run saves the folder. After rails.par is deleted, the second run marks it
        ' REPLACE_DOC, or SYNCHRONIZED when multiPart is set.
        Dim register = Function(frm As frmProgress)
                           frm.Register_BPA(Files(part, kept), False, False, False, True, multiPart)
                           Return frm.DialogResult
                       End Function
        Run(register)
        Assert.Contains(env.Table("Paths").Rows.Cast(Of DataRow), Function(r) CStr(r("Path")) = folder)
        File.Delete(part)
        Run(register)
        Assert.Equal(expected, env.Status(part))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(kept))
    End Sub

    <Fact>
    Public Sub EDSRegisterDocAppDBRegistersInUpdateMode()
        Dim env As New SmapEnv
        Dim part As String = SmapEnv.Part(env.StdFolder, "eds.par", "Eds", {"E1"})
        ' Returns True both times. After the file is deleted, the second call marks the document
        ' REPLACE_DOC instead of failing.
        Assert.True(Import.EDSRegisterDocAppDB(part))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(part))
        File.Delete(part)
        Assert.True(Import.EDSRegisterDocAppDB(part))
        Assert.Equal(STATUS.REPLACE_DOC, env.Status(part))
    End Sub

    <Fact>
    Public Sub ASecondFileOfTheSameNameIsRefusedOnTeamcenter()
        Dim env As New SmapEnv("TEAMCENTER")
        Dim first As String = SmapEnv.Part(Path.Combine(env.StdFolder, "a"), "gear.par", "Gear A", {"GA"})
        Dim second As String = SmapEnv.Part(Path.Combine(env.StdFolder, "b"), "gear.par", "Gear B", {"GB"})
        Dim plain As String = Path.Combine(env.StdFolder, "plain.par")
        File.WriteAllText(plain, "no smap")
        Dim errors As New List(Of String)
        ' On TEAMCENTER, listing first twice gives no error, but a second gear.par in another
        ' folder is refused. With no StartPartEditor handler, plain.par adds no entry to the error
        ' list.
        Assert.Equal(DialogResult.OK, Run(Function(frm) frm.Register_STD(Files(first, first, second, plain), True, False, False, False, False), errors))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(first))
        Assert.Null(env.Doc(second))
        Assert.Equal({second & vbTab & "#<tcSameFilenameNotSupported>"}, errors.ToArray)
    End Sub

    <Fact>
    Public Sub RegisterOptionsRoundTrip()
        Dim env As New SmapEnv
        Dim xml As String = Path.Combine(env.Root, "opts.xml")
        ' Booleans left unset read back as False. A missing xml file gives options whose Files is
        ' Nothing. DefaultFilename joins the database folder, with "/" replaced by "_", and
        ' "_smapdb".
        Dim opts As New RegisterStandardOptions With {.Files = {"a.par", "b.par"}, .FileStart = 2, .Scanlinks = True, .MultiPart = True}
        opts.Write(xml)
        Dim read As RegisterStandardOptions = RegisterStandardOptions.Read(xml)
        Assert.Equal(opts.Files, read.Files)
        Assert.Equal(2, read.FileStart)
        Assert.Equal({False, True, False, False, True}, {read.CheckVer, read.Scanlinks, read.Log, read.Update, read.MultiPart})
        Assert.Null(RegisterStandardOptions.Read(Path.Combine(env.Root, "none.xml")).Files)
        Assert.Equal("RegisterStandardOptions_" & env.DbFolder.Replace("/", "_") & "_smapdb", RegisterStandardOptions.DefaultFilename)
    End Sub
End Class
