Option Strict Off
Option Explicit On
Partial Class msgForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents Pnl2 As System.Windows.Forms.Panel
	Friend WithEvents Text2 As System.Windows.Forms.Label
    Friend WithEvents pbProg As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
	Friend WithEvents txtProg As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim UltraProgressBarAppearance2 As Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(msgForm))
        UltraProgressBarAppearance2 = New Infragistics.Win.Appearance
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Pnl2 = New System.Windows.Forms.Panel
        Me.pbProg = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
        Me.Text2 = New System.Windows.Forms.Label
        Me.txtProg = New System.Windows.Forms.Label
        Me.Pnl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(131, 72)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 35)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel "
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Pnl2
        '
        Me.Pnl2.Controls.Add(Me.pbProg)
        Me.Pnl2.Controls.Add(Me.Text2)
        Me.Pnl2.Controls.Add(Me.txtProg)
        Me.Pnl2.Location = New System.Drawing.Point(2, 16)
        Me.Pnl2.Name = "Pnl2"
        Me.Pnl2.Size = New System.Drawing.Size(336, 45)
        Me.Pnl2.TabIndex = 3
        '
        'pbProg
        '
        Me.pbProg.BorderStyle = Infragistics.Win.UIElementBorderStyle.Dotted
        UltraProgressBarAppearance2.BackColor = System.Drawing.Color.DarkBlue
        UltraProgressBarAppearance2.ForeColor = System.Drawing.Color.White
        Me.pbProg.FillAppearance = UltraProgressBarAppearance2
        Me.pbProg.Location = New System.Drawing.Point(11, 22)
        Me.pbProg.Name = "pbProg"
        Me.pbProg.Size = New System.Drawing.Size(313, 18)
        Me.pbProg.TabIndex = 6
        Me.pbProg.Text = "[Formatted]"
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(13, 4)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(135, 14)
        Me.Text2.TabIndex = 5
        Me.Text2.Text = "Records Processed:"
        '
        'txtProg
        '
        Me.txtProg.Location = New System.Drawing.Point(153, 4)
        Me.txtProg.Name = "txtProg"
        Me.txtProg.Size = New System.Drawing.Size(176, 14)
        Me.txtProg.TabIndex = 5
        Me.txtProg.Text = "0/0"
        '
        'msgForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(344, 116)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Pnl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 110)
        Me.Name = "msgForm"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = "ArchiOffice-QuickBooks 2015 Sync Tool"
        Me.TopMost = True
        Me.Pnl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
