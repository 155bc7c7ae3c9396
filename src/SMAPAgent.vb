' Applies licence-dependent visibility to Start-menu shortcuts and writes add-tool settings into
' the machine registry. RunSMAPAgent first checks for write access to HKLM\SOFTWARE, then loads
' settings when none were supplied, adjusts shortcuts through ChangeLNK, and, only if add-tool
' settings exist, registers the AddTool6 COM component and writes the name/value pairs, refresh
' GUIDs, SmartWork registration and the UseSMAP6 flag. ReadAddtoolSets fills the shared state
' (AddToolSettings, UseSmap, HideAdminToolsInSTART) that the later steps read. LicClient is
' created on first use by whichever method needs it first.
Imports AlleVia.Common
Imports SMAP6.Base

Public Class SMAPAgent
    Public Property AddToolSettings As Collection
    Public Property UseSmap As Boolean
    ''' <summary>
    ''' Opening HKLM\SOFTWARE for writing serves only as an access check, and the key is closed
    ''' straight away. In silent mode a failure ends the run without a message; otherwise the user
    ''' must confirm first and gets an admin-only message if the open throws.
    ''' </summary>
    Public Sub RunSMAPAgent(Silent As Boolean)
        Dim reg As Microsoft.Win32.RegistryKey
        If Silent Then
            Try
                reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            Catch ex As Exception
                Exit Sub
            End Try
        Else
            If MsgBox(Singleton(Of LRS).Instance("strWantAddTool", "#<strWantAddTool>"), MsgBoxStyle.YesNo, "SMAPAgent") = MsgBoxResult.No Then Exit Sub
            Try
                reg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            Catch ex As Exception
                MsgBox(Singleton(Of LRS).Instance("strAdminOnly", "#<strAdminOnly>"), MsgBoxStyle.Exclamation, "SMAPAgent")
                Exit Sub
            End Try
        End If
        If Not reg Is Nothing Then reg.Close()
        ' Settings are loaded only when the collection is missing or empty. A collection preset by
        ' the caller is used as is, and UseSmap and HideAdminToolsInSTART then keep whatever
        ' values they already had.
        If AddToolSettings Is Nothing Then ReadAddtoolSets() Else If AddToolSettings.Count = 0 Then ReadAddtoolSets()
        ' After the settings, so that HideAdminToolsInSTART has been read.
        ChangeLNK()
        ' ReadAddtoolSets leaves the collection unset when loading reports errors or the add-tool
        ' string is empty; in that case only the shortcuts are adjusted.
        If AddToolSettings Is Nothing Then Exit Sub
        If AddToolSettings.Count = 0 Then Exit Sub
        AdtoolInireg()
        WriteAddtool()
    End Sub
    ''' <summary>
    ''' Shared by ChangeLNK and ReadAddtoolSets so both use one client; whichever runs first creates
    ''' it if nothing was assigned.
    ''' </summary>
    Friend LicClient As Licensing.LicenseClient
    ''' <summary>
    ''' Does nothing when the MenuPath machine setting is empty. The AdminTools folder's visibility
    ''' follows HideAdminToolsInSTART whatever the licence says. When the licence lists no products,
    ''' the individual shortcuts keep their current attributes.
    ''' </summary>
    Public Sub ChangeLNK()
        If LicClient Is Nothing Then LicClient = New Licensing.LicenseClient

        Dim pName As String
        Dim i As Integer
        Dim full_path As String = RegServer.GetMachineTopSetting("MenuPath", "")
        Dim prods() As Licensing.LIC_PRODUCTS

        'wenn Verknüpfungen woanders liegen
        If full_path = "" Then Exit Sub

        'Admin-Tools
        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools", Not HideAdminToolsInSTART)

        pName = LicClient.SMAPFolder

        prods = LicClient.GetAllAvailableProducts(True)
        If prods.Length > 0 Then
            ' Everything is hidden first, so a shortcut ends up visible only if some listed
            ' product unhides it. For example, a licence with just PIPING leaves Piping.lnk as the
            ' only visible shortcut among those hideAll covers.
            hideAll(full_path)

            For i = 0 To prods.Length - 1
                ' Several products unhide the same Administrator.lnk and PartFinder.lnk, and
                ' repeating that is harmless. MAFACTORY shows ASMFactory.lnk while
                ' MECHANICALDESIGN shows MAFactory.lnk. ALL unhides seven shortcuts, none of them
                ' in Layout Planning. Products with no Case here unhide nothing.
                Select Case prods(i)
                    Case Licensing.LIC_PRODUCTS.MAFACTORY
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\ASMFactory.lnk", True)
                    Case Licensing.LIC_PRODUCTS.MODULEDESIGNER
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.MODULEDESIGNERSTRATEGY
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.CUSTOMEDGEBAR
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\Organizer.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Organizer Administrator.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTFACTORY
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFactory.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTFINDER
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTKEEPER
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartKeeper.lnk", True)
                    Case Licensing.LIC_PRODUCTS.ALL
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\Organizer.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Organizer Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\CustomEdgeBar Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\CustomEdgeBar.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PFAdvanced.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTFINDERCLASSIC
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PIPING
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\Piping.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTFAVORITES
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PLOTTING
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Plotting Administrator.lnk", True)
                    Case Licensing.LIC_PRODUCTS.PARTFINDERADV
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.BASICS
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\SMAP 3D\PartFinder.lnk", True)
                    Case Licensing.LIC_PRODUCTS.VIEWUPDATER
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\ViewUpdater Administrator.lnk", True)
                    Case Licensing.LIC_PRODUCTS.ARTICLENUMBERS
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\QS Administrator.lnk", True)
                        ChangeLNKVisibility(full_path, "RenvoLia\AdminTools\QP Administrator.lnk", True)
                    Case Licensing.LIC_PRODUCTS.SMARTWORK
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\SmartWork.lnk", True)
                    Case Licensing.LIC_PRODUCTS.SUPERVISOR
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\Supervisor.lnk", True)
                    Case Licensing.LIC_PRODUCTS.SMARTMODULEPLANNING
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\ModuleDesigner.lnk", True)
                    Case Licensing.LIC_PRODUCTS.LAYOUTPLANNING
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\LayoutEditor.lnk", True)
                    Case Licensing.LIC_PRODUCTS.MECHANICALDESIGN
                        ChangeLNKVisibility(full_path, "RenvoLia\Layout Planning\MAFactory.lnk", True)
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Covers 20 shortcuts in three folders, including every one that ChangeLNK can unhide. Any
    ''' shortcut added to ChangeLNK must also be added here, or it stays visible after its licence
    ''' is gone.
    ''' </summary>
    Private Sub hideAll(MenuPath As String)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\CustomEdgeBar Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\Organizer Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\Plotting Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\ViewUpdater Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\QS Administrator.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\AdminTools\QP Administrator.lnk", False)

        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\ASMFactory.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\Piping.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\Supervisor.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\ModuleDesigner.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\LayoutEditor.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\MAFactory.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\Layout Planning\SmartWork.lnk", False)

        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\CustomEdgeBar.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\Organizer.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\PartFactory.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\PartFinder.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\PartKeeper.lnk", False)
        ChangeLNKVisibility(MenuPath, "RenvoLia\SMAP 3D\PFAdvanced.lnk", False)
    End Sub

    ''' <summary>
    ''' Visibility is expressed only through file attributes. Normal replaces every attribute, and
    ''' Hidden replaces them all with just Hidden. Errors such as a missing shortcut are swallowed,
    ''' so absent files are skipped silently.
    ''' </summary>
    Private Sub ChangeLNKVisibility(MenuPath As String, ParsePath As String, Visible As Boolean)
        Try
            If Visible Then
                System.IO.File.SetAttributes(FileServer.BuildPath(MenuPath, ParsePath), IO.FileAttributes.Normal)
            Else
                System.IO.File.SetAttributes(FileServer.BuildPath(MenuPath, ParsePath), IO.FileAttributes.Hidden)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WriteAddtool()
        Dim i As Integer
        Dim bSmartWork As Boolean
        ' The collection is 1-based and holds name/value pairs: odd index is the name, the next
        ' index is the value. For example ("ToolA", "3;9") writes ToolA=3;9. A last name without a
        ' value is skipped.
        For i = 1 To AddToolSettings.Count - 1 Step 2
            RegServer.SaveMachineSetting("AddTool", AddToolSettings(i), AddToolSettings(i + 1))
            If (InStr(AddToolSettings(i + 1), "8") > 0) Or (InStr(AddToolSettings(i + 1), "9") > 0) Or (InStr(AddToolSettings(i + 1), "10") > 0) Then
                bSmartWork = True
            End If
        Next i
        ' Fresh GUIDs are written on every run, so these two values differ after each call.
        RegServer.SaveMachineSetting("AddTool", "refresh", System.Guid.NewGuid().ToString)
        RegServer.SaveMachineSetting("AddTool", "RefreshSM", System.Guid.NewGuid().ToString)

        RegisterSmartWork(bSmartWork)

        ChangePFSubstituteInRegistry()
    End Sub

    ''' <summary>
    ''' Creates the COM object late-bound by ProgID and calls IniReg or DeleteReg depending on the
    ''' flag. Any failure, including an unregistered ProgID, is swallowed.
    ''' </summary>
    Private Sub RegisterSmartWork(bSmartWork As Boolean)
        Try
            Dim oAdd As Object
            oAdd = CreateObject("LPAddTool6.AddTool")
            If bSmartWork Then
                oAdd.IniReg()
            Else
                oAdd.DeleteReg()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' When UseSmap is set, the UseSMAP6 value is written under the SMAP key, and the key is
    ''' created first if it is missing. Otherwise the value is deleted, and a missing value or key
    ''' is ignored. SetValue stores the Boolean as the string "True". On the UseSmap branch nothing
    ''' is caught, so an open or create failure propagates out through WriteAddtool and
    ''' RunSMAPAgent.
    ''' </summary>
    Private Sub ChangePFSubstituteInRegistry()
        Dim keyRoot As Microsoft.Win32.RegistryKey
        If UseSmap Then
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RenvoLia.NET\SMAP", True)
            If keyRoot Is Nothing Then
                Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\RenvoLia.NET\SMAP").Close()
                keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RenvoLia.NET\SMAP", True)
            End If
            keyRoot.SetValue("UseSMAP6", True)
            keyRoot.Close()
        Else
            keyRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\RenvoLia.NET\SMAP", True)
            If Not keyRoot Is Nothing Then
                Try
                    keyRoot.DeleteValue("UseSMAP6")
                Catch ex As Exception

                End Try
                keyRoot.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs before WriteAddtool writes the settings; a failure to create or call the COM object is
    ''' swallowed.
    ''' </summary>
    Private Sub AdtoolInireg()
        Try
            Dim oAdd As Object
            oAdd = CreateObject("AddTool6.Tool")
            oAdd.IniReg()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unless loading reports errors, splits AddToolString on "#T#" into the collection in order,
    ''' so names and values alternate as WriteAddtool expects. For example, "ToolA#T#3;9" becomes
    ''' ("ToolA", "3;9"). This writes the property's backing field directly.
    ''' </summary>
    Private Sub ReadAddtoolSets()
        If LicClient Is Nothing Then LicClient = New Licensing.LicenseClient

        If Settings.LoadSettings(LicClient, False, Nothing) <> Settings.LOAD_SETTINGS_RESULT.ERRORS Then
            Dim s() As String
            Dim i As Integer

            s = Split(Settings.AddToolString, "#T#")
            ' With an empty add-tool string, the collection is left as it was rather than filled.
            If Settings.AddToolString <> "" Then
                _AddToolSettings = New Collection()
                For i = 0 To s.Length - 1
                    _AddToolSettings.Add(s(i))
                Next
            End If
        End If

        ' These two flags are copied even when loading reported errors.
        UseSmap = Settings.UseSMAP6InSE
        HideAdminToolsInSTART = Settings.HideAdminToolsInSTART
    End Sub

    ''' <summary>
    ''' Set by ReadAddtoolSets and read by ChangeLNK for the AdminTools folder.
    ''' </summary>
    Public Property HideAdminToolsInSTART As Boolean
End Class
