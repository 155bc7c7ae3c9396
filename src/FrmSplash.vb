' Shows a splash image while external program windows open, and sends message &H800 to windows
' that already exist. StartCore either messages an existing window found by caption, or creates
' the one shared splash form, adds the caption and its process to procPool, and shows the form
' modally or modelessly. A timer then polls each pooled caption and drops entries whose window
' appeared, whose process exited, or that timed out. When the pool empties, the form disposes
' itself and clears the shared reference, so the next call builds a new one.
Imports SMAP6.Base
Imports System.Diagnostics


Public Class FrmSplash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Dim imgPath As String = FileServer.BuildPath(Windows.Forms.Application.StartupPath, "STDPSplash.jpg")
        If Not FileServer.FileExists(imgPath) Then Exit Sub
        ' The stream is kept in a field because Image.FromStream needs its stream open for as long
        ' as the image is used. If the file is missing, the early exit leaves imgStream Nothing,
        ' and StartCore then never shows the form.
        imgStream = New FileServer.ReadFileStream(imgPath, IO.FileMode.Open)
        BackgroundImage = Image.FromStream(imgStream)
        Size = BackgroundImage.Size

    End Sub

    Protected imgStream As System.IO.Stream
    Protected procPool As New Dictionary(Of String, Process)

#Region " Private Variables "

    Private Shared fSplash As FrmSplash
    Private count As Integer = 0
    Private timeOut As Integer = 600

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Dictionary.Add throws on a duplicate caption, so StartCore checks ContainsKey first.
    ''' Resetting count restarts the timeout for every process still pooled.
    ''' </summary>
    Protected Sub AddProcUnsafe(ByVal wndCaption As String, ByVal proc As Process) ' primitive
        procPool.Add(wndCaption, proc)
        count = 0
        tmSplash.Enabled = True
    End Sub

    Public Shared Sub Start(ByVal wndCaption As String) ' wrapper for simplicity
        Start(Process.GetCurrentProcess, wndCaption, False)
    End Sub

    Public Shared Sub Start(ByVal proc As Process, ByVal wndCaption As String, ByVal synchronized As Boolean) ' wrapper for process
        StartCore(proc, "", wndCaption, synchronized)
    End Sub

    Public Shared Sub Start(ByVal newProcName As String, ByVal wndCaption As String, ByVal synchronized As Boolean) ' wrapper for new procname
        StartCore(Nothing, newProcName, wndCaption, synchronized)
    End Sub

    Protected Shared Sub StartCore(ByVal proc As Process, ByVal newProcName As String, ByVal wndCaption As String, ByVal synchronized As Boolean)
        ' True only when no splash exists yet. Later calls reuse the form and only extend its
        ' pool.
        Dim bShowSplash As Boolean = fSplash Is Nothing

        Dim wnd As IntPtr = Core.FindWindow(wndCaption)
        If Not System.IntPtr.Zero.Equals(wnd) Then
            Core.SendMessage(wnd, &H800S, 0, 0, synchronized)
        Else

            If bShowSplash Then
                fSplash = New FrmSplash
            Else
                If fSplash.procPool.ContainsKey(wndCaption) Then Exit Sub
            End If

            If proc Is Nothing Then
                ' No process was given, so a new one is started by name.
                proc = Process.Start(newProcName)
            End If

            fSplash.AddProcUnsafe(wndCaption, proc)

            ' The form is shown only by the call that created it, and only if the image loaded.
            ' Otherwise the timer runs with the form hidden. ShowDialog blocks the caller until
            ' the tick handler disposes the form.
            If bShowSplash AndAlso Not (fSplash.imgStream Is Nothing) Then
                If synchronized Then
                    fSplash.ShowDialog()
                Else
                    fSplash.Show()
                End If
            End If

        End If
    End Sub


    Private Sub tmSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmSplash.Tick
        count += 1

        Dim wnd As IntPtr
        Dim proc As Process
        ' The keys are copied into a new list because entries are removed during the loop, and
        ' removing while enumerating the dictionary itself would throw.
        For Each sKey As String In New List(Of String)(procPool.Keys)
            wnd = Core.FindWindow(sKey)
            proc = procPool(sKey)
            ' count is shared by all entries. Once it reaches timeOut, every remaining entry is
            ' dropped on the same tick.
            If Not System.IntPtr.Zero.Equals(wnd) OrElse _
               count >= timeOut OrElse _
               (proc IsNot Nothing AndAlso proc.HasExited) Then
                procPool.Remove(sKey)
            End If

            If Not System.IntPtr.Zero.Equals(wnd) Then Core.SendMessage(wnd, &H800S, 0, 0, False)
        Next sKey

        If procPool.Count = 0 Then
            tmSplash.Stop()
            Me.Dispose()
            fSplash = Nothing
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        ' This only runs when StartCore shows the form, which it does only after the image loaded,
        ' so BackgroundImage is set here.
        Me.Size = Me.BackgroundImage.Size
    End Sub

#End Region

End Class
