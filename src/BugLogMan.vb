' Replaces plain message logging with a bug-report dialog. Both typed exception overloads end in
' the Exception overload, which shows frmBugMan with the exception, product name and product
' version.
Imports System.Windows.Forms
Imports SMAP6.Base

''' <summary>
''' Classe per la gestione dei bug in configurazione SMAP
''' </summary>
Public Class BugLogMan
    Inherits Base.MessageLogMan

    Public Sub New()
        MyBase.New(True)
    End Sub


    ''' <summary>
    ''' If the dialog cannot be created or shown, this falls back to the inherited text overload,
    ''' passing the message, a critical style, the filter and the full exception text.
    ''' </summary>
    Public Overrides Sub Log(ByVal ex As System.Exception, Optional ByVal lmFilter As LogMan.LOG_MODE = LogMan.LOG_MODE.Log Or LogMan.LOG_MODE.Debug Or LogMan.LOG_MODE.Trace Or LogMan.LOG_MODE.Assert)
        Try
            Dim _frmBugMan As New Controls.frmBugMan(ex, Application.ProductName, Application.ProductVersion)
            _frmBugMan.ShowDialog()
            _frmBugMan.Dispose()
        Catch
            Log(ex.Message, MsgBoxStyle.Critical, lmFilter, ex.ToString)
        End Try
    End Sub

    Public Overrides Sub Log(ByVal ex As AlleVia.Common.Streams.FilterLangException, Optional ByVal lmFilter As LogMan.LOG_MODE = LogMan.LOG_MODE.Log Or LogMan.LOG_MODE.Debug Or LogMan.LOG_MODE.Trace Or LogMan.LOG_MODE.Assert)
        ' The cast selects the Exception overload, so this exception type gets the same dialog and
        ' fallback.
        Log(CType(ex, Exception), lmFilter)
    End Sub

    Public Overrides Sub Log(ByVal ex As AlleVia.Common.MultiLangException, Optional ByVal lmFilter As LogMan.LOG_MODE = LogMan.LOG_MODE.Log Or LogMan.LOG_MODE.Debug Or LogMan.LOG_MODE.Trace Or LogMan.LOG_MODE.Assert)
        ' Routed the same way as the FilterLangException overload.
        Log(CType(ex, Exception), lmFilter)
    End Sub

End Class
