Imports System.IO
Imports AlleVia.Common
Imports SMAP6.Base
Imports SMAP6.Base.Licensing
Imports SMAP6.Example

Public Class StartTests
    ''' <summary>
    ''' Overrides ReleaseLicense without calling the base, so a release only raises the count.
    ''' </summary>
    Private Class SpyLicense : Inherits LicenseClient
        Public Released As Integer
        Public Overrides Sub ReleaseLicense()
            Released += 1
        End Sub
    End Class

    ''' <summary>The example's starter with a licence client that counts its releases.</summary>
    Private Class SpyStarter : Inherits ExampleStarter
        Public ReadOnly Spy As New SpyLicense
        Public Sub New()
            ' Replaces the starter's licence client with the spy before Start runs.
            m_lic = Spy
        End Sub
    End Class

    ''' <summary>
    ''' The licence is refused in this environment, and Start returns False. The app must be
    ''' disposed, the licence released at least once and no database file written. Dispose then
    ''' clears the shared AppStarter.lic.
    ''' </summary>
    <Fact>
    Public Sub StartEndsAtTheLicenceRefusal()
        Dim env As New SmapEnv
        Dim starter As New SpyStarter
        Assert.IsType(Of SMAP6.Utilities.BugLogMan)(LogBase.lm)
        Assert.False(starter.Start())
        Assert.True(DirectCast(starter.app, ExampleApp).IsDisposed)
        Assert.True(starter.Spy.Released > 0)
        Assert.False(File.Exists(Path.Combine(env.DbFolder, "smapdb.xml")))
        starter.Dispose()
        Assert.Null(AppStarter.lic)
    End Sub

    <Fact>
    Public Sub StartStopsBeforeTheLicenceWhenAnotherInstanceRuns()
        Dim env As New SmapEnv
        ' Any live process whose ID is in the temp lock file counts as a running instance. Start
        ' should then return False before touching the licence: the app is not disposed and
        ' nothing is released.
        Dim other As Process = Process.Start("sleep", "20")
        Dim lockPath As String = Path.Combine(Path.GetTempPath, Application.ProductName & ".lock")
        Try
            File.WriteAllText(lockPath, CStr(other.Id))
            Dim starter As New SpyStarter
            Assert.False(starter.Start())
            Assert.False(DirectCast(starter.app, ExampleApp).IsDisposed)
            Assert.Equal(0, starter.Spy.Released)
        Finally
            other.Kill()
            File.Delete(lockPath)
        End Try
    End Sub

    <Fact>
    Public Sub StartCheckPassesWithLoadedSettings()
        Dim env As New SmapEnv
        ' With settings already loaded, StartCheck passes, turns on the database cache, and the
        ' CAD version check passes too.
        Assert.True(AppStarter.StartCheck(New LicenseClient, True, True))
        Assert.True(SMAP6.Document.DBCache.UseDB)
        Assert.True(AppStarter.CheckCADVersion())
    End Sub

    ''' <summary>
    ''' Each case breaks one precondition. StartCheck must show exactly that one message and release
    ''' the licence exactly once.
    ''' </summary>
    <Theory>
    <InlineData("noFolder", "#<strErrorNoServerSelected>")>
    <InlineData("noIni", "#<strErrorLoadINI> [ERRORS]")>
    <InlineData("useSmap", "#<strSMAPWarning>")>
    Public Sub StartCheckShowsWhyItFails(ByVal setup As String, ByVal message As String)
        Dim env As New SmapEnv
        Select Case setup
            ' An empty SMAPFolder machine value means no server is selected.
            Case "noFolder" : SmapEnv.SetMachineValue("SMAPFolder", "")
            Case "noIni" : File.Delete(Path.Combine(env.SmapFolder, "SMAP.ini"))
            Case "useSmap" : SmapEnv.SetMachineValue("UseSMAP6", True)
        End Select
        Dim lic As New SpyLicense
        ' Closes each message box so StartCheck does not block on a modal dialog.
        Using ans As New DialogAnswerer
            Assert.False(AppStarter.StartCheck(lic, True, True))
            Assert.Equal({message}, ans.Texts.ToArray)
        End Using
        Assert.Equal(1, lic.Released)
    End Sub

    <Fact>
    Public Sub BugLogManShowsEachExceptionInTheBugReport()
        ' Constructing the starter installs the log manager used below, and Dispose at the end
        ' tears it down.
        Dim starter As New ExampleStarter
        Using ans As New DialogAnswerer
            LogBase.lm.Log(New InvalidOperationException("plain failure"))
            ' Each Log call opens one bug report. The two typed exceptions show their type name
            ' before the message.
            LogBase.lm.Log(New MultiLangException("language failure"))
            LogBase.lm.Log(New Streams.FilterLangException("filter failure"))
            Assert.Equal(3, ans.Texts.Count)
            Assert.Contains("plain failure", ans.Texts(0))
            Assert.Contains("MultiLangException: language failure", ans.Texts(1))
            Assert.Contains("FilterLangException: filter failure", ans.Texts(2))
        End Using
        starter.Dispose()
    End Sub
End Class

Public Class SplashTests
    ''' <summary>
    ''' The first open splash form, or Nothing once it has closed.
    ''' </summary>
    Private Shared Function Splash() As FrmSplash
        Return Application.OpenForms.OfType(Of FrmSplash).FirstOrDefault
    End Function

    ''' <summary>Pumps this thread's messages until the condition holds, at most ten seconds.</summary>
    Private Shared Function PumpUntil(ByVal condition As Func(Of Boolean)) As Boolean
        ' DoEvents lets timers and closing forms run on this thread. The last check returns the
        ' outcome, so a timeout gives False.
        Dim sw As Stopwatch = Stopwatch.StartNew
        While Not condition() AndAlso sw.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return condition()
    End Function

    Private Shared Function Pending() As ICollection
        ' Reads the private static fSplash instance, then its procPool collection of waiting
        ' starts.
        Dim f = GetType(FrmSplash).GetField("fSplash", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return DirectCast(GetType(FrmSplash).GetField("procPool", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), ICollection)
    End Function

    <Fact>
    Public Sub SplashShowsUntilTheCaptionsWindowOpens()
        FrmSplash.Start("Part Finder")
        Assert.NotNull(Splash)
        Assert.Equal(New Size(400, 250), Splash.Size)
        ' A second start with the same caption adds no new entry; the pool still holds one.
        FrmSplash.Start("Part Finder")
        Assert.Equal(1, Pending.Count)
        Using target As New Form With {.Text = "Part Finder"}
            ' Showing a window with the awaited caption should close the splash. A later start for
            ' that caption shows none.
            target.Show()
            Assert.True(PumpUntil(Function() Splash() Is Nothing))
            FrmSplash.Start("Part Finder")
            Assert.Null(Splash)
        End Using
    End Sub

    <Fact>
    Public Sub SplashClosesWhenTheStartedProcessExits()
        ' The "true" command exits at once, so the splash closes on the process exit even though
        ' the caption never appears.
        FrmSplash.Start("true", "Never Opened", False)
        Assert.NotNull(Splash)
        Assert.True(PumpUntil(Function() Splash() Is Nothing))
    End Sub

    <Fact>
    Public Sub SplashClosesAtTheTimeout()
        ' The current process never exits while the test runs. Shrinking the private timeOut field
        ' is the only way the splash can close here.
        FrmSplash.Start(Process.GetCurrentProcess, "Never Opened", False)
        GetType(FrmSplash).GetField("timeOut", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Splash, 5)
        Assert.True(PumpUntil(Function() Splash() Is Nothing))
    End Sub
End Class
