''' <summary>
''' Lets the user follow a link label's target or, through the toolbar, either hide the form, run
''' gp_GetUpdates(False) and close, or just close.
''' </summary>
Public Class frmUpdate

    Private Sub lblLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        ' The label's Tag is used as the process target, so it must hold it before the click.
        Dim psiLog As New ProcessStartInfo(sender.Tag)
        Process.Start(psiLog)
    End Sub

    Private Sub TB_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles TB.ToolClick
        ' Any toolbar key not listed here is ignored.
        Select Case e.Tool.Key
            Case "kHelp"
                Try
                Catch ex As Exception
                    gp_ExceptionHandler(ex, False)
                End Try

            Case "kDownload"
                Me.Visible = False
                gp_GetUpdates(False)
                Me.Close()

            Case "kClose"
                Me.Close()
        End Select

    End Sub

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
