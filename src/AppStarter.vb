' Starts an SMAP application in a fixed sequence. A subclass supplies the app object and its own
' GetLicense. Start checks that app exists, that no other instance is running and that the CAD
' version is acceptable, and only then deals with licensing and settings. StartCheck loads
' settings through the license client, configures database use and the file platform, and gathers
' any error texts into one message box, releasing the license whenever it shows one. The license
' client lives in a shared field, so every instance and the shared lic property see the one
' created by the latest constructor, and Dispose clears it for all of them.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports AlleVia.Common
Imports SMAP6.Base
Imports SMAP6.Base.Licensing

''' <summary>
''' Classe base che deve essere usata per far partire una applicazione in ambito SMAP. ESEMPIO:
''' <code>
''' Dim app As New AppStarter
''' app.Start
''' </code>
''' </summary>
Public MustInherit Class AppStarter : Inherits SMAP6.Base.LogBase
    Implements IDisposable


    ''' <summary>
    ''' Shared across all instances: each constructor call replaces it, and Dispose sets it to
    ''' Nothing, after which lic returns Nothing.
    ''' </summary>
    Protected Shared m_lic As LicenseClient
    Public Shared ReadOnly Property lic() As LicenseClient
        Get
            Return m_lic
        End Get
    End Property

    ''' <summary>
    ''' oggetto applicazione {App} che dovrà essere inizializzato e avviato
    ''' </summary>
    Public MustOverride ReadOnly Property app() As I_App


