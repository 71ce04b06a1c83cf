' Fills the settings form's selection boxes with lists read from QuickBooks. After connecting, it
' reads the account list and the payroll wage items and copies each item into a DataTable. Payroll
' items go into one Name/Type table that every payroll-item combo shares. Accounts go into two
' tables: one keeps ListID for combos whose value is the ListID, and the other, without ListID,
' serves combos whose value is the FullName. Each part has its own Try, so a failure while loading
' payroll items does not stop the account combos from being loaded.
Imports QBFC5Lib  'Quickbooks Foundation class library

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless ConnectToQB(True) succeeds. The host version is copied into
    ''' m_intQBHostVer before either list is read.
    ''' </summary>
    Private Sub fp_GetAccountList()
        If objQB.ConnectToQB(True) Then
            m_intQBHostVer = objQB.QBHostVer
            Dim objAR As IAccountRet
            ' The account list is fetched before the payroll items. If it comes back Nothing, the
            ' message box shows and the sub exits, so no combo on the form is rebound at all,
            ' payroll ones included.
            Dim objAccountRetList As IAccountRetList = objQB.GetAccounts
            If objAccountRetList Is Nothing Then
                MsgBox("Error Getting Accounts List from QuickBooks", MsgBoxStyle.OkOnly, gs_AppName)
                Exit Sub
            End If

            Dim intI As Integer
            Dim strName, strFullName, strListID, strType As String
            Dim objDR1, objDR2 As DataRow

            Dim objDT1, objDT2 As DataTable
            Try
                'add PayrollItemWageROW
                ' for Payroll items and their QBFC type
                Dim objDR As DataRow
                ' objDT3 is built fresh on each call and set as the DataSource of every
                ' payroll-item combo below, so they all list the same rows.
                Dim objDT3 As DataTable
                Dim objPRIW As IPayrollItemWageRet
                Dim objPayrollList As IPayrollItemWageRetList
                Dim iW As Short


                objDT3 = New DataTable
                objDT3.Columns.Add("Name")
                objDT3.Columns.Add("Type")
                'Gather the Payroll Item List
                objPayrollList = objQB.GetPayrollItems
                ' GoTo jumps out of the Try to the account part. When there is no payroll list,
                ' the payroll combos keep whatever binding they had before.
                If objPayrollList Is Nothing Then GoTo NoPayrollItems
                'Loop through the list and store in a temp datatable to be used for filling in combos
                For iW = 0 To objPayrollList.Count - 1
                    objPRIW = objPayrollList.GetAt(iW)
                    objDR = objDT3.NewRow
                    objDR("Name") = objPRIW.Name.GetValue
                    ' The wage type is stored as text in the Type column. No combo here uses that
                    ' column for display or value.
                    objDR("Type") = objPRIW.WageType.GetAsString
                    objDT3.Rows.Add(objDR)
                Next iW
                'Fill the Paycheck From combo that is specifically for checks
                cmbPayroll.DisplayMember = "Name"
                cmbPayroll.ValueMember = "Name"
                ' fill the Payroll Item combos
                cmbPayrollItems1.DisplayMember = "Name"
                cmbPayrollItems1.ValueMember = "Name"
                cmbPayrollItems2.DisplayMember = "Name"
                cmbPayrollItems2.ValueMember = "Name"
                cmbPayrollItems3.DisplayMember = "Name"
                cmbPayrollItems3.ValueMember = "Name"
                cmbPayrollItems4.DisplayMember = "Name"
                cmbPayrollItems4.ValueMember = "Name"
                cmbPayrollItems5.DisplayMember = "Name"
                cmbPayrollItems5.ValueMember = "Name"
                cmbPayrollItems6.DisplayMember = "Name"
                cmbPayrollItems6.ValueMember = "Name"
                cmbPayrollItems7.DisplayMember = "Name"
                cmbPayrollItems7.ValueMember = "Name"
                cmbPayrollItems9.DisplayMember = "Name"
                cmbPayrollItems9.ValueMember = "Name"
                cmbPayrollItems10.DisplayMember = "Name"
                cmbPayrollItems10.ValueMember = "Name"
                cmbPayrollItems11.DisplayMember = "Name"
                cmbPayrollItems11.ValueMember = "Name"
                'Load em Up
                cmbPayroll.DataSource = objDT3
                cmbPayrollItems1.DataSource = objDT3
                cmbPayrollItems2.DataSource = objDT3
                cmbPayrollItems3.DataSource = objDT3
                cmbPayrollItems4.DataSource = objDT3
                cmbPayrollItems5.DataSource = objDT3
                cmbPayrollItems6.DataSource = objDT3
                cmbPayrollItems7.DataSource = objDT3
                cmbPayrollItems9.DataSource = objDT3
                cmbPayrollItems10.DataSource = objDT3
                cmbPayrollItems11.DataSource = objDT3
            Catch ex As Exception

            End Try
