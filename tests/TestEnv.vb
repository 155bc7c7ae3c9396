Imports System.IO
Imports Microsoft.Win32
Imports SMAP6.Base
Imports SMAP6.Base.Licensing

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh SMAP installation in a temporary folder: SMAP.ini, standard, utility, user and
''' database folders, the machine setting SMAPFolder, and the settings loaded from it.</summary>
Public Class SmapEnv
    ''' <summary>
    ''' All paths lie under a fresh Root, so tests share no files. Test parallelization is off
    ''' because the registry key and loaded settings are shared by the whole process.
    ''' </summary>
    Public ReadOnly Root, SmapFolder, StdFolder, UtilFolder, UserFolder, DbFolder As String

    Public Sub New(Optional ByVal platform As String = "FILESYSTEM", Optional ByVal extraIni As String = "")
        Root = Path.Combine(Path.GetTempPath, "smaptest_" & Guid.NewGuid.ToString("N"))
        SmapFolder = Folder("smap")
        StdFolder = Folder("std")
        UtilFolder = Folder("util")
        UserFolder = Folder("user")
        DbFolder = Folder("db")
        ' Lines are joined with LF, and extraIni comes last, so the default adds an empty final
        ' line.
        File.WriteAllText(Path.Combine(SmapFolder, "SMAP.ini"), String.Join(vbLf, {"StandardFolder=" & StdFolder, "UtilFolder=" & UtilFolder,
            "DBServer=" & DbFolder, "DBName=smapdb", "TargetPlatform=" & platform, extraIni}))
        ' False lets the delete pass when the key is absent. Values left by earlier tests are
        ' removed before SMAPFolder is written.
        Registry.LocalMachine.DeleteSubKeyTree(RegServer.MachineKey, False)
        SetMachineValue("SMAPFolder", SmapFolder)
        ' Settings are read back through the registry value just set, and loading must succeed
        ' before anything else runs.
        Assert.Equal(Settings.LOAD_SETTINGS_RESULT.NoError, Settings.LoadSettings(New LicenseClient, False, LIC_PRODUCTS.None))
        FileServer.InitPlatform(Settings.TargetPlatform)
        RegisterStandardOptions.DeleteDefaultFiles()
    End Sub

    ''' <summary>
    ''' Creates the folder if needed and returns its full path. Nested names such as std\smart
    ''' create every level.
    ''' </summary>
    Public Function Folder(ByVal name As String) As String
        Dim p As String = Path.Combine(Root, name)
        Directory.CreateDirectory(p)
        Return p
    End Function

    Public Shared Sub SetMachineValue(ByVal name As String, ByVal value As Object)
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(RegServer.MachineKey)
            k.SetValue(name, value)
        End Using
    End Sub

    Public Shared Function MachineValue(ByVal name As String, Optional ByVal section As String = "") As Object
        ' A section is opened as a subkey of the machine key. A missing key gives Nothing instead
        ' of an exception.
        Using k As RegistryKey = Registry.LocalMachine.OpenSubKey(RegServer.MachineKey & If(section = "", "", "\" & section))
            Return If(k Is Nothing, Nothing, k.GetValue(name))
        End Using
    End Function

    ''' <summary>Writes a part file: its specification, variants and further lines (GUID, LINK, IPLINK).</summary>
    Public Shared Function Part(ByVal folder As String, ByVal name As String, ByVal spec As String, ByVal variants() As String, ParamArray ByVal extra() As String) As String
        ' The file has "SMAP" and the specification first, then the extra lines, then one variant
        ' per line. For example, spec "Screws", extra "GUID g 1" and variant "S1" give three lines
        ' in that order.
        Dim p As String = Path.Combine(folder, name)
        Directory.CreateDirectory(folder)
        File.WriteAllLines(p, {"SMAP " & spec}.Concat(extra).Concat(variants))
        Return p
    End Function

    Public Function Table(ByVal name As String) As DataTable
        Dim ds As New DataSet
        ' Reads the XML database anew on each call with its schema, so it reflects what the last
        ' import wrote.
        ds.ReadXml(Path.Combine(DbFolder, "smapdb.xml"), XmlReadMode.ReadSchema)
        Return ds.Tables(name)
    End Function

    ''' <summary>The document record of a path, or Nothing.</summary>
    Public Function Doc(ByVal filePath As String) As DataRow
        ' Without the database file there is nothing to read, so every path counts as
        ' unregistered.
        If Not File.Exists(Path.Combine(DbFolder, "smapdb.xml")) Then Return Nothing
        Return Table("Documents").Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CStr(r("FilePath")) = filePath)
    End Function

    Public Function Status(ByVal filePath As String) As STATUS
        ' Needs an existing record; for paths that may be absent, use Doc.
        Return CType(Doc(filePath)("StatusID"), STATUS)
    End Function
End Class

''' <summary>Answers the modal dialogs (message boxes, the bug report) that a path opens on this thread:
''' records each one's text and closes it with the given result.</summary>
Public Class DialogAnswerer
    Implements IDisposable

    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop, which a modal dialog keeps pumping. So
    ''' this handler runs while the dialog blocks the test.
    ''' </summary>
    Private WithEvents tm As New Timer With {.Interval = 50}
    Private ReadOnly m_answer As DialogResult
    Public ReadOnly Texts As New List(Of String)

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        m_answer = answer
        tm.Start()
    End Sub

    Private Sub tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tm.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            ' Progress forms are left alone. Checking for DialogResult None stops a dialog that is
            ' already closing from being recorded twice.
            If f.Modal AndAlso Not TypeOf f Is frmProgress AndAlso f.DialogResult = DialogResult.None Then
                Dim fld = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' Message boxes expose their text in the private msgbox_text field; other dialogs
                ' give their controls' texts joined by LF.
                Texts.Add(If(fld Is Nothing, String.Join(vbLf, f.Controls.Cast(Of Control).Select(Function(c) c.Text)), CStr(fld.GetValue(f))))
                f.DialogResult = m_answer
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the timer, so dialogs opened after the Using block stay open.
        tm.Dispose()
    End Sub
End Class
