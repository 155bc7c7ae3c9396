Imports System.IO
Imports SMAP6.Base
Imports SMAP6.Utilities.Importing
Imports SMAP6.Utilities.SMARTINSTALLER

Public Class SmartExistTests
    ''' <summary>
    ''' Registers two multipars in one run: one under std/smart and one in the user folder. Only the
    ''' first should reach the database, and only the variant with an entry in GUIDs gets that GUID;
    ''' the other variant gets an empty string.
    ''' </summary>
    <Fact>
    Public Sub RegisterSmartRegistersMultiparsWithTheirGUIDs()
        Dim env As New SmapEnv
        Dim folder As String = env.Folder(Path.Combine("std", "smart"))
        ' The folder lies under the standard folder, so the Paths table is expected to hold it
        ' with IsStd set.
        Dim inside As New Multipar With {.Name = SmapEnv.Part(folder, "clamps.par", "Clamps", {"C1", "C2"})}
        inside.GUIDs.Add("C2", "guid-of-c2")
        ' Lies outside the standard folder, so it gets no document record and the log gets the
        ' impFileNotinSTDfolder marker.
        Dim outside As New Multipar With {.Name = SmapEnv.Part(env.UserFolder, "own.par", "Own", {"O1"})}
        Dim log As String = Path.Combine(env.Root, "smart.txt")
        ' With True and a log path, the caption gains the database file name, without its folder:
        ' "C:\lib\parts.mdb" gives "Smart (parts.mdb)".
        Using frm As New frmProgress("Smart", True, log)
            Assert.Equal(DialogResult.OK, frm.Register_SMART(New Collection From {inside, outside}, True, "C:\lib\parts.mdb"))
            Assert.Equal("Smart (parts.mdb)", frm.Text)
            ' Register_SMART still returns OK, yet the rejected outside part leaves
            ' SmartInstallerResultOK False.
            Assert.False(frm.SmartInstallerResultOK)
        End Using
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(inside.Name))
        Assert.Equal("guid-of-c2", env.Doc(Path.Combine(folder, "C2.par"))("GUID"))
        Assert.Equal("", env.Doc(Path.Combine(folder, "C1.par"))("GUID"))
        Assert.Null(env.Doc(outside.Name))
        Assert.Contains(env.Table("Paths").Rows.Cast(Of DataRow), Function(r) CStr(r("Path")) = folder AndAlso CBool(r("IsStd")))
        Assert.Contains("#<impFileNotinSTDfolder>", File.ReadAllText(log))

        ' With False, an empty log path and only the standard part, the caption stays bare and the
        ' result flag is True.
        Using frm As New frmProgress("Smart", False, "")
            frm.Register_SMART(New Collection From {inside}, False, "parts.mdb")
            Assert.Equal("Smart", frm.Text)
            Assert.True(frm.SmartInstallerResultOK)
        End Using

        ' Removing the database folder makes the next import throw an IOException. The log then
        ' holds a line starting with "! ", the part name and a tab, and no strOK marker.
        Directory.Delete(env.DbFolder, True)
        Dim imp As New Import(log, False)
        Assert.ThrowsAny(Of IOException)(Function() imp.Import_Smart(New Collection From {inside}, True, "Smart"))
        Dim text As String = File.ReadAllText(log)
        Assert.Contains("! " & inside.Name & vbTab, text)
        Assert.DoesNotContain("#<strOK>", text)
    End Sub

    ''' <summary>
    ''' Screws is registered before the assembly. Copy repeats its GUID, so the link to copy is
    ''' expected to resolve to screws' ID while copy stays unregistered. The link into the utility
    ''' folder and the link to the missing gone.par produce no Links rows.
    ''' </summary>
    <Fact>
    Public Sub ImportExistRegistersUserDocumentsAndLinksThem()
        Dim env As New SmapEnv
        Dim guid As String = System.Guid.NewGuid.ToString
        Dim screws As String = SmapEnv.Part(env.StdFolder, "screws.par", "Screws", {"S1"}, "GUID " & guid & " 1")
        Import.EDSRegisterDocAppDB(screws)
        Dim copy As String = SmapEnv.Part(env.StdFolder, "copy.par", "Screws", {"S1"}, "GUID " & guid & " 1")
        Dim part As String = SmapEnv.Part(env.UserFolder, "plate.par", "Plate", {})
        Dim dat As String = Path.Combine(env.UserFolder, "DAT_sheet.dat")
        File.WriteAllText(dat, "data")
        File.WriteAllText(Path.ChangeExtension(dat, "smp"), "data")
        SmapEnv.Part(env.UtilFolder, "tool.par", "Tool", {})
        Dim asm As String = SmapEnv.Part(env.UserFolder, "frame.asm", "Frame", {}, "LINK plate.par", "LINK " & copy, "IPLINK DAT_sheet.dat",
                                         "LINK " & Path.Combine(env.UtilFolder, "tool.par"), "LINK gone.par")
        Dim imp As New Import(False)
        imp.Import_EXIST(asm, "user documents", True)

        ' Maps a path to the ID column of its document record.
        Dim id As Func(Of String, Integer) = Function(p) CInt(env.Doc(p)("ID"))
        Dim links = env.Table("Links").Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}>{1}:{2}", r("ID_Master"), r("ID_Doc"), r("LinkType"))).ToArray
        ' Exactly these three rows, in this order. Plain LINK lines give LinkType 0, and IPLINK to
        ' the .dat file gives LinkType 1 against the .smp file beside it.
        Assert.Equal({id(asm) & ">" & id(part) & ":0", id(asm) & ">" & id(screws) & ":0", id(asm) & ">" & id(Path.ChangeExtension(dat, "smp")) & ":1"}, links)
        Assert.Null(env.Doc(copy))
        Assert.Null(env.Doc(Path.Combine(env.UtilFolder, "tool.par")))
    End Sub

    ''' <summary>
    ''' Each skipped path is one case the import must pass over: standard folder, utility folder,
    ''' .bak, DAT_ prefix, .txt and LinkTemplate.asm.
    ''' </summary>
    <Fact>
    Public Sub ImportExistSkipsWhatItMustNotRegisterAndConvertsLinkFiles()
        Dim env As New SmapEnv
        Dim skipped As New List(Of String) From {
            SmapEnv.Part(env.StdFolder, "std.par", "Std", {}), SmapEnv.Part(env.UtilFolder, "util.par", "Util", {}),
            SmapEnv.Part(env.UserFolder, "old.bak", "Old", {}), SmapEnv.Part(env.UserFolder, "DAT_data.par", "Data", {}),
            SmapEnv.Part(env.UserFolder, "notes.txt", "Notes", {}), SmapEnv.Part(env.UserFolder, "LinkTemplate.asm", "Template", {})}
        Dim lnk As String = Path.Combine(env.UserFolder, "LNK_ref.lnk")
        File.WriteAllText(lnk, "link")
        Dim doc As String = SmapEnv.Part(env.UserFolder, "cover.psm", "Cover", {})
        Dim imp As New Import(False)
        imp.Import_EXIST(New CountableWrapStringDict(skipped.Concat({lnk, doc}).ToArray), "user documents", False)
        Assert.All(skipped, Sub(p) Assert.Null(env.Doc(p)))
        ' The .lnk file is expected to be replaced by a registered .smp file of the same name.
        Assert.False(File.Exists(lnk))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(Path.ChangeExtension(lnk, "smp")))
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(doc))
    End Sub

    <Fact>
    Public Sub ImportExistMarksGoneFilesInUpdateModeAndAbortStopsTheRun()
        Dim env As New SmapEnv
        Dim first As String = SmapEnv.Part(env.UserFolder, "first.par", "First", {})
        Dim second As String = SmapEnv.Part(env.UserFolder, "second.par", "Second", {})
        Dim imp As New Import(True)
        ' The handler requests an abort at every check. The run still registers the first file but
        ' not the second.
        AddHandler imp.AbortEnable, Sub(ByRef abort As Boolean) abort = True
        imp.Import_EXIST(New CountableWrapStringDict({first, second}), "user documents", False)
        Assert.Equal(STATUS.SYNCHRONIZED, env.Status(first))
        Assert.Null(env.Doc(second))
        ' Once the file is gone, an update-mode import keeps its record and marks it REPLACE_DOC.
        File.Delete(first)
        Dim update As New Import(True)
        update.Import_EXIST(first, "user documents", False)
        Assert.Equal(STATUS.REPLACE_DOC, env.Status(first))
    End Sub
End Class