' Reached either by the GoTo or by falling out of the first Try, including after an exception
' there was swallowed. The account part therefore always runs once the account list is non-null.
NoPayrollItems:
            'Part 2; do the same for Accounts
            Try
                ' objDT1 has a ListID column and objDT2 does not. The ListID-valued combos use
                ' objDT1, and the FullName-valued combos use objDT2.
                objDT1 = New DataTable
                objDT2 = New DataTable

                objDT1.Columns.Add("ListID")
                objDT1.Columns.Add("FullName")
                objDT1.Columns.Add("Name")
                objDT1.Columns.Add("Type")

                objDT2.Columns.Add("FullName")
                objDT2.Columns.Add("Name")
                objDT2.Columns.Add("Type")

                ' Each account is written to both tables with the same FullName, Name and Type.
                ' For example, the third account in the list becomes row 2 of objDT1 and row 2 of
                ' objDT2.
                For intI = 0 To objAccountRetList.Count - 1
                    objAR = objAccountRetList.GetAt(intI)
                    strListID = objAR.ListID.GetValue
                    strFullName = objAR.FullName.GetValue
                    strName = objAR.Name.GetValue
                    ' AccountType is read as its string form, so the Type column holds text rather
                    ' than the enumeration value.
                    strType = objAR.AccountType.GetAsString

                    objDR1 = objDT1.NewRow
                    objDR1("ListID") = strListID
                    objDR1("FullName") = strFullName
                    objDR1("Name") = strName
                    objDR1("Type") = strType
                    objDT1.Rows.Add(objDR1)

                    objDR2 = objDT2.NewRow
                    objDR2("FullName") = strFullName
                    objDR2("Name") = strName
                    objDR2("Type") = strType
                    objDT2.Rows.Add(objDR2)

                Next intI

                ' For these five combos, shown text and value are both FullName, so their selected
                ' value is the account's full name.
                cmbGP1.DisplayMember = "FullName"
                cmbGP1.ValueMember = "FullName"
                cmbGP2.DisplayMember = "FullName"
                cmbGP2.ValueMember = "FullName"
                cmbGP3.DisplayMember = "FullName"
                cmbGP3.ValueMember = "FullName"
                cmbGP4.DisplayMember = "FullName"
                cmbGP4.ValueMember = "FullName"
                cmbPayrollAcct.DisplayMember = "FullName"
                cmbPayrollAcct.ValueMember = "FullName"

                cmbGP1.DataSource = objDT2
                cmbGP2.DataSource = objDT2
                cmbGP3.DataSource = objDT2
                cmbGP4.DataSource = objDT2
                cmbPayrollAcct.DataSource = objDT2

                ' These combos show FullName but return the account's ListID as their value.
                cmbACInc.DisplayMember = "FullName"
                cmbACInc.ValueMember = "ListID"
                cmbACExp.DisplayMember = "FullName"
                cmbACExp.ValueMember = "ListID"
                cmbECInc.DisplayMember = "FullName"
                cmbECInc.ValueMember = "ListID"
                cmbECExp.DisplayMember = "FullName"
                cmbECExp.ValueMember = "ListID"
                cmbInvInc.DisplayMember = "FullName"
                cmbInvInc.ValueMember = "ListID"
                cmbInvExp.DisplayMember = "FullName"
                cmbInvExp.ValueMember = "ListID"

                cmbACInc.DataSource = objDT1
                cmbACExp.DataSource = objDT1
                cmbECInc.DataSource = objDT1
                cmbECExp.DataSource = objDT1
                cmbInvInc.DataSource = objDT1
                cmbInvExp.DataSource = objDT1

                ' Bands(0) columns come from the bound table, so this has to follow the DataSource
                ' assignments above. Hiding ListID keeps it available as the value while leaving
                ' it out of the dropdown.
                cmbACInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                cmbACExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                cmbECInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                cmbECExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                cmbInvInc.DisplayLayout.Bands(0).Columns("ListID").Hidden = True
                cmbInvExp.DisplayLayout.Bands(0).Columns("ListID").Hidden = True

                'add PayrollItems1-12
                cmbPAItem1.DisplayMember = "FullName"
                cmbPAItem1.ValueMember = "ListID"
                cmbPAItem2.DisplayMember = "FullName"
                cmbPAItem2.ValueMember = "ListID"
                cmbPAItem3.DisplayMember = "FullName"
                cmbPAItem3.ValueMember = "ListID"
                cmbPAItem4.DisplayMember = "FullName"
                cmbPAItem4.ValueMember = "ListID"
                cmbPAItem5.DisplayMember = "FullName"
                cmbPAItem5.ValueMember = "ListID"
                cmbPAItem6.DisplayMember = "FullName"
                cmbPAItem6.ValueMember = "ListID"
                cmbPAItem7.DisplayMember = "FullName"
                cmbPAItem7.ValueMember = "ListID"
                cmbPAItem8.DisplayMember = "FullName"
                cmbPAItem8.ValueMember = "ListID"
                cmbPAItem9.DisplayMember = "FullName"
                cmbPAItem9.ValueMember = "ListID"
                cmbPAItem10.DisplayMember = "FullName"
                cmbPAItem10.ValueMember = "ListID"
                cmbPAItem11.DisplayMember = "FullName"
                cmbPAItem11.ValueMember = "ListID"
                cmbPAItem12.DisplayMember = "FullName"
                cmbPAItem12.ValueMember = "ListID"


                ' All twelve share objDT1 with the income/expense combos. Any exception in this
                ' Try is swallowed, so combos after the failing line stay unbound.
                cmbPAItem1.DataSource = objDT1
                cmbPAItem2.DataSource = objDT1
                cmbPAItem3.DataSource = objDT1
                cmbPAItem4.DataSource = objDT1
                cmbPAItem5.DataSource = objDT1
                cmbPAItem6.DataSource = objDT1
                cmbPAItem7.DataSource = objDT1
                cmbPAItem8.DataSource = objDT1
                cmbPAItem9.DataSource = objDT1
                cmbPAItem10.DataSource = objDT1
                cmbPAItem11.DataSource = objDT1
                cmbPAItem12.DataSource = objDT1

            Catch ex As Exception
            End Try


        End If
    End Sub

End Class