#Region "Functions"
    Public Sub New()
        ' Each construction replaces the client that every instance, and the shared lic property,
        ' refers to.
        m_lic = New LicenseClient
        ' risettaggio del logManager per gestire meglio i messaggi di errore
        lm = New BugLogMan
    End Sub

    ''' <summary>
    ''' Returns True only when app goes through Init and Run without throwing. The three checks
    ''' before the Try return False without disposing app or releasing the license.
    ''' </summary>
    Public Overridable Function Start() As Boolean
        If (app Is Nothing) Then Return False
        If (Core.IsAppRunning()) Then Return False
        If Not CheckCADVersion() Then Return False

        Try
            ' GetLicense runs first, but its result is tested only after StartCheck, so settings
            ' are loaded and any startup error is shown even when no license was obtained.
            Dim bGoOn As Boolean = GetLicense()

            If Not StartCheck(m_lic, app.UseCAD, app.UseDB, app.AppName) Then
                Return False
            End If

            If Not bGoOn Then
                Return False
            End If

            app.Init()
            app.Run()
            Return True
        Catch ex As AlleVia.Common.MultiLangException
            Log(ex)
        Catch ex As Exception
            Log(ex)
        Finally
            ' The Finally block also runs on success, so app is disposed and the license released
            ' once Run returns; exceptions from either cleanup step are ignored.
            Try
                app.Dispose()
            Catch ex As Exception
            End Try
            Try
                lic.ReleaseLicense()
            Catch ex As Exception
            End Try
        End Try

    End Function

    Protected MustOverride Function GetLicense() As Boolean

    ''' <summary>
    ''' Returns True for a supported CAD, or for no CAD when bCheckNoCAD is False. For example,
    ''' NoCAD with the default True shows the no-CAD message and returns False.
    ''' </summary>
    Public Shared Function CheckCADVersion(Optional ByVal bCheckNoCAD As Boolean = True) As Boolean
        Dim b As Boolean = False
        Try
            'Check versione di CAD
            Select Case Base.Cad.CadServer.CADMan.IsCADVersionSupported()
                Case Base.Cad.VersionSupport.NoCAD
                    If bCheckNoCAD Then
                        ShowNoCadMessage()
                    Else
                        b = True
                    End If
                Case Base.Cad.VersionSupport.Unsupported
                    ShowVerCadMessage()
                Case Base.Cad.VersionSupport.Supported
                    b = True
            End Select
        Catch ex As Exception
            ' A failure while querying the CAD version is reported to the user as an unsupported
            ' version.
            ShowVerCadMessage()
        End Try
        ' Any other result leaves b False without a message.
        Return b
    End Function

    Private Shared Sub ShowVerCadMessage()
        MessageBox.Show(Singleton(Of LRS).Instance("strUnsupCADVersion", "#<strUnsupCADVersion>"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Shared Sub ShowNoCadMessage()
        MessageBox.Show(Singleton(Of LRS).Instance("strNoCADVersion", "#<strNoCADVersion>"), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Returns True only when no error text was collected. Any text, including the SMAP warning, is
    ''' shown in a single box and the function returns False.
    ''' </summary>
    Public Shared Function StartCheck(ByVal lic As LicenseClient, ByVal bUseCad As Boolean, ByVal bUseDB As Boolean, Optional ByVal strAppName As String = Nothing) As Boolean
        Dim bError As Boolean = True
        Dim strErrMess As String = ""

        ' With UseSMAP set, the warning text alone decides the outcome: settings are never loaded,
        ' and the function shows the warning and returns False.
        If RegServer.UseSMAP Then
            strErrMess = AlleVia.Common.Singleton(Of AlleVia.Common.LRS).Instance("strSMAPWarning", "#<strSMAPWarning>")
            bError = False
        End If

        If bError Then
            If lic Is Nothing Then
                ' A missing client makes the check fail silently, with no message shown.
                Return False
            End If

            If strAppName Is Nothing Then
                strAppName = Application.ProductName
            End If

            ' On success, the database and platform errors are appended one per line, so both can
            ' appear together. Any other load result replaces the text with a single message
            ' naming that result.
            Dim ret As Settings.LOAD_SETTINGS_RESULT = Base.Settings.LoadSettings(lic, False, LIC_PRODUCTS.None)
            If ret = Settings.LOAD_SETTINGS_RESULT.NoError Then
                If bUseDB AndAlso Not CheckDBAccessRW() Then
                    strErrMess &= AlleVia.Common.Singleton(Of AlleVia.Common.LRS).Instance("dbReadOnlyAccess", "#<dbReadOnlyAccess>") & vbCrLf
                Else
                    Try
                        Document.DBCache.UseDB = bUseDB
                    Catch ex As Exception
                        strErrMess &= ex.Message & vbCrLf
                    End Try
                End If

                Try
                    FileServer.InitPlatform(Settings.TargetPlatform)
                Catch ex As Exception
                    strErrMess &= ex.Message & vbCrLf
                End Try

            ElseIf lic.Status = LicenseClient.LIC_CLIENT_STATUS.ErrorNoServerSelected Then
                strErrMess = AlleVia.Common.Singleton(Of AlleVia.Common.LRS).Instance("strErrorNoServerSelected", "#<strErrorNoServerSelected>")
            Else
                strErrMess = AlleVia.Common.Singleton(Of AlleVia.Common.LRS).Instance("strErrorLoadINI", "#<strErrorLoadINI>") & " [" & ret.ToString & "]"
            End If
        End If

        If strErrMess = "" Then
            Return True
        Else
            MessageBox.Show(strErrMess, LogMan.strApp, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H60000, MessageBoxOptions))

            ' rilascia la licenza aperta
            Try
                ' Any exception raised here, for example when lic is Nothing, is swallowed.
                lic.ReleaseLicense()
            Catch
            End Try

            Return False
        End If
    End Function

    Protected Shared Function CheckDBAccessRW() As Boolean
        Return True
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Clears the shared client, so after any one instance is disposed, lic returns Nothing for all
    ''' of them. If ReleaseLicense throws, the client's own Dispose is skipped, but the field is
    ''' still cleared.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If Not m_lic Is Nothing Then
            ' rilascia la licenza aperta
            Try
                m_lic.ReleaseLicense()
                m_lic.Dispose()
            Catch ex As Exception
            End Try
            m_lic = Nothing
        End If

    End Sub
#End Region


End Class
