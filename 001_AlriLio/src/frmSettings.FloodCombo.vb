' Fills pairs of Infragistics drop-down combos on the settings form with lookup lists for the four
' filter slots. The rows come either from the application's own database through SQL queries, or
' from QuickBooks through the objQB object. For QuickBooks, an "AU" country setting reads parsed
' XML responses and any other setting reads QBFC return lists. Each branch builds a DataTable and
' binds the same table to both combos of the chosen slot. Both combos are unbound first, so a
' branch that fails or has no code leaves them empty. Errors go to one handler at the end of the
' function.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.IO.Path
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports Microsoft.Win32

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears and refills the combo pair for filter slot FilterNumber with the list chosen by
    ''' BQorQB ("BQ" for the local database, "QB" for QuickBooks) and TableNumber. It returns -1
    ''' only when a QuickBooks list call returns Nothing and that is treated as an empty list. Every
    ''' other path, including success, returns 0, either by default or through ProcExit.
    ''' </summary>
    Public Function gf_FloodCombo(BQorQB As String, FilterNumber As Integer, TableNumber As Integer) As Long
        ' From here on, any runtime error jumps to ProcError. That label either skips the failing
        ' statement or reports the error and leaves through ProcExit.
        On Error GoTo ProcError

        ' cmb and cmb2 are the two combos of one filter slot. Every branch below gives them the
        ' same DataTable, so both show identical rows.
        Dim cmb As UltraCombo
        Dim cmb2 As UltraCombo

        ' Only FilterNumber 1 to 4 maps to a combo pair. For example, 3 selects cmbFilter3a and
        ' cmbFilter3b. For any other value cmb stays Nothing, and the next statement raises an
        ' error that ProcError handles.
        Select Case FilterNumber
            Case 1
                cmb = Me.cmbFilter1a
                cmb2 = Me.cmbFilter1b
            Case 2
                cmb = Me.cmbFilter2a
                cmb2 = Me.cmbFilter2b
            Case 3
                cmb = Me.cmbFilter3a
                cmb2 = Me.cmbFilter3b
            Case 4
                cmb = Me.cmbFilter4a
                cmb2 = Me.cmbFilter4b
        End Select

        ' Unbinding both combos before rebinding drops the previous list. Branches that exit early
        ' or have no code therefore leave empty combos rather than stale data.
        cmb.DataSource = Nothing
        cmb2.DataSource = Nothing

        ' Removes cmb's band columns by deleting index 0 repeatedly. A VB For loop evaluates its
        ' end bound once, so with 3 columns the bound is 2 and the loop removes the first column
        ' three times. The block runs only when there are at least two columns.
        If cmb.DisplayLayout.Bands(0).Columns.Count - 1 > 0 Then
            Dim lngColCount As Short
            For lngColCount = 0 To cmb.DisplayLayout.Bands(0).Columns.Count - 1
                cmb.DisplayLayout.Bands(0).Columns.Remove(0)
            Next
        End If

        ' "BQ" runs SQL through gf_GetDataTable on the shared cnGlobal connection. "QB" asks objQB
        ' for QuickBooks records. A BQorQB value matching neither case binds nothing and returns
        ' 0.
        Select Case BQorQB
            Case "BQ"
                Select Case TableNumber
                    ' Lists projects ordered by project number. ProjectID is the value kept by the
                    ' combo and ProjectName is the text shown once a row is picked.
                    Case 1                                      '   Got A Filter Table
                        '   Flood BRACKET PROJECT TABLE W/ DATA & SET VALUE MEMBER PROPERTIES
                        Dim strSelect As String
                        Dim rs As DataTable

                        ' The column order in this SELECT matters. The caption code below
                        ' addresses columns by index 0, 1 and 2, so reordering or adding columns
                        ' here means updating those captions.
                        strSelect = "SELECT project_ID as ProjectID, project_number As ProjectNumber, project_name as ProjectName FROM project ORDER BY project_number;"
                        ' If gf_GetDataTable returns Nothing, the If below is skipped and both
                        ' combos stay unbound, returning 0.
                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            ' DisplayMember and ValueMember name columns of the query aliases and
                            ' are set before DataSource. Both combos then receive the same
                            ' DataTable instance, not separate copies.
                            cmb.DisplayMember = "ProjectName"
                            cmb.ValueMember = "ProjectID"
                            cmb2.DisplayMember = "ProjectName"
                            cmb2.ValueMember = "ProjectID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            ' The band columns exist only after the DataSource is assigned, so the
                            ' captions are set after binding. Index 0 is the ID, 1 the number and
                            ' 2 the name, following the SELECT.
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Project ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Project Number"
                            cmb.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Project Name"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Project ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Project Number"
                            cmb2.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Project Name"
                            ' The ID column is hidden from the drop-down grid. It is still the
                            ' ValueMember, so the selected value remains the project ID.
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        ' Only the local reference is released. Both combos keep the DataTable as
                        ' their data source.
                        rs = Nothing
                    Case 2  '   Got B Filter Table
                        Dim strSelect As String
                        Dim rs As DataTable

                        ' Lists contacts that have an address with billing_flag = 1. Because this
                        ' is an inner join, a contact with two such addresses appears as two rows
                        ' with the same ClientID.
                        strSelect = "SELECT CONTACT.contact_id as ClientID, ADDRESS.first_name as ClientFName, ADDRESS.last_name as ClientLName " & _
                                    "FROM contact INNER JOIN ADDRESS ON Contact.Contact_ID = ADDRESS.Contact_ID " & _
                                    "WHERE ADDRESS.billing_flag = 1 " & _
                                "ORDER BY CONTACT.contact_id;"

                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            ' Only the first name shows in the edit portion once a row is picked.
                            ' The last name is visible only as a column in the open drop-down.
                            cmb.DisplayMember = "ClientFName"
                            cmb.ValueMember = "ClientID"
                            cmb2.DisplayMember = "ClientFName"
                            cmb2.ValueMember = "ClientID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Client ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Client ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb2.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        rs = Nothing
                    Case 3
                        ' strConTypes receives the contact-type list from gf_GetConTypes. That
                        ' list is pasted directly between the parentheses of the IN clause, so it
                        ' must already be valid SQL list syntax.
                        Dim strConTypes As String

                        strConTypes = gf_GetConTypes()

                        '   Got Employee Filter Table
                        Dim strSelect As String
                        Dim rs As DataTable
                        ' Employees are contacts linked to user_table whose type is outside the
                        ' gf_GetConTypes list. The explicit "OR Contact_type IS NULL" is needed
                        ' because in SQL "NULL NOT IN (...)" is not true, so untyped contacts
                        ' would otherwise be dropped.
                        strSelect = "SELECT user_table.user_id as EmployeeID, first_name, last_name " & _
                                    "FROM contact INNER JOIN user_table ON user_table.contact_id = Contact.contact_id " & _
                                    "WHERE contact_type NOT IN (" & strConTypes & ") OR Contact_type IS NULL " & _
                                    "ORDER BY user_table.user_id;"
                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            ' User IDs are the values kept and first names are shown, the same
                            ' pattern as the other database branches.
                            cmb.DisplayMember = "first_name"
                            cmb.ValueMember = "EmployeeID"
                            cmb2.DisplayMember = "first_name"
                            cmb2.ValueMember = "EmployeeID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Employee ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Employee ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb2.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        rs = Nothing
                    Case 4
                        '   Got Activity Filter Table
                        Dim strSelect As String
                        Dim rs As DataTable
                        ' Combines preference job codes with project job codes that have no
                        ' preference code. UNION removes duplicate ID and description pairs across
                        ' the two sources. With no ORDER BY, row order is whatever the database
                        ' returns.
                        strSelect = "SELECT pref_job_code_id as ActivityID, description as ActivityDescription FROM pref_job_codes " & _
                                    "UNION SELECT project_job_code_id as ActivityID, clc_display_jobcodename as ActivityDescription " & _
                                    "FROM project_job_code " & _
                                    "WHERE pref_job_code_id IS NULL"
                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            ' Only two columns come back here, so the captions below stop at index
                            ' 1.
                            cmb.DisplayMember = "ActivityDescription"
                            cmb.ValueMember = "ActivityID"
                            cmb2.DisplayMember = "ActivityDescription"
                            cmb2.ValueMember = "ActivityID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Job Code ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Description"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Job Code ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Description"
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        rs = Nothing
                    Case 5
                        '   Got Expense Table
                        Dim strSelect As String
                        Dim rs As DataTable
                        ' Builds the shown text from the code and the name joined by an
                        ' underscore. For example, code "400" and name "Travel" display as
                        ' "400_Travel". ExpID stays the selected value.
                        strSelect = "SELECT account_code_id as ExpID, (code + '_' +  name) as ExpDescription " & _
                                    "FROM account_code " & _
                                    "ORDER BY account_code_id;"
                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "ExpDescription"
                            cmb.ValueMember = "ExpID"
                            cmb2.DisplayMember = "ExpDescription"
                            cmb2.ValueMember = "ExpID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Account Code ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Description"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Account Code ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Description"
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        rs = Nothing
                    ' Table numbers 6 to 10 and 12 have no code in the BQ branch. The combos stay
                    ' unbound from the clearing above and the function returns 0.
                    Case 6
                        '   Got Title Table
                    Case 7
                        '   Got Sub-Contractor Table
                    Case 8
                        '   Got Account Table
                    Case 9
                        '   Got Division Table
                    Case 10
                        '   Got Managerial Table
                    Case 11
                        Dim strConTypes As String

                        ' The same gf_GetConTypes list is used as in table 3, here with IN rather
                        ' than NOT IN.
                        strConTypes = gf_GetConTypes()

                        '   Got Vendor Filter Table
                        Dim strSelect As String
                        Dim rs As DataTable
                        ' Lists contacts whose type is in the list, the opposite of table 3's
                        ' employee list. Contacts with a NULL type appear in neither list, because
                        ' "NULL IN (...)" is not true. The ID is aliased EmployeeID, so the
                        ' ValueMember matches table 3.
                        strSelect = "SELECT contact.contact_id as EmployeeID, first_name, last_name " & _
                                    "FROM contact " & _
                                    "WHERE contact_type IN (" & strConTypes & ") " & _
                                    "ORDER BY contact.contact_id;"
                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "first_name"
                            cmb.ValueMember = "EmployeeID"
                            cmb2.DisplayMember = "first_name"
                            cmb2.ValueMember = "EmployeeID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Vendor ID"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Vendor ID"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "First Name"
                            cmb2.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"
                            cmb.DisplayLayout.Bands(0).Columns(0).Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns(0).Hidden = True

                        End If
                        rs = Nothing
                    Case 12
                        '   Got AP Account Table
                    Case 13
                        '   Flood Employee Combo Tables & Set Value Member Properties
                        Dim strSelect As String
                        Dim rs As DataTable
                        Dim rw As DataRow


                        ' Employees are user_table contacts listed by contact_name. This result
                        ' feeds cmbDefVendor further down, not the filter pair.
                        strSelect = "SELECT Contact.user_id as EmployeeID, Contact.contact_name As Name " & _
                                    "FROM contact INNER JOIN user_table ON user_table.contact_id = Contact.contact_id " & _
                                    "ORDER BY Contact.user_id;"

                        rs = gf_GetDataTable(strSelect, cnGlobal)
                        If Not rs Is Nothing Then
                            ' Five fixed rows with constant EmployeeID values are added ahead of
                            ' the queried rows. Each is built with NewRow so it has the query's
                            ' columns.
                            rw = rs.NewRow()
                            rw("EmployeeID") = "00000000-0000-0000-0000-000000000001"
                            rw("Name") = "Default"
                            ' InsertAt positions 0 to 4 keep the five fixed rows in this order at
                            ' the top, ahead of the queried employees. The last of them is a row
                            ' of dashes.
                            rs.Rows.InsertAt(rw, 0)
                            rw = rs.NewRow()
                            rw("EmployeeID") = "00000000-0000-0000-0000-000000000002"
                            rw("Name") = "Project Leader"
                            rs.Rows.InsertAt(rw, 1)
                            rw = rs.NewRow()
                            rw("EmployeeID") = "00000000-0000-0000-0000-000000000003"
                            rw("Name") = "Principal"
                            rs.Rows.InsertAt(rw, 2)
                            rw = rs.NewRow()
                            rw("EmployeeID") = "00000000-0000-0000-0000-000000000004"
                            rw("Name") = "Orginator"
                            rs.Rows.InsertAt(rw, 3)
                            rw = rs.NewRow()
                            rw("EmployeeID") = "00000000-0000-0000-0000-000000000005"
                            rw("Name") = "----------------"
                            rs.Rows.InsertAt(rw, 4)

                            ' Only cmbDefVendor is bound in this case. The filter slot's cmb and
                            ' cmb2 were cleared above and stay unbound.
                            With Me.cmbDefVendor
                                .DisplayMember = "Name"
                                .ValueMember = "EmployeeID"
                                .DataSource = rs
                            End With
                        End If
                        rs = Nothing
                End Select
            ' QuickBooks lists use QBLinkID, which holds the QuickBooks ListID or TxnID, as the
            ' combo value. The readable name is the display member.
            Case "QB"
                Select Case TableNumber
                    Case 1                                      '   Got A Filter Table
                        Dim rs As DataTable
                        Dim rw As DataRow
                        Dim rt As QBFC5Lib.IEmployeeRet
                        Dim rtl As QBFC5Lib.IEmployeeRetList
                        Dim i As Int32

                        ' The table starts with no columns. Columns are added only once the data
                        ' source has answered, so an early exit leaves an empty table that is
                        ' never bound.
                        rs = New DataTable

                        ' With gs_Country "AU", the list comes back as an XML string and is read
                        ' with an MSXML DOM. Any other country reads QBFC return-list objects.
                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim customerList As MSXML2.IXMLDOMNodeList
                            Dim customerAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim subAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim customerListAttribute As MSXML2.IXMLDOMNode
                            Dim customerNode As MSXML2.IXMLDOMNode
                            Dim customerChildNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim Sublevel As String
                            Dim xmlDocument As MSXML2.DOMDocument40



                            ' objQB returns the employee query response as an XML string, which
                            ' loadXML parses next.
                            ret = objQB.GetEmployeesUsingXML(False, False)

                            xmlDocument = New MSXML2.DOMDocument40
                            ' With async off, parsing finishes before loadXML returns. The success
                            ' value read next therefore reflects the whole document.
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                ' Leaving here returns the Long default of 0. No message is shown
                                ' and both combos stay unbound.
                                Exit Function
                            End If

                            ' The first EmployeeQueryRs element is the response envelope. Its
                            ' statusCode attribute reports whether QuickBooks ran the query.
                            customerList = xmlDocument.getElementsByTagName("EmployeeQueryRs")
                            customerAttributes = customerList.item(0).attributes
                            statusValue = CType(customerAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the Employee Query was successful
                            If Not statusValue = "0" Then
                                ' Any status other than "0" returns 0 silently, with the combos
                                ' left empty.
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("Name")
                            ' Columns added by name alone default to String type. Name is added
                            ' first, so it becomes band column 0 for the caption set later.
                            rs.Columns.Add("QBLinkID")

                            ' Only EmployeeRet children become rows. Any other child of the
                            ' response element is skipped.
                            For Each customerListAttribute In customerList.item(0).childNodes
                                ' Parse customerListAttribute and look for EmployeeRet tags which identify
                                ' individual employees
                                If customerListAttribute.nodeName = "EmployeeRet" Then
                                    rw = rs.NewRow
                                    ' From each EmployeeRet, only the Name and ListID child values
                                    ' are copied. A missing child leaves that cell as DBNull
                                    ' rather than an empty string.
                                    For Each customerNode In customerListAttribute.childNodes
                                        ' Output values
                                        If customerNode.nodeName = "Name" Then
                                            rw.Item("Name") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = customerNode.text
                                        End If

                                    Next
                                    ' Rows are added in the order QuickBooks lists them, since
                                    ' nothing here sorts them.
                                    rs.Rows.Add(rw)

                                End If
                            Next
                        Else
                            ' The False argument goes straight to objQB.GetEmployees. A Nothing
                            ' result is the only failure this branch checks.
                            rtl = objQB.GetEmployees(False)
                            If rtl Is Nothing Then
                                ' Unlike the other QuickBooks cases, NoRecsInQBTable is not
                                ' checked here. Any Nothing result is reported as "no employees"
                                ' and returns -1.
                                fnMsg("There are no Employees in the QuickBooks company file")
                                gf_FloodCombo = -1
                                Exit Function
                            Else
                                rs.Columns.Add("Name")
                                rs.Columns.Add("QBLinkID")

                                ' Runs from 0 to Count - 1, so an empty but non-Nothing list adds
                                ' no rows and binds an empty table.
                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    rw = rs.NewRow
                                    ' Name starts as an empty string and is replaced only when the
                                    ' record has a Name. ListID is read without such a check.
                                    rw.Item("Name") = ""
                                    If Not rt.Name Is Nothing Then rw.Item("Name") = rt.Name.GetValue
                                    rw.Item("QBLinkID") = rt.ListID.GetValue
                                    rs.Rows.Add(rw)
                                Next i

                            End If
                        End If


                        ' Column 0 is Name, because it was added first, so it gets the caption.
                        ' QBLinkID is hidden by name instead of by index.
                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "Name"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "Name"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Employee Name"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Employee Name"
                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                        End If
                    ' Lists QuickBooks customers, keeping only top-level entries. In the non-XML
                    ' path, a Nothing result is split into "no records" (-1) and "error" (0) using
                    ' objQB.NoRecsInQBTable.
                    Case 2                                      '   Got A Filter Table
                        '   Flood BRACKET PROJECT TABLE W/ DATA & SET VALUE MEMBER PROPERTIES
                        Dim rs As DataTable
                        Dim rw As DataRow
                        Dim rt As QBFC5Lib.ICustomerRet
                        Dim rtl As QBFC5Lib.ICustomerRetList
                        Dim i As Int32

                        rs = New DataTable
                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim customerList As MSXML2.IXMLDOMNodeList
                            Dim customerAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim subAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim customerListAttribute As MSXML2.IXMLDOMNode
                            Dim customerNode As MSXML2.IXMLDOMNode
                            Dim customerChildNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim Sublevel As String
                            Dim xmlDocument As MSXML2.DOMDocument40


                            ' objQB receives True for this customer query. The same call is used
                            ' by tables 3 and 4, which differ only in which sublevels they keep.
                            ret = objQB.GetCustomersUsingXML(True)

                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            ' CustomerQueryRs is the response envelope. Its statusCode must be "0"
                            ' for any rows to be built.
                            customerList = xmlDocument.getElementsByTagName("CustomerQueryRs")
                            customerAttributes = customerList.item(0).attributes
                            statusValue = CType(customerAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the Customer Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("Name")
                            rs.Columns.Add("QBLinkID")

                            For Each customerListAttribute In customerList.item(0).childNodes
                                ' Parse customerListAttribute and look for CustomerRet tags which identify
                                ' individual customers
                                If customerListAttribute.nodeName = "CustomerRet" Then
                                    ' Sublevel is reset for every CustomerRet, so one customer's
                                    ' level cannot carry over to the next when the next lacks a
                                    ' Sublevel node.
                                    Sublevel = ""
                                    rw = rs.NewRow
                                    For Each customerNode In customerListAttribute.childNodes
                                        ' Output values
                                        If customerNode.nodeName = "Name" Then
                                            rw.Item("Name") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "Sublevel" Then
                                            Sublevel = customerNode.text
                                        End If

                                    Next
                                    ' Keeps only records whose Sublevel text is exactly "0". A
                                    ' record with Sublevel "1" is dropped, and so is one with no
                                    ' Sublevel node, because it keeps the reset value "".
                                    If Sublevel = "0" Then
                                        rs.Rows.Add(rw)
                                    Else
                                        ' A row from NewRow that is never passed to Rows.Add is
                                        ' not part of the table. Dropping the reference simply
                                        ' discards it.
                                        rw = Nothing
                                    End If
                                End If
                            Next
                        Else
                            rtl = objQB.GetCustomers(False)
                            If rtl Is Nothing Then
                                ' NoRecsInQBTable tells an empty QuickBooks list (-1) apart from a
                                ' failed request (0). Both cases show a message before returning.
                                If objQB.NoRecsInQBTable Then
                                    fnMsg("There are no Customers in the QuickBooks company file")
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    fnMsg("Error Getting Customer List from QuickBooks")
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("Name")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    ' GetValue returns the numeric sublevel, so only top-level
                                    ' customers (level 0) become rows.
                                    If rt.Sublevel.GetValue = 0 Then
                                        rw = rs.NewRow
                                        rw.Item("Name") = ""
                                        rw.Item("QBLinkID") = rt.ListID.GetValue
                                        rs.Rows.Add(rw)
                                        ' Name is set after Rows.Add, which still updates the
                                        ' stored row because rw refers to the row now in the
                                        ' table.
                                        If Not rt.Name Is Nothing Then rw.Item("Name") = rt.Name.GetValue
                                    End If
                                Next i
                            End If
                        End If

                        ' Binding mirrors table 1, with "Customer Name" on column 0 and QBLinkID
                        ' hidden.
                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "Name"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "Name"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Customer Name"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Customer Name"
                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True

                        End If
                    ' Tables 3 and 4 both list jobs, meaning customer records below top level,
                    ' with the job description as an extra column.
                    Case 3, 4
                        '   Flood BRACKET PROJECT TABLE W/ DATA & SET VALUE MEMBER PROPERTIES
                        Dim rs As DataTable
                        Dim rw As DataRow
                        Dim rt As QBFC5Lib.ICustomerRet
                        Dim rtl As QBFC5Lib.ICustomerRetList
                        Dim i As Int32

                        rs = New DataTable

                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim customerList As MSXML2.IXMLDOMNodeList
                            Dim customerAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim subAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim customerListAttribute As MSXML2.IXMLDOMNode
                            Dim customerNode As MSXML2.IXMLDOMNode
                            Dim customerChildNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim Sublevel As String
                            Dim xmlDocument As MSXML2.DOMDocument40


                            ret = objQB.GetCustomersUsingXML(True)

                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            customerList = xmlDocument.getElementsByTagName("CustomerQueryRs")
                            customerAttributes = customerList.item(0).attributes
                            statusValue = CType(customerAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the Customer Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("Name")
                            ' The column order Name, Job Name, QBLinkID fixes the caption indexes
                            ' used below: 0 is Name and 1 is Job Desc.
                            rs.Columns.Add("Job Name")
                            rs.Columns.Add("QBLinkID")

                            For Each customerListAttribute In customerList.item(0).childNodes
                                ' Parse customerListAttribute and look for CustomerRet tags which identify
                                ' individual customers
                                If customerListAttribute.nodeName = "CustomerRet" Then
                                    Sublevel = ""
                                    rw = rs.NewRow
                                    For Each customerNode In customerListAttribute.childNodes
                                        ' Output values
                                        If customerNode.nodeName = "Name" Then
                                            rw.Item("Name") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "JobDesc" Then
                                            ' The JobDesc node fills the Job Name column. A record
                                            ' without JobDesc leaves it as DBNull.
                                            rw.Item("Job Name") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "Sublevel" Then
                                            Sublevel = customerNode.text
                                        End If

                                    Next
                                    ' This is the inverse of table 2's filter. Any Sublevel text
                                    ' other than "0" is kept, so a record with no Sublevel node
                                    ' (text "") is kept too, while level "0" customers are
                                    ' dropped.
                                    If Not Sublevel = "0" Then
                                        rs.Rows.Add(rw)
                                    Else
                                        rw = Nothing
                                    End If
                                End If
                            Next
                        Else
                            rtl = objQB.GetCustomers(False)
                            If rtl Is Nothing Then
                                If objQB.NoRecsInQBTable Then
                                    fnMsg("There are no Jobs/Projects in the QuickBooks company file")
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    fnMsg("Error Getting Jobs/Projects List from QuickBooks")
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("Name")
                                rs.Columns.Add("Job Name")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    ' The non-XML path keeps sublevels above 0, matching the XML
                                    ' path for records that report a level.
                                    If rt.Sublevel.GetValue > 0 Then
                                        rw = rs.NewRow
                                        rw.Item("Job Name") = ""
                                        rw.Item("Name") = ""
                                        ' Job Name and Name default to empty strings and are
                                        ' replaced only when QuickBooks supplies a value.
                                        If Not rt.JobDesc Is Nothing Then rw.Item("Job Name") = rt.JobDesc.GetValue
                                        If Not rt.Name Is Nothing Then rw.Item("Name") = rt.Name.GetValue
                                        rw.Item("QBLinkID") = rt.ListID.GetValue
                                        rs.Rows.Add(rw)
                                    End If
                                Next i
                            End If
                        End If

                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "Name"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "Name"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            ' Captions go by index, Name at 0 and Job Desc at 1. QBLinkID, the
                            ' third column, is hidden by name.
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Name"
                            cmb.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Job Desc"

                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Name"
                            cmb2.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Job Desc"

                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                        End If
                    ' Invoices have no "AU" XML path. Every country uses the QBFC invoice list.
                    Case 5
                        Dim j As Int32
                        Dim rs As DataTable
                        Dim rw As DataRow
                        Dim rt As QBFC5Lib.IInvoiceRet
                        Dim rtl As QBFC5Lib.IInvoiceRetList

                        '   Flood Invoice Table W/ QB Data
                        rtl = objQB.GetInvoices
                        ' The Nothing handling matches the customer cases: an empty list returns
                        ' -1 and a failed request returns 0, each with a message.
                        If rtl Is Nothing Then
                            If objQB.NoRecsInQBTable Then
                                fnMsg("There are no Invoices in the QuickBooks company file")
                                gf_FloodCombo = -1
                                Exit Function
                            Else
                                fnMsg("Error Getting Invoice List from QuickBooks")
                                gf_FloodCombo = 0
                                Exit Function
                            End If
                        Else
                            rs = New DataTable

                            rs.Columns.Add("Invoice Number")
                            rs.Columns.Add("QBLinkID")

                            For j = 0 To rtl.Count - 1
                                rt = rtl.GetAt(j)
                                rw = rs.NewRow
                                rw.Item("Invoice Number") = ""
                                ' RefNumber, the invoice number, is shown and defaults to an empty
                                ' string when absent.
                                If Not rt.RefNumber Is Nothing Then rw.Item("Invoice Number") = rt.RefNumber.GetValue
                                ' Invoices are transactions, so the value kept is TxnID rather
                                ' than a ListID.
                                rw.Item("QBLinkID") = rt.TxnID.GetValue
                                rs.Rows.Add(rw)
                            Next j
                            If Not rs Is Nothing Then
                                cmb.DisplayMember = "Invoice Number"
                                cmb.ValueMember = "QBLinkID"
                                cmb2.DisplayMember = "Invoice Number"
                                cmb2.ValueMember = "QBLinkID"
                                cmb.DataSource = rs
                                cmb2.DataSource = rs
                                cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Inv Number"
                                cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Inv Number"
                                cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                                cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            End If
                        End If
                    ' Lists QuickBooks service items. The ActivityID column holds each item's
                    ' Name, and QBLinkID holds its ListID.
                    Case 6
                        '   Got Job Code Table
                        Dim rs As DataTable
                        Dim rw As DataRow

                        Dim rt As QBFC5Lib.IItemServiceRet
                        Dim rtl As QBFC5Lib.IItemServiceRetList
                        Dim i As Int32

                        rs = New DataTable

                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim itemServiceList As MSXML2.IXMLDOMNodeList
                            Dim itemServiceAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim itemServiceListAttribute As MSXML2.IXMLDOMNode
                            Dim itemServiceNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim xmlDocument As MSXML2.DOMDocument40


                            ' The response is searched for ItemServiceQueryRs, and only
                            ' ItemServiceRet children become rows.
                            ret = objQB.GetActivitiesUsingXML(True)

                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            itemServiceList = xmlDocument.getElementsByTagName("ItemServiceQueryRs")
                            itemServiceAttributes = itemServiceList.item(0).attributes
                            statusValue = CType(itemServiceAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the ItemService Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("ActivityID")
                            rs.Columns.Add("QBLinkID")

                            For Each itemServiceListAttribute In itemServiceList.item(0).childNodes
                                ' Parse itemServiceListAttribute and look for ItemServiceRet tags which identify
                                ' individual ItemServiceRet
                                If itemServiceListAttribute.nodeName = "ItemServiceRet" Then
                                    rw = rs.NewRow
                                    For Each itemServiceNode In itemServiceListAttribute.childNodes
                                        ' Output values
                                        If itemServiceNode.nodeName = "Name" Then
                                            ' The item's Name goes into ActivityID. That column is
                                            ' the display member, so the name is what the user
                                            ' sees.
                                            rw.Item("ActivityID") = itemServiceNode.text
                                        End If
                                        If itemServiceNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = itemServiceNode.text
                                        End If
                                    Next
                                    rs.Rows.Add(rw)
                                End If
                            Next
                        Else

                            ' A Nothing result is split with NoRecsInQBTable into -1 (no job
                            ' codes) or 0 (error), each with a message.
                            rtl = objQB.GetActivities(False)
                            If rtl Is Nothing Then
                                If objQB.NoRecsInQBTable Then
                                    fnMsg("There are no Job Codes in the QuickBooks company file")
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    fnMsg("Error Getting Job Codes List from QuickBooks")
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("ActivityID")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    rw = rs.NewRow
                                    rw.Item("ActivityID") = ""
                                    If Not rt.Name Is Nothing Then rw.Item("ActivityID") = rt.Name.GetValue
                                    rw.Item("QBLinkID") = rt.ListID.GetValue
                                    rs.Rows.Add(rw)
                                Next i

                            End If
                        End If

                        If Not rs Is Nothing Then
                            ' Column 0 is ActivityID, captioned "Service Item". QBLinkID is hidden
                            ' but remains the selected value.
                            cmb.DisplayMember = "ActivityID"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "ActivityID"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Service Item"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Service Item"
                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                        End If
                    ' Lists QuickBooks other-charge items under an expense caption. ExpID holds
                    ' the item's Name and QBLinkID its ListID.
                    Case 7
                        Dim rs As DataTable
                        Dim rw As DataRow

                        Dim rt As QBFC5Lib.IItemOtherChargeRet
                        Dim rtl As QBFC5Lib.IItemOtherChargeRetList
                        Dim i As Int32

                        rs = New DataTable

                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim itemOtherList As MSXML2.IXMLDOMNodeList
                            Dim itemOtherAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim itemOtherListAttribute As MSXML2.IXMLDOMNode
                            Dim itemOtherNode As MSXML2.IXMLDOMNode
                            Dim itemOtherChildNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim xmlDocument As MSXML2.DOMDocument40

                            ' The response is read for ItemOtherChargeQueryRs, and only
                            ' ItemOtherChargeRet children become rows.
                            ret = objQB.GetExpCodesUsingXML(True)

                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            itemOtherList = xmlDocument.getElementsByTagName("ItemOtherChargeQueryRs")
                            itemOtherAttributes = itemOtherList.item(0).attributes
                            statusValue = CType(itemOtherAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the ItemOtherCharge Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("ExpID")
                            rs.Columns.Add("QBLinkID")

                            For Each itemOtherListAttribute In itemOtherList.item(0).childNodes
                                ' Parse itemOtherListAttribute and look for ItemOtherChargeRet tags which identify
                                ' individual ItemOtherCharge
                                If itemOtherListAttribute.nodeName = "ItemOtherChargeRet" Then
                                    rw = rs.NewRow
                                    For Each itemOtherNode In itemOtherListAttribute.childNodes
                                        ' Output values
                                        If itemOtherNode.nodeName = "Name" Then
                                            ' The item's Name goes into ExpID, the display column.
                                            ' A missing Name leaves DBNull.
                                            rw.Item("ExpID") = itemOtherNode.text
                                        End If
                                        If itemOtherNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = itemOtherNode.text
                                        End If
                                    Next
                                    rs.Rows.Add(rw)
                                End If
                            Next

                        Else
                            ' Uses the same empty-versus-error split through NoRecsInQBTable as
                            ' the other list cases.
                            rtl = objQB.GetExpCodes(False)
                            If rtl Is Nothing Then
                                If objQB.NoRecsInQBTable Then
                                    fnMsg("There are no Expenses in the QuickBooks company file")
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    fnMsg("Error Getting Expense List from QuickBooks")
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("ExpID")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    rw = rs.NewRow
                                    rw.Item("ExpID") = ""
                                    If Not rt.Name Is Nothing Then rw.Item("ExpID") = rt.Name.GetValue
                                    rw.Item("QBLinkID") = rt.ListID.GetValue
                                    rs.Rows.Add(rw)
                                Next i

                            End If

                        End If


                        If Not rs Is Nothing Then
                            ' Binding follows the single-visible-column pattern, with ExpID shown
                            ' as "Expense Item".
                            cmb.DisplayMember = "ExpID"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "ExpID"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Expense Item"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Expense Item"
                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True

                        End If
                    ' Table numbers 8, 9, 10 and 13 have no code in the QuickBooks branch. The
                    ' combos stay cleared and 0 is returned.
                    Case 8
                        '   Got Account Table
                    Case 9
                        '   Got Division Table
                    Case 10
                        '   Got Managerial Table
                    Case 11
                        ' Lists QuickBooks vendors. Besides the filter pair, the same table also
                        ' feeds cmbInvVendorID.
                        Dim rs As DataTable
                        Dim rw As DataRow

                        Dim rt As QBFC5Lib.IVendorRet
                        Dim rtl As QBFC5Lib.IVendorRetList
                        Dim i As Int32

                        rs = New DataTable

                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim vendorList As MSXML2.IXMLDOMNodeList
                            Dim vendorAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim vendorListAttribute As MSXML2.IXMLDOMNode
                            Dim vendorNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim xmlDocument As MSXML2.DOMDocument40

                            ' The string returned by this call is searched for a VendorQueryRs
                            ' element. Rows are produced only if the response contains one with
                            ' statusCode "0".
                            ret = objQB.GetEmployeesUsingXML(True, True)

                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            vendorList = xmlDocument.getElementsByTagName("VendorQueryRs")
                            vendorAttributes = vendorList.item(0).attributes
                            statusValue = CType(vendorAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the Vendor Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("Name")
                            rs.Columns.Add("QBLinkID")

                            For Each vendorListAttribute In vendorList.item(0).childNodes
                                ' Parse vendorListAttribute and look for VendorRet tags which identify
                                ' individual vendors
                                If vendorListAttribute.nodeName = "VendorRet" Then
                                    rw = rs.NewRow
                                    For Each vendorNode In vendorListAttribute.childNodes
                                        ' Output values
                                        If vendorNode.nodeName = "Name" Then
                                            rw.Item("Name") = vendorNode.text
                                        End If
                                        If vendorNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = vendorNode.text
                                        End If
                                    Next
                                    rs.Rows.Add(rw)
                                End If
                            Next
                        Else
                            rtl = objQB.GetVendors(False)
                            If rtl Is Nothing Then
                                If objQB.NoRecsInQBTable Then
                                    fnMsg("There are no Vendors in the QuickBooks company file")
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    fnMsg("Error Getting Vendor List from QuickBooks")
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("Name")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    rw = rs.NewRow
                                    ' Name and ListID are read directly from each vendor record,
                                    ' with no empty-string default in this loop.
                                    rw.Item("Name") = rt.Name.GetValue
                                    rw.Item("QBLinkID") = rt.ListID.GetValue
                                    rs.Rows.Add(rw)
                                Next i
                            End If
                        End If
                        ' All three combos get the same DataTable, so the invoice vendor combo
                        ' always lists exactly the vendors shown in the filter pair.
                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "Name"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "Name"
                            cmb2.ValueMember = "QBLinkID"

                            cmbInvVendorID.DisplayMember = "Name"
                            cmbInvVendorID.ValueMember = "QBLinkID"

                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmbInvVendorID.DataSource = rs

                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Vendor Name"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Vendor Name"
                            cmbInvVendorID.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Vendor Name"

                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmbInvVendorID.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True

                            ' The Name column is sized to the combo's width, and the layout is set
                            ' to resize all columns to fit.
                            cmbInvVendorID.DisplayLayout.Bands(0).Columns("Name").Width = Me.cmbInvVendorID.Width
                            cmbInvVendorID.DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
                        End If
                    ' Lists QuickBooks accounts by Name, with ListID as the value.
                    Case 12
                        Dim rs As DataTable
                        Dim rw As DataRow

                        Dim rt As QBFC5Lib.IAccountRet
                        Dim rtl As QBFC5Lib.IAccountRetList
                        Dim i As Int32


                        rs = New DataTable

                        If gs_Country = "AU" Then
                            Dim ret As String
                            Dim customerList As MSXML2.IXMLDOMNodeList
                            Dim customerAttributes As MSXML2.IXMLDOMNamedNodeMap
                            Dim customerListAttribute As MSXML2.IXMLDOMNode
                            Dim customerNode As MSXML2.IXMLDOMNode
                            Dim customerChildNode As MSXML2.IXMLDOMNode
                            Dim statusValue As String
                            Dim success As Boolean
                            Dim xmlDocument As MSXML2.DOMDocument40

                            ' This call takes no arguments. Its response is read for
                            ' AccountQueryRs and AccountRet records.
                            ret = objQB.GetAccountsUsingXML


                            xmlDocument = New MSXML2.DOMDocument40
                            xmlDocument.async = False
                            ' Load the response string to the XML DOM object
                            success = xmlDocument.loadXML(ret)

                            ' If XML successfully parsed, parse the response string
                            If success = False Then
                                Exit Function
                            End If

                            customerList = xmlDocument.getElementsByTagName("AccountQueryRs")
                            customerAttributes = customerList.item(0).attributes
                            statusValue = CType(customerAttributes.getNamedItem("statusCode").nodeValue, System.String)
                            ' Check if the Account Query was successful
                            If Not statusValue = "0" Then
                                Exit Function
                            End If
                            ' Check if data exists, then parse that data
                            rs.Columns.Add("Name")
                            rs.Columns.Add("QBLinkID")

                            For Each customerListAttribute In customerList.item(0).childNodes
                                ' Parse customerListAttribute and look for AccountRet tags which identify
                                ' individual accounts
                                If customerListAttribute.nodeName = "AccountRet" Then
                                    rw = rs.NewRow
                                    For Each customerNode In customerListAttribute.childNodes
                                        ' Output values
                                        If customerNode.nodeName = "Name" Then
                                            rw.Item("Name") = customerNode.text
                                        End If
                                        If customerNode.nodeName = "ListID" Then
                                            rw.Item("QBLinkID") = customerNode.text
                                        End If

                                    Next
                                    ' Every AccountRet becomes a row. No sublevel or type filter
                                    ' is applied.
                                    rs.Rows.Add(rw)
                                End If
                            Next
                        Else
                            ' Unlike the other QuickBooks list cases, no message is shown here.
                            ' The return value alone, -1 for no records or 0 otherwise, reports
                            ' the outcome.
                            rtl = objQB.GetAccounts()
                            If rtl Is Nothing Then
                                If objQB.NoRecsInQBTable Then
                                    gf_FloodCombo = -1
                                    Exit Function
                                Else
                                    gf_FloodCombo = 0
                                    Exit Function
                                End If
                            Else
                                rs.Columns.Add("Name")
                                rs.Columns.Add("QBLinkID")

                                For i = 0 To rtl.Count - 1
                                    rt = rtl.GetAt(i)
                                    rw = rs.NewRow
                                    rw.Item("Name") = rt.Name.GetValue
                                    rw.Item("QBLinkID") = rt.ListID.GetValue
                                    rs.Rows.Add(rw)
                                Next i
                            End If

                        End If

                        If Not rs Is Nothing Then
                            cmb.DisplayMember = "Name"
                            cmb.ValueMember = "QBLinkID"
                            cmb2.DisplayMember = "Name"
                            cmb2.ValueMember = "QBLinkID"
                            cmb.DataSource = rs
                            cmb2.DataSource = rs
                            cmb.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Account Name"
                            cmb2.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Account Name"

                            ' The account combos show one visible column, "Account Name", with
                            ' QBLinkID hidden.
                            cmb.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True
                            cmb2.DisplayLayout.Bands(0).Columns("QBLinkID").Hidden = True

                        End If
                    Case 13
                        '   Got Employee Table
                End Select

        End Select
' Every path that reaches this label, including full success, returns 0. The -1 result comes only
' from the early Exit Function paths above.
ProcExit:
        ' Resuming past errors here keeps a failure during the exit steps from re-entering
        ' ProcError.
        On Error Resume Next
        gf_FloodCombo = 0
        Exit Function

ProcError:
        If Err.Number = 3704 Then   '   Table Does Not Exist
            ' Resume Next carries on with the statement after the one that failed. The fill
            ' continues, possibly leaving that part of the combo setup undone.
            Resume Next
        Else
            ' All other errors are passed to the shared handler with this function's name and a
            ' True flag, then control falls through to the cursor reset.
            Call gp_ErrHandler(Err.Number, Err.Description, "gf_FloodCombo", True)
        End If
        ' Restores the default mouse cursor, so a busy cursor set before the call does not stay
        ' after a failure.
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Resume ProcExit clears the error state and returns 0 through the common exit.
        Resume ProcExit
    End Function

End Class
