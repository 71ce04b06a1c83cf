Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Public Class msgForm
#Region "Upgrade Support "
  Private Shared m_vb6FormDefInstance As msgForm
  Private Shared m_InitializingDefInstance As Boolean
  Public Shared Property DefInstance() As msgForm
    Get
      ' A disposed instance is replaced too, so reading DefInstance after the form was closed
      ' returns a fresh form instead of a dead one.
      If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
        m_InitializingDefInstance = True
        m_vb6FormDefInstance = New msgForm()
        m_InitializingDefInstance = False
      End If
      DefInstance = m_vb6FormDefInstance
    End Get
    Set(ByVal Value As msgForm)
      m_vb6FormDefInstance = Value
    End Set
  End Property
#End Region

  Private Sub msgForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Me.Text = mdlGProc.gs_AppName + "-QuickBooks 2015 Sync Tool"
    ' Centres on the full primary screen bounds using integer division, e.g. a 768-high screen and
    ' a 150-high form give Top 309.
    Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2
    Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2

    Me.Refresh()
  End Sub

  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    Try
      'Turn off the form so it does not interrup the dialog box. 
      'This frmMsg will be displayed when the progress dialog is displayed
      Me.Visible = False
      ' Lets the hide take effect before the modal confirmation appears.
      System.Windows.Forms.Application.DoEvents()
      If MessageBox.Show("Are you sure you want to Cancel?", "Cancel Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
        ' Only the flag is set here; after Yes the form stays hidden.
        gb_CancelPressed = True
        System.Windows.Forms.Application.DoEvents()
      Else
        'This needs to be here if you hit NO at the confirmation to Cancel -  otherwise the form will remain invisible
        Me.Visible = True
        System.Windows.Forms.Application.DoEvents()
      End If
    Catch ex As Exception
    Finally
      'Keep this here so if we skip out at NO - we still end up with a default cursor.
      Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Try
  End Sub


End Class
