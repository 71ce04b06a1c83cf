''' <summary>
''' The progress window behind clsProgress: a bar from 0 to 100 and a Cancel button that sets Cancel,
''' which the loading loops poll between records.
''' </summary>
Friend Class frmProgress
    Inherits System.Windows.Forms.Form

    Private WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Private WithEvents btnCancel As System.Windows.Forms.Button

    Friend Cancel As Boolean = False

    Public Sub New()
        MyBase.New()
        pbProgress = New System.Windows.Forms.ProgressBar With {.Minimum = 0, .Maximum = 100, .Location = New Point(12, 12), .Size = New Size(310, 23)}
        btnCancel = New System.Windows.Forms.Button With {.Text = "Cancel", .Location = New Point(247, 45), .Size = New Size(75, 23)}
        ClientSize = New Size(334, 80)
        Controls.AddRange(New Control() {pbProgress, btnCancel})
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ' Escape also triggers btnCancel and so sets Cancel; with ControlBox off, the title bar
        ' offers no close box to stop the work.
        CancelButton = btnCancel
    End Sub

    Friend WriteOnly Property BarValue() As Integer
        Set(ByVal Value As Integer)
            ' A ProgressBar throws on values outside Minimum and Maximum, so the value is clamped
            ' first: 130 shows as 100 and -5 as 0.
            pbProgress.Value = Math.Max(0, Math.Min(100, Value))
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing in this class clears the flag again, so a caller that reuses the form must reset
        ' it before the next run.
        Cancel = True
    End Sub

End Class
