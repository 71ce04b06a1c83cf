' Formats the unlinked-records grid each time it lays itself out, so that the same grid can show
' whichever kind of record the form is working with. The only shared state is the form-level
' dmSelected value, which the handler reads when the layout event fires. dmSelected must therefore
' hold the right module before the grid is given its data, or the wrong branch runs against the
' wrong columns. Within a branch, columns are looked up by their string key, so every name used
' there must match a column in the data bound for that module. Renaming a field in the data means
' changing the matching key here too.
Partial Friend Class frmMainQBLink
    Inherits System.Windows.Forms.Form

#Region "UltraGrid"

#Region "UNLINKED LISTS"

#Region "UltraGridFormatting"
    ''' <summary>
    ''' Runs when the grid raises InitializeLayout, which Infragistics fires as a data source is
    ''' bound, and works only on band 0, the top-level rows. It first applies settings shared by
    ''' every module and then picks one branch of dmSelected. For each visible column it sets a
    ''' header caption and matching header and cell alignment. Where needed it also sets a pixel
    ''' width, a display format string, or hides key columns. Only the display changes; the
    ''' underlying column values are left alone.
    ''' </summary>
    Private Sub grdBQUnLinked_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdBQUnLinked.InitializeLayout
        'HIDES THE RED SQUARE HIGHLIGHT ON THE ROW
        e.Layout.Override.RowSelectorAppearance.ImageAlpha = Infragistics.Win.Alpha.Transparent

        ' This runs before the Select, so it applies to every module, including any module value
        ' with no Case below. The data bound for every module is therefore expected to carry an
        ' isActive column.
        e.Layout.Bands(0).Columns("isActive").Hidden = True

        ' A dmSelected value that matches no Case falls through with no further formatting. In
        ' that case the grid keeps its default captions, left as the raw field names, and its
        ' default alignment.
        Select Case dmSelected
            ' Activity rows show only the Description text; the key column is set up first and
            ' then hidden.
            Case mdlDecl.DataModule.Activity

                With e.Layout.Bands(0)
                    .Columns("ActivityID").Header.Caption = "ID"
                    .Columns("ActivityID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ActivityID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("Description").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("Description").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    ' Hiding comes after the caption and alignment are set. The "ID" caption and
                    ' left alignment only show if the column is made visible again.
                    .Columns("ActivityID").Hidden = True
                End With

            Case mdlDecl.DataModule.Client
                With e.Layout.Bands(0)
                    .Columns("ClientID").Header.Caption = "ID"
                    .Columns("ClientID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    ' The client key is hidden, while the name parts and Company stay visible to
                    ' the user.
                    .Columns("ClientID").Hidden = True

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    ' The middle-initial column is narrowed to 40 pixels because its header is
                    ' captioned "MI" and holds short values. The same width is used for the other
                    ' modules that have a middle name.
                    .Columns("MiddleName").Width = 40

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("Company").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("Company").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                End With

            ' Employee rows show the same name columns as Client, but with no Company column.
            Case mdlDecl.DataModule.Employee
                With e.Layout.Bands(0)
                    .Columns("EmployeeID").Header.Caption = "ID"
                    .Columns("EmployeeID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("EmployeeID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("EmployeeID").Hidden = True

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").Width = 40

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    ' isActive was already hidden for every module before the Select, so this line
                    ' leaves the Employee layout unchanged.
                    .Columns("isActive").Hidden = True
                End With

            ' Expense is the only module whose key stays visible: ExpenseID is captioned "Code"
            ' and Description is captioned "Name".
            Case mdlDecl.DataModule.Expense
                With e.Layout.Bands(0)
                    .Columns("ExpenseID").Header.Caption = "Code"
                    .Columns("ExpenseID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ExpenseID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("Description").Header.Caption = "Name"
                    .Columns("Description").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("Description").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    ' Account_Code_Id is hidden, so expense rows show only the code and the name.
                    .Columns("Account_Code_Id").Hidden = True
                End With

            ' Invoice rows hide both keys, TransactionID and ProjectID. They show the date, the
            ' invoice number and two money columns.
            Case mdlDecl.DataModule.Invoice
                With e.Layout.Bands(0)

                    .Columns("TransactionID").Hidden = True

                    ' Dates are centered and set to a fixed 85-pixel width. The same treatment is
                    ' used for the Payment Date and the TimeEntry TEDate columns.
                    .Columns("Date").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("Date").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("Date").Width = 85

                    .Columns("InvoiceNum").Header.Caption = "Invoice #"
                    .Columns("InvoiceNum").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("InvoiceNum").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ServiceAmt").Header.Caption = "Service Amt"
                    ' Money columns are right-aligned so that amounts line up by their digits.
                    .Columns("ServiceAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("ServiceAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    ' Format takes a .NET format string and changes only how the cell value is
                    ' displayed, not the value itself. Both Invoice amounts and the Payment Amount
                    ' share the CurrencyFormat defined in mdlDecl.Global, so changing it there
                    ' changes all three.
                    .Columns("ServiceAmt").Format = mdlDecl.[Global].CurrencyFormat

                    .Columns("InvoiceAmt").Header.Caption = "Invoice Amt"
                    .Columns("InvoiceAmt").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("InvoiceAmt").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("InvoiceAmt").Format = mdlDecl.[Global].CurrencyFormat

                    .Columns("ProjectID").Header.Caption = "Project ID"
                    ' The caption and alignment set on either side of this line apply only if the
                    ' column is shown again.
                    .Columns("ProjectID").Hidden = True
                    .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                End With

            ' Payment rows show the date, the amount and the client's name and company fields. The
            ' payment and client keys are hidden.
            Case mdlDecl.DataModule.Payment
                With e.Layout.Bands(0)
                    .Columns("PayID").Hidden = True

                    .Columns("Date").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("Date").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("Date").Width = 85

                    .Columns("Amount").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("Amount").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("Amount").Format = mdlDecl.[Global].CurrencyFormat

                    .Columns("ClientID").Header.Caption = "Client ID"
                    .Columns("ClientID").Hidden = True
                    .Columns("ClientID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ClientFirstName").Header.Caption = "Client First Name"
                    .Columns("ClientFirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientFirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ClientMiddleName").Header.Caption = "Client MI"
                    .Columns("ClientMiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientMiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientMiddleName").Width = 40

                    .Columns("ClientLastName").Header.Caption = "Client Last Name"
                    .Columns("ClientLastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientLastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ClientCompany").Header.Caption = "Client Company"
                    .Columns("ClientCompany").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientCompany").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    ' isFromRetainer is hidden here in addition to the isActive column hidden
                    ' before the Select.
                    .Columns("isFromRetainer").Hidden = True
                End With

            ' Project rows show the project name, number and parent, along with the client's
            ' company and name parts.
            Case mdlDecl.DataModule.Project
                With e.Layout.Bands(0)
                    ' ProjectID gets a caption and alignment here but is hidden at the end of this
                    ' branch. The same pattern is used for ClientID.
                    .Columns("ProjectID").Header.Caption = "ID"
                    .Columns("ProjectID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ProjectID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("Name").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("Name").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("Company").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("Company").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").Width = 40

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ProjectNumber").Header.Caption = "Project Number"
                    .Columns("ProjectNumber").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ProjectNumber").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ParentProject").Header.Caption = "Parent Project"
                    .Columns("ParentProject").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ParentProject").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ClientID").Header.Caption = "Client ID"
                    .Columns("ClientID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ClientID").Hidden = True
                    ' ProjectID is hidden here, after ClientID. The caption set for it at the top
                    ' of the branch only shows if the column is made visible again.
                    .Columns("ProjectID").Hidden = True
                End With

            ' Time entries show the employee name, activity, project name, date and hours. The
            ' TEID key is hidden.
            Case mdlDecl.DataModule.TimeEntry
                With e.Layout.Bands(0)
                    .Columns("TEID").Hidden = True

                    .Columns("EmpName").Header.Caption = "Employee Name"
                    .Columns("EmpName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("EmpName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    ' ActivityDesc is captioned "Job Code Name" rather than taking its caption
                    ' from the field name.
                    .Columns("ActivityDesc").Header.Caption = "Job Code Name"
                    .Columns("ActivityDesc").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ActivityDesc").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("ProjectName").Header.Caption = "Project Name"
                    .Columns("ProjectName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("ProjectName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("TEDate").Header.Caption = "Date"
                    .Columns("TEDate").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("TEDate").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
                    .Columns("TEDate").Width = 85

                    .Columns("TEHours").Header.Caption = "Hours"
                    .Columns("TEHours").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Right
                    .Columns("TEHours").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                    ' Hours use NumberFormat instead of the currency format, and are right-aligned
                    ' like the money columns.
                    .Columns("TEHours").Format = mdlDecl.[Global].NumberFormat
                End With
            ' Vendor rows use the same hidden key and name-part layout as Employee.
            Case mdlDecl.DataModule.Vendor
                With e.Layout.Bands(0)
                    .Columns("VendorID").Header.Caption = "ID"
                    .Columns("VendorID").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("VendorID").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("VendorID").Hidden = True

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("MiddleName").Width = 40

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                End With

        End Select
    End Sub
#End Region
#End Region

#End Region

End Class
