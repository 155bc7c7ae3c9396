' Writes import log entries lazily: the log file is opened on the first Log call, as HTML when the
' path's extension is HTML or HTM in any case, and as plain text otherwise. Every Log overload
' does nothing while logging is off. A failed creation turns logging off and raises
' LogCreationFailedException, so later calls write nothing. After Close, a further Log call opens
' a new log.
Imports SMAP6.Base

Namespace Importing
Friend Class ImpLogger
    Private _aLog As SMAP6.Base.xLog 'instance of Log class
    Private _bLog As Boolean    'sais if Logging is On
    Private _logpath As String  'path to log file
    Private _Header As String   ' header for html log files
    Private _owner As Importing.Import

    Friend Sub New(log As Boolean, logPath As String, header As String)
        _bLog = log
        _logpath = logPath
        _Header = header
    End Sub
    Private Sub CreateLog()
        If _bLog Then
            ' A blank path leaves _aLog Nothing, so Log calls write nothing and retry creation
            ' each time.
            If _logpath.Trim > "" Then
                Dim sExt As String = UCase(FileServer.GetExtensionName(_logpath))
                Try
                    If sExt = "HTML" Or sExt = "HTM" Then
                        _aLog = New HTMLLogger(_logpath, _Header)
                    Else
                        _aLog = New SMAP6.Base.TXTLog(_logpath)
                    End If
                Catch exp As Exception
                    Dim reason As String = CADTeam.Common.Singleton(Of CADTeam.Common.LRS).Instance.Item("impCannotcreateLog", "#<impCannotcreateLog>")
                    reason = String.Format(reason, _logpath, vbNewLine)
                    ' Logging is switched off before throwing so the next Log call does not try
                    ' again.
                    _bLog = False
                    Throw New LogCreationFailedException(reason)
                End Try
            End If
        End If
    End Sub
    Friend Sub Log(what As String)
        If Not _bLog Then Exit Sub
        TestLg()
        If Not _aLog Is Nothing Then
            ' Only this overload prefixes the current time.
            _aLog.Log(Now.ToString & " " & what)
        End If
    End Sub
    Friend Sub Log(what1 As String, what2 As String, Highlight As Boolean)
        If Not _bLog Then Exit Sub
        TestLg()
        If Not _aLog Is Nothing Then
            _aLog.Log(what1, what2, Highlight)
        End If
    End Sub
    Friend Sub Log()
        If Not _bLog Then Exit Sub
        TestLg()
        If Not _aLog Is Nothing Then
            ' The parameterless overload writes a row separator.
            _aLog.RowSeparator()
        End If
    End Sub
    Private Sub TestLg()
        If _aLog Is Nothing Then CreateLog()
    End Sub
    Public Sub Close()
        Try
            ' Dispose throws if no log was ever created; the catch still clears the field, so
            ' Close can be called at any time.
            _aLog.Dispose()
            _aLog = Nothing
        Catch exp As Exception
            _aLog = Nothing
        End Try
    End Sub
End Class

Public Class LogCreationFailedException
    Inherits Exception
    Public Sub New(ByVal s As String)
        MyBase.New(s)
    End Sub
End Class

End Namespace
