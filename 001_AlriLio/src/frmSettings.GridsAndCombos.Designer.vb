Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    Private WithEvents cmbDate2b As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Private WithEvents cmbDate2a As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Private WithEvents grdActivity As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents grdExpCode As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents grdInvItems As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents cmbFilter1a As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter3b As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter3a As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter2b As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter2a As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbFilter1b As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbGP4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbGP3 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbGP2 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbGP1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbACExp As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbACInc As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbECExp As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbECInc As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbInvExp As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbInvInc As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollAcct As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayroll As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbEmpGroups As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbEmpPayroll As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems1 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems9 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems7 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems6 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems5 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems4 As Infragistics.Win.UltraWinGrid.UltraCombo
    Private WithEvents cmbPayrollItems3 As Infragistics.Win.UltraWinGrid.UltraCombo
End Class
