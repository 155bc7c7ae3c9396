' Stand-in for the maker's SMAP6.Controls library (bug-report dialog, flat progress bar), which can't
' be had here. Only the members SMAP6.Utilities calls.
Namespace SMAP6.Controls

    ''' <summary>Shows the product, its version and the exception's full text; the button closes it.</summary>
    Public Class frmBugMan
        Inherits Form

        Public Sub New(ByVal ex As Exception, ByVal productName As String, ByVal productVersion As String)
            Text = productName
            Size = New Size(600, 400)
            Dim txt As New TextBox With {.Name = "txtBug", .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                .Text = productName & " " & productVersion & vbCrLf & vbCrLf & ex.ToString}
            Dim btn As New Button With {.Name = "btnClose", .Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.Add(txt)
            Controls.Add(btn)
            AcceptButton = btn
        End Sub
    End Class

    Public Class ctrProgressBarFlat
        Inherits ProgressBar

        Public Enum CounterColors
            Black
        End Enum

        Public Enum ProgressColors
            Cyan
        End Enum

        Public Property CounterColor As CounterColors
        Public Property ProgressColor As ProgressColors
        Public Property ProgressValue As Integer
        Public Property ShowBorder As Boolean
        Public Property ShowBorderOfCounter As Boolean
        Public Property ShowCounter As Boolean
    End Class

End Namespace
