''' <summary>
''' Manages one shared progress window through ProgressBox, whose IsCreated flag decides whether
''' showing builds a new frmProgress or retitles and raises the existing one.
''' </summary>
Public Class clsProgress

    Public Shared Sub subShowProgressWindow(ByVal strText As String)

        If ProgressBox.IsCreated Then
            With ProgressBox.Form
                .Text = strText
                .BringToFront()
            End With
        Else
            ProgressBox.Form = New frmProgress
            With ProgressBox.Form
                .Text = strText
                .Show()
            End With
            ProgressBox.IsCreated = True
        End If

    End Sub

    Public Shared Sub subCloseProgressWindow()

        'Close the current progress window
        If ProgressBox.IsCreated Then
            ProgressBox.Form.Dispose()
            ProgressBox.IsCreated = False
        End If

    End Sub

    Public Shared Sub subUpdateProgressWindow(ByVal intPos As Long, ByVal intTot As Long)

        ' The bar shows the rounded percent done; 25 of 200 gives 12.5, which Convert.ToInt16
        ' rounds to the even value 12.
        ProgressBox.Form.BarValue = Convert.ToInt16(intPos / intTot * 100)
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Public Shared Function funGetCancelStatus() As Boolean
        Return ProgressBox.Form.Cancel
    End Function

End Class
