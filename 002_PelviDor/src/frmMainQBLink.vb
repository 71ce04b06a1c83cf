' Declares the controls of a form that has grids named for linked and unlinked records, search
' text boxes, date editors, checkboxes and labels, laid out on a tab control inside toolbar dock
' areas. The constructor builds these controls through InitializeComponent and only then runs
' subInitializeForm. Dispose releases the designer's component container before the base form
' releases the rest.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid

Partial Friend Class frmMainQBLink
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are held WithEvents so handlers elsewhere in the class can attach through Handles
    ''' clauses. Assigning a new object to one of these fields moves those handlers to the new
    ''' object.
    ''' </summary>
    Private WithEvents tcLinkUnLink As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Private WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmMain_Fill_Panel As System.Windows.Forms.Panel
    Private WithEvents _frmMainQBLink_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmMainQBLink_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmMainQBLink_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frmMainQBLink_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents grdLinked As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents grdQuickBooksUnLinked As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents grdBQUnLinked As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents tcSharedPage As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Private WithEvents ulblBQFile As Infragistics.Win.Misc.UltraLabel
    Private WithEvents ulblQBFile As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkAutoMatch As System.Windows.Forms.CheckBox
    Friend WithEvents gbMatch As System.Windows.Forms.GroupBox
    Friend WithEvents chkAOMActive As System.Windows.Forms.CheckBox
    Friend WithEvents chkQBUMActive As System.Windows.Forms.CheckBox
    Friend WithEvents gbAOAUnmatch As System.Windows.Forms.GroupBox
    Friend WithEvents chkAOUMActive As System.Windows.Forms.CheckBox
    Private WithEvents ulblQBFileC As Infragistics.Win.Misc.UltraLabel
    Private WithEvents ulblBQFileC As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSearchLinked As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchQB As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchBQ As System.Windows.Forms.TextBox
    Friend WithEvents dtpMatchedFrom As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents pnlDateUnMatchedBQ As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpUnMatchedTo As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dtpMatchedTo As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dtpUnMatchedFrom As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents pnlDateUnMatchedQB As System.Windows.Forms.Panel
    Friend WithEvents lblUnMatchedQBRecords As System.Windows.Forms.Label

    ''' <summary>
    ''' These two fields are Shared, so each holds one value for every instance of the form rather
    ''' than one per form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMainQBLink
    Private Shared m_InitializingDefInstance As Boolean

    'Store the selected DataMODULE DBNAME.
    Private dmSelected As mdlDecl.DataModule

    ''' <summary>
    ''' Starts True for each new form, and nothing shown here sets it to False.
    ''' </summary>
    Private blnIsLoading As Boolean = True

    '***********************************************
    'Variable to determine if the Automatch feature worked
    Friend AutoMatch As Boolean = False

	''' <summary>
	''' Order matters here. subInitializeForm is called after InitializeComponent, so the controls
	''' declared above already exist when it runs.
	''' </summary>
	Public Sub New()
		MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Call to set certain properties on form load
        subInitializeForm()
	End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so it is checked before Dispose is called on it. When
        ' disposing is False the call comes from finalization, and managed objects are not
        ' touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on both paths, so its child controls and window handle are
        ' released whether or not the container was disposed.
        MyBase.Dispose(disposing)
    End Sub

End Class
