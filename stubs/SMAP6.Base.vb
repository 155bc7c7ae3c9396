' Stand-in for the maker's SMAP6.Base library (logging, settings, file server, collections, filter
' model), which can't be had here. Only the members SMAP6.Utilities calls. Machine settings live in
' HKLM\SOFTWARE\RenvoLia.NET\SMAP; SMAP settings in SMAP.ini in the SMAP folder.
Imports System.IO
Imports System.Collections.Specialized
Imports AlleVia.Common

Namespace SMAP6.Base

#Region "Logging"
    Public MustInherit Class LogMan
        <Flags>
        Public Enum LOG_MODE
            Log = 1
            Debug = 2
            Trace = 4
            Assert = 8
        End Enum

        Public Shared strApp As String = Application.ProductName

        Public MustOverride Sub Log(ByVal message As String, ByVal style As MsgBoxStyle, ByVal lmFilter As LOG_MODE, ByVal details As String)

        Public Overridable Sub Log(ByVal ex As Exception, Optional ByVal lmFilter As LOG_MODE = LOG_MODE.Log Or LOG_MODE.Debug Or LOG_MODE.Trace Or LOG_MODE.Assert)
            Log(ex.Message, MsgBoxStyle.Critical, lmFilter, ex.ToString)
        End Sub

        Public Overridable Sub Log(ByVal ex As Streams.FilterLangException, Optional ByVal lmFilter As LOG_MODE = LOG_MODE.Log Or LOG_MODE.Debug Or LOG_MODE.Trace Or LOG_MODE.Assert)
            Log(ex.Message, MsgBoxStyle.Critical, lmFilter, ex.ToString)
        End Sub

        Public Overridable Sub Log(ByVal ex As MultiLangException, Optional ByVal lmFilter As LOG_MODE = LOG_MODE.Log Or LOG_MODE.Debug Or LOG_MODE.Trace Or LOG_MODE.Assert)
            Log(ex.Message, MsgBoxStyle.Critical, lmFilter, ex.ToString)
        End Sub
    End Class

    ''' <summary>Shows each message in a message box.</summary>
    Public Class MessageLogMan : Inherits LogMan
        Protected bShowDetails As Boolean

        Public Sub New(ByVal showDetails As Boolean)
            bShowDetails = showDetails
        End Sub

        Public Overrides Sub Log(ByVal message As String, ByVal style As MsgBoxStyle, ByVal lmFilter As LOG_MODE, ByVal details As String)
            If bShowDetails AndAlso details <> "" Then message &= vbCrLf & vbCrLf & details
            MsgBox(message, style, strApp)
        End Sub
    End Class

    ''' <summary>Keeps the messages in memory; critical ones are also shown when bCriticalMessageBox is set.</summary>
    Public Class MemoryLogMan : Inherits LogMan
        Public bCriticalMessageBox As Boolean
        Public ReadOnly Messages As New List(Of String)

        Public Overrides Sub Log(ByVal message As String, ByVal style As MsgBoxStyle, ByVal lmFilter As LOG_MODE, ByVal details As String)
            Messages.Add(message)
            If bCriticalMessageBox AndAlso (style And MsgBoxStyle.Critical) = MsgBoxStyle.Critical Then MsgBox(message, style, strApp)
        End Sub
    End Class

    ''' <summary>Discards every message.</summary>
    Public Class EmptyLogMan : Inherits LogMan
        Public Sub New(ByVal b As Boolean)
        End Sub

        Public Overrides Sub Log(ByVal message As String, ByVal style As MsgBoxStyle, ByVal lmFilter As LOG_MODE, ByVal details As String)
        End Sub
    End Class

    Public Class LogBase
        Public Shared lm As LogMan = New MessageLogMan(True)

        Public Shared Sub Log(ByVal ex As Exception)
            lm.Log(ex)
        End Sub
    End Class

    Public Class SharedLogBase : Inherits LogBase
    End Class

    ''' <summary>A log file.</summary>
    Public MustInherit Class xLog
        Implements IDisposable

        Protected writer As StreamWriter

        Protected Sub New(ByVal path As String)
            writer = New StreamWriter(path, False)
            writer.AutoFlush = True
        End Sub

        Public MustOverride Sub Log(ByVal text As String)
        Public MustOverride Sub Log(ByVal text1 As String, ByVal text2 As String, ByVal highlight As Boolean)
        Public MustOverride Sub RowSeparator()

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            writer.Close()
        End Sub
    End Class

    Public Class TXTLog : Inherits xLog
        Public Sub New(ByVal path As String)
            MyBase.New(path)
        End Sub

        Public Overrides Sub Log(ByVal text As String)
            writer.WriteLine(text)
        End Sub

        Public Overrides Sub Log(ByVal text1 As String, ByVal text2 As String, ByVal highlight As Boolean)
            writer.WriteLine(If(highlight, "! ", "") & text1 & vbTab & text2)
        End Sub

        Public Overrides Sub RowSeparator()
            writer.WriteLine(New String("-"c, 40))
        End Sub
    End Class

    ''' <summary>An HTML page titled by the header, one table row per entry.</summary>
    Public Class HTMLLogger : Inherits xLog
        Public Sub New(ByVal path As String, ByVal header As String)
            MyBase.New(path)
            Dim h As String = Web.HttpUtility.HtmlEncode(header)
            writer.WriteLine("<html><head><title>" & h & "</title></head><body><h1>" & h & "</h1><table>")
        End Sub

        Public Overrides Sub Log(ByVal text As String)
            writer.WriteLine("<tr><td colspan=""2"">" & Web.HttpUtility.HtmlEncode(text) & "</td></tr>")
        End Sub

        Public Overrides Sub Log(ByVal text1 As String, ByVal text2 As String, ByVal highlight As Boolean)
            writer.WriteLine(If(highlight, "<tr class=""highlight"">", "<tr>") & "<td>" & Web.HttpUtility.HtmlEncode(text1) & "</td><td>" & Web.HttpUtility.HtmlEncode(text2) & "</td></tr>")
        End Sub

        Public Overrides Sub RowSeparator()
            writer.WriteLine("<tr><td colspan=""2""><hr/></td></tr>")
        End Sub

        Public Overrides Sub Dispose()
            writer.WriteLine("</table></body></html>")
            MyBase.Dispose()
        End Sub
    End Class
#End Region

#Region "Core, settings"
    Public Class Core
        Public Const DocAll As Integer = &HFFFF

        ''' <summary>Another instance of this application runs: a lock file named by the product name holds
        ''' the process ID of the instance that took it.</summary>
        Public Shared Function IsAppRunning() As Boolean
            Dim lockPath As String = FileServer.BuildPath(FileServer.GetTempDirectory, Application.ProductName & ".lock")
            Dim myId As Integer = Process.GetCurrentProcess.Id
            If File.Exists(lockPath) Then
                Dim other As Integer
                If Integer.TryParse(File.ReadAllText(lockPath).Trim, other) AndAlso other <> myId Then
                    Try
                        If Not Process.GetProcessById(other).HasExited Then Return True
                    Catch ex As ArgumentException
                    End Try
                End If
            End If
            File.WriteAllText(lockPath, CStr(myId))
            Return False
        End Function

        ''' <summary>Windows API stand-in: the handle of an open form of this process with that caption.</summary>
        Public Shared Function FindWindow(ByVal caption As String) As IntPtr
            ' Unlike the Win32 FindWindow, which looks through the top-level windows of every
            ' process, this searches only Application.OpenForms, so a window belonging to another
            ' running instance is never found and the result is then IntPtr.Zero.
            For Each f As Form In Application.OpenForms
                If f.Text = caption Then Return f.Handle
            Next
            Return IntPtr.Zero
        End Function

        ''' <summary>Windows API stand-in: delivers nothing.</summary>
        Public Shared Sub SendMessage(ByVal hWnd As IntPtr, ByVal msg As Short, ByVal wParam As Integer, ByVal lParam As Integer, ByVal synchronized As Boolean)
        End Sub

        Public Shared Function IsStdFolder(ByVal path As String) As Boolean
            Return IsInFolder(path, Settings.StandardFolder)
        End Function

        Public Shared Function IsInUtilFolder(ByVal path As String) As Boolean
            Return IsInFolder(path, Settings.UtilFolder)
        End Function

        Public Shared Function IsInSMAPflds(ByVal path As String) As Boolean
            Return IsStdFolder(path) OrElse IsInUtilFolder(path)
        End Function

        Private Shared Function IsInFolder(ByVal path As String, ByVal folder As String) As Boolean
            If String.IsNullOrEmpty(folder) OrElse String.IsNullOrEmpty(path) Then Return False
            Dim f As String = FileServer.GetUNC(folder).TrimEnd(System.IO.Path.DirectorySeparatorChar)
            Dim p As String = FileServer.GetUNC(path)
            Return String.Equals(p, f, StringComparison.OrdinalIgnoreCase) OrElse
                p.StartsWith(f & System.IO.Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    ''' <summary>Machine settings under HKLM\SOFTWARE\RenvoLia.NET\SMAP.</summary>
    Public Class RegServer
        Public Const MachineKey As String = "SOFTWARE\RenvoLia.NET\SMAP"

        Public Shared Function GetMachineTopSetting(ByVal name As String, ByVal defaultValue As String) As String
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(MachineKey)
                If key Is Nothing Then Return defaultValue
                Dim v As Object = key.GetValue(name)
                If v Is Nothing Then Return defaultValue
                Return CStr(v)
            End Using
        End Function

        Public Shared Sub SaveMachineSetting(ByVal section As String, ByVal key As String, ByVal value As String)
            Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(MachineKey & "\" & section)
                k.SetValue(key, value)
            End Using
        End Sub

        Public Shared ReadOnly Property UseSMAP As Boolean
            Get
                Return String.Equals(GetMachineTopSetting("UseSMAP6", "False"), "True", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property
    End Class

    ''' <summary>SMAP settings, read from SMAP.ini (lines Key=Value) in the SMAP folder.</summary>
    Public Class Settings
        Public Enum LOAD_SETTINGS_RESULT
            NoError
            ERRORS
        End Enum

        Public Enum eTargetPlatform
            FILESYSTEM
            TEAMCENTER
            PLM
        End Enum

        Public Shared Property StandardFolder As String = ""
        Public Shared Property UtilFolder As String = ""
        Public Shared Property DBServer As String = ""
        Public Shared Property DBName As String = ""
        Public Shared Property TargetPlatform As eTargetPlatform
        Public Shared Property AddToolString As String = ""
        Public Shared Property UseSMAP6InSE As Boolean
        Public Shared Property HideAdminToolsInSTART As Boolean

        Public Shared Function LoadSettings(ByVal lic As Licensing.LicenseClient, ByVal bSilent As Boolean, ByVal product As Licensing.LIC_PRODUCTS) As LOAD_SETTINGS_RESULT
            Dim ini As String = FileServer.BuildPath(lic.SMAPFolder, "SMAP.ini")
            If lic.SMAPFolder = "" OrElse Not File.Exists(ini) Then Return LOAD_SETTINGS_RESULT.ERRORS
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines(ini)
                Dim i As Integer = line.IndexOf("="c)
                If i > 0 Then values(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim
            Next
            Dim v As String = Nothing
            StandardFolder = If(values.TryGetValue("StandardFolder", v), v, "")
            UtilFolder = If(values.TryGetValue("UtilFolder", v), v, "")
            DBServer = If(values.TryGetValue("DBServer", v), v, "")
            DBName = If(values.TryGetValue("DBName", v), v, "")
            AddToolString = If(values.TryGetValue("AddTool", v), v, "")
            TargetPlatform = If(values.TryGetValue("TargetPlatform", v), CType([Enum].Parse(GetType(eTargetPlatform), v, True), eTargetPlatform), eTargetPlatform.FILESYSTEM)
            UseSMAP6InSE = values.TryGetValue("UseSMAP6InSE", v) AndAlso CBool(v)
            HideAdminToolsInSTART = values.TryGetValue("HideAdminToolsInSTART", v) AndAlso CBool(v)
            Return LOAD_SETTINGS_RESULT.NoError
        End Function
    End Class
#End Region

#Region "Files"
    ''' <summary>File work on the local file system. The code's backslashes become the platform separator.</summary>
    Public Class FileServer
        Public Enum FILE_ATTRIBUTE
            Normal = FileAttributes.Normal
            [ReadOnly] = FileAttributes.ReadOnly
            Hidden = FileAttributes.Hidden
            Archive = FileAttributes.Archive
        End Enum

        ''' <summary>A read-only stream on a file.</summary>
        Public Class ReadFileStream : Inherits FileStream
            Public Sub New(ByVal path As String, ByVal mode As FileMode)
                MyBase.New(BuildPath(path, ""), mode, FileAccess.Read, FileShare.Read)
            End Sub
        End Class

        Public Shared mfm As ManagedFileMan

        Private Shared Function Local(ByVal path As String) As String
            Return path.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        End Function

        Public Shared Function BuildPath(ByVal folder As String, ByVal name As String) As String
            If name = "" Then Return Local(folder)
            Return System.IO.Path.Combine(Local(folder), Local(name))
        End Function

        Public Shared Function AddExtension(ByVal name As String, ByVal ext As String) As String
            Return name & "." & ext
        End Function

        Public Shared Function GetExtensionName(ByVal path As String) As String
            Return System.IO.Path.GetExtension(Local(path)).TrimStart("."c)
        End Function

        Public Shared Function GetFileName(ByVal path As String) As String
            Return System.IO.Path.GetFileName(Local(path))
        End Function

        Public Shared Function GetFileNameWithoutExtension(ByVal path As String) As String
            Return System.IO.Path.GetFileNameWithoutExtension(Local(path))
        End Function

        Public Shared Function GetParentFolderName(ByVal path As String) As String
            Return System.IO.Path.GetDirectoryName(Local(path).TrimEnd(System.IO.Path.DirectorySeparatorChar))
        End Function

        Public Shared Function GetTempDirectory() As String
            Return System.IO.Path.GetTempPath
        End Function

        Public Shared Function GetFiles(ByVal folder As String, ByVal pattern As String, ByVal recursive As Boolean) As String()
            Return Directory.GetFiles(Local(folder), pattern, If(recursive, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
        End Function

        Public Shared Function FileExists(ByVal path As String) As Boolean
            Return Not String.IsNullOrEmpty(path) AndAlso File.Exists(Local(path))
        End Function

        Public Shared Sub Copy(ByVal source As String, ByVal destination As String, ByVal overwrite As Boolean)
            File.Copy(Local(source), Local(destination), overwrite)
        End Sub

        ''' <summary>A missing file is no error; force clears a read-only attribute first.</summary>
        Public Shared Sub DeleteFile(ByVal path As String, ByVal force As Boolean)
            If Not File.Exists(Local(path)) Then Exit Sub
            If force Then File.SetAttributes(Local(path), FileAttributes.Normal)
            File.Delete(Local(path))
        End Sub

        ''' <summary>Reads at most maxChars characters of a text file.</summary>
        Public Shared Function ReadFromTextFile(ByVal path As String, ByVal maxChars As Integer) As String
            Dim text As String = File.ReadAllText(Local(path))
            Return If(text.Length > maxChars, text.Substring(0, maxChars), text)
        End Function

        ''' <summary>Writes at most maxChars characters of text.</summary>
        Public Shared Sub WriteToTextFile(ByVal path As String, ByVal text As String, ByVal append As Boolean, ByVal maxChars As Integer)
            If text.Length > maxChars Then text = text.Substring(0, maxChars)
            If append Then File.AppendAllText(Local(path), text) Else File.WriteAllText(Local(path), text)
        End Sub

        ''' <summary>Collects the files of a folder (and its subfolders), each path as key and value; filter
        ''' is a Collection of extensions, or Nothing for every file.</summary>
        Public Shared Sub RecurseTree(ByVal path As String, ByVal bWithFullPath As Boolean, ByVal bIncludeSubdir As Boolean, ByRef result As Dictionary(Of String, String), ByVal filter As Collection)
            For Each f As String In TreeFiles(path, bWithFullPath, bIncludeSubdir, filter)
                result(f) = f
            Next
        End Sub

        Public Shared Sub RecurseTree(ByVal path As String, ByVal bWithFullPath As Boolean, ByVal bIncludeSubdir As Boolean, ByRef result As Collection, ByVal filter As Collection)
            For Each f As String In TreeFiles(path, bWithFullPath, bIncludeSubdir, filter)
                result.Add(f)
            Next
        End Sub

        Private Shared Function TreeFiles(ByVal path As String, ByVal bWithFullPath As Boolean, ByVal bIncludeSubdir As Boolean, ByVal filter As Collection) As List(Of String)
            Dim res As New List(Of String)
            For Each f As String In Directory.GetFiles(Local(path), "*", If(bIncludeSubdir, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
                Dim ok As Boolean = filter Is Nothing
                If Not ok Then
                    For Each ext As String In filter
                        If String.Equals(GetExtensionName(f), ext.TrimStart("*"c, "."c), StringComparison.OrdinalIgnoreCase) Then ok = True
                    Next
                End If
                If ok Then res.Add(If(bWithFullPath, f, System.IO.Path.GetFileName(f)))
            Next
            Return res
        End Function

        Public Shared Function GetUNC(ByVal path As String) As String
            Return System.IO.Path.GetFullPath(Local(path))
        End Function

        ''' <summary>For a DAT_ file: its data file exists; True for any other file.</summary>
        Public Shared Function DAT_fileExists(ByVal path As String) As Boolean
            If Not GetFileNameWithoutExtension(path).StartsWith("DAT_") Then Return True
            Return FileExists(GetDataPath(path))
        End Function

        ''' <summary>The .smp data file beside a file.</summary>
        Public Shared Function GetDataPath(ByVal path As String) As String
            Return System.IO.Path.ChangeExtension(Local(path), "smp")
        End Function

        Public Shared Function CompareFileNames(ByVal path1 As String, ByVal path2 As String) As Boolean
            If String.IsNullOrEmpty(path1) OrElse String.IsNullOrEmpty(path2) Then Return String.IsNullOrEmpty(path1) AndAlso String.IsNullOrEmpty(path2)
            Return String.Equals(GetUNC(path1), GetUNC(path2), StringComparison.OrdinalIgnoreCase)
        End Function

        Public Shared Function DownloadForRead(ByVal path As String) As String
            Return Local(path)
        End Function

        Public Shared Function GetFileAttribute(ByVal path As String) As FILE_ATTRIBUTE
            Return CType(File.GetAttributes(Local(path)), FILE_ATTRIBUTE)
        End Function

        Public Shared Sub SetFileAttribute(ByVal path As String, ByVal attrib As FILE_ATTRIBUTE)
            File.SetAttributes(Local(path), CType(attrib, FileAttributes))
        End Sub

        ''' <summary>The managed (PLM) platforms get a managed file manager.</summary>
        Public Shared Sub InitPlatform(ByVal platform As Settings.eTargetPlatform)
            mfm = If(platform = Settings.eTargetPlatform.FILESYSTEM, Nothing, New ManagedFileMan)
        End Sub

        ''' <summary>PLM-vault stand-in: the vault path is the local path.</summary>
        Public Shared Function GetManagedPath(ByVal path As String, ByVal bCheckOut As Boolean) As String
            Return Local(path)
        End Function

        ''' <summary>PLM-vault stand-in: nothing to check.</summary>
        Public Shared Sub CheckExistingManaged(ByVal path As String)
        End Sub
    End Class

    ''' <summary>PLM-vault stand-in.</summary>
    Public Class ManagedFileMan
        Public Shared MultiGenMode As Boolean

        Public Sub Init()
            MultiGenMode = False
        End Sub
    End Class
#End Region

#Region "Collections"
    Public Interface ICountable
        Inherits IEnumerable(Of String)
        ReadOnly Property Count As Integer
    End Interface

    ''' <summary>The keys of a dictionary.</summary>
    Public Class CountableWrapStringDict
        Implements ICountable

        Public ReadOnly Property Dictionary As Dictionary(Of String, String)

        Public Sub New(ByVal dict As Dictionary(Of String, String))
            Dictionary = dict
        End Sub

        Public Sub New(ByVal items() As String)
            Dictionary = New Dictionary(Of String, String)
            For Each s As String In items
                Dictionary(s) = s
            Next
        End Sub

        Public ReadOnly Property Count As Integer Implements ICountable.Count
            Get
                Return Dictionary.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of String) Implements IEnumerable(Of String).GetEnumerator
            Return Dictionary.Keys.GetEnumerator
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class CountableStringCollection
        Inherits List(Of String)
        Implements ICountable

        Public Shadows ReadOnly Property Count As Integer Implements ICountable.Count
            Get
                Return MyBase.Count
            End Get
        End Property
    End Class

    ''' <summary>Category IDs.</summary>
    Public Class CatListID
        Inherits List(Of Integer)
    End Class
#End Region

#Region "Filter model"
    Public Enum Comparation
        Equal
        NotEqual
        Less
        LessOrEqual
        Greater
        GreaterOrEqual
    End Enum

    Public Structure CatVersion
        Private ReadOnly m_value As Integer
        Public Sub New(ByVal value As Integer)
            m_value = value
        End Sub
        Public Function ToInteger() As Integer
            Return m_value
        End Function
    End Structure

    Public Class GUIDVer
        Public ReadOnly GUID As String
        Public ReadOnly Version As CatVersion
        Public Sub New(ByVal guid As String, ByVal version As Integer)
            Me.GUID = guid
            Me.Version = New CatVersion(version)
        End Sub
    End Class

    Public MustInherit Class CatList
    End Class

    Public Class CatListGUID : Inherits CatList
        Public ReadOnly Items As New List(Of String)
        Public Sub Add(ByVal guid As String)
            Items.Add(guid)
        End Sub
    End Class

    Public Class CatListGUIDVer : Inherits CatList
        Public ReadOnly Items As New List(Of GUIDVer)
        Public Sub Add(ByVal gv As GUIDVer)
            Items.Add(gv)
        End Sub
    End Class

    Public MustInherit Class FilterClause
    End Class

    Public Class FilterClauseGUID : Inherits FilterClause
        Public ReadOnly GUID As String
        Public Comparator As Comparation
        Public Value As Object
        Public Sub New(ByVal guid As String)
            Me.GUID = guid
        End Sub
    End Class

    ''' <summary>One conjunction: the categories it applies to and its clauses.</summary>
    Public Class DNFFilterTerm
        Public ReadOnly Categories As CatList
        Public ReadOnly Clauses As New List(Of FilterClause)
        Public Sub New(ByVal cats As CatList)
            Categories = cats
        End Sub
        Public Sub Add(ByVal clause As FilterClause)
            Clauses.Add(clause)
        End Sub
    End Class

    ''' <summary>A disjunction of terms.</summary>
    Public Class DNFFilter
        Public ReadOnly Terms As New List(Of DNFFilterTerm)
        Public Sub Add(ByVal term As DNFFilterTerm)
            Terms.Add(term)
        End Sub
    End Class

    Public Class CharValue
        Public ReadOnly GUID As String
        Public Value As Object
        Public Sub New(ByVal guid As String)
            Me.GUID = guid
        End Sub
    End Class

    ''' <summary>The characteristic values of a document of a category.</summary>
    Public Class CatValues
        Private ReadOnly m_values As New Dictionary(Of String, CharValue)(StringComparer.OrdinalIgnoreCase)
        Public ReadOnly CategoryGUIDVer As GUIDVer

        Public Sub New(ByVal gv As GUIDVer)
            CategoryGUIDVer = gv
        End Sub

        Public Sub Add(ByVal cv As CharValue)
            m_values(cv.GUID) = cv
        End Sub

        Default Public ReadOnly Property Item(ByVal guid As String) As CharValue
            Get
                Dim cv As CharValue = Nothing
                m_values.TryGetValue(guid, cv)
                Return cv
            End Get
        End Property
    End Class

    Public Class PropValTwin
        Public SmapTyp As CADTeam.Common.Streams.PROP_CLASS
        Public Id_prop As Integer
        Public numVal() As Double = {}
        Public strVal As String = ""
    End Class

    Public Interface I_Category
        ReadOnly Property GUIDVer As GUIDVer
    End Interface

    Public Interface I_SMAPProperty
        ReadOnly Property GUIDProp As String
        ReadOnly Property UnitClass As Integer
    End Interface
#End Region

    Public Enum STATUS
        Normal
        SYNCHRONIZED
        REPLACE_DOC
    End Enum

    Public Enum LinkType
        mainlink
        interpartlink
    End Enum

    Public Interface I_Document
    End Interface

    Public Interface I_SMAPDocument
    End Interface

    Public Interface I_DocArray
    End Interface

    Public Class WebUploadException : Inherits Exception
        Public ReadOnly abort As Boolean
        Public Sub New(ByVal message As String, ByVal abort As Boolean)
            MyBase.New(message)
            Me.abort = abort
        End Sub
    End Class

    Public Class FilenameExistsInDB : Inherits Exception
    End Class

End Namespace
