#Region "Imports"

Imports PelviDor.mdlDecl
Imports PelviDor.mdlCommon
Imports Microsoft.Win32
Imports Infragistics.Win

#End Region

Partial Friend Class frmMainQBLink
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when grdLinked binds a data source, and shapes band 0 for whichever module is in
    ''' dmSelected. dmSelected must be set before the data source is assigned, because the layout is
    ''' chosen from it here. Only the top band is configured, so any child band keeps the grid
    ''' defaults.
    ''' </summary>
    Private Sub grdLinked_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles grdLinked.InitializeLayout
        ' e.Layout is the layout object the grid hands over for the data source being bound. Every
        ' setting made through it applies to grdLinked's current binding, not to a saved layout.
        ' The statements in this first With block run for every module, before the Select Case
        ' below picks a branch.
        With e.Layout

            ' Makes any image in the row selectors transparent, leaving the selector column blank.
            .Override.RowSelectorAppearance.ImageAlpha = Infragistics.Win.Alpha.Transparent

            ' Both groups must exist before any column is assigned to them, because every branch
            ' below looks them up by these keys. The keys are fixed strings and the visible
            ' captions are set per module, so changing a key here means changing every
            ' .Groups(...) lookup in the method.
            .Bands(0).Groups.Add("ArchiOffice")
            ' Groups.Add is given only a key, so neither group has a module-specific caption until
            ' a branch below sets Header.Caption. If dmSelected matches no Case, both groups keep
            ' whatever caption the grid gives them by default.
            .Bands(0).Groups.Add("QuickBooks")

            ' Only the QuickBooks group header gets a gradient. It is the main visual cue for
            ' which side of the grid a field comes from.
            With .Bands(0).Groups("QuickBooks").Header.Appearance
                ' With a Vertical gradient, BackColor is the colour at the top of the header and
                ' BackColor2 the colour at the bottom. The QuickBooks group header therefore
                ' blends from white at the top to light steel blue at the bottom.
                .BackColor = Color.White
                ' This end colour is a named colour. The per-column QuickBooks headers below end
                ' in a packed ARGB value instead, so the group header and its column headers are
                ' styled independently.
                .BackColor2 = Color.LightSteelBlue
                ' All three properties in this block are needed for the blend to show.
                ' BackGradientStyle picks the direction, and without it only BackColor would paint
                ' the header.
                .BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
            End With

        End With

        ' Each branch refers to columns by their field names. The data source bound for that
        ' module must supply every column named in its branch, or the lookup fails during layout.
        ' A module with no branch here is left ungrouped and shows the grid defaults.
        Select Case dmSelected
            ' The job code layout is the narrowest one. Of the six columns this branch names, only
            ' Description and QBName stay visible. ActivityID, QBLinkID, isActive and isQBActive
            ' are all set to Hidden.
            Case DataModule.Activity
                ' Every .Columns and .Groups call in this block is resolved against band 0. A
                ' field must therefore be in the top-level table of the bound source for its
                ' lookup to find it.
                With e.Layout.Bands(0)
                    ' The left caption is built from gs_AppName at run time, while the group key
                    ' stays "ArchiOffice". Lookups therefore never depend on the product name.
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Job Codes"
                    ' The QuickBooks caption is a literal, unlike the left caption above. It reads
                    ' the same whatever gs_AppName holds.
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Service Items"

                    ' The caption and alignment are set even though the column is hidden below.
                    ' They take effect if the column is ever shown again.
                    .Columns("ActivityID").Header.Caption = "ID"
                    ' Header.Appearance and CellAppearance are separate objects, so aligning a
                    ' column takes two assignments. Setting only one would leave the header text
                    ' and the cell values aligned differently.
                    .Columns("ActivityID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ActivityID").CellAppearance.TextHAlign = HAlign.Left
                    ' Setting .Group places the column under that group's header. The group is
                    ' fetched by its key string on each assignment, so every assignment depends on
                    ' the two keys added before the Select Case.
                    .Columns("ActivityID").Group = .Groups("ArchiOffice")
                    ' The key column is hidden but still placed in the ArchiOffice group. This
                    ' keeps every field on its own side of the grid.
                    .Columns("ActivityID").Hidden = True

                    ' Description has no caption assignment in this branch, so its header shows
                    ' the column's key. The Expense branch captions the same field "Name".
                    .Columns("Description").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Description").CellAppearance.TextHAlign = HAlign.Left
                    ' Description is the only visible column on the ArchiOffice side of this
                    ' layout, because ActivityID above and isActive below are hidden.
                    .Columns("Description").Group = .Groups("ArchiOffice")

                    ' The caption only changes what the header shows. Every later lookup in this
                    ' branch still uses the key "QBName".
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = HAlign.Left
                    ' A light yellow cell background on a column marks it as QuickBooks data.
                    ' Every QB column in each module repeats this, so a new QB column needs it too
                    ' to stay consistent.
                    .Columns("QBName").CellAppearance.BackColor = Color.LightYellow
                    ' QBName is the only visible QuickBooks column in this layout. It is the one
                    ' column here that gets both the yellow cells and the diagonal header
                    ' gradient.
                    .Columns("QBName").Group = .Groups("QuickBooks")

                    ' The same header gradient is applied to every QuickBooks column header across
                    ' all modules. The end colour value must be kept in step wherever it repeats.
                    With .Columns("QBName").Header.Appearance
                        ' SystemColors.Control follows the user's Windows colour scheme. The start
                        ' of this gradient can therefore differ between machines, while the end
                        ' colour set next is fixed.
                        .BackColor = SystemColors.Control
                        ' FromArgb with a single Integer reads the value as packed alpha, red,
                        ' green and blue bytes. The same literal is repeated in every QuickBooks
                        ' column header in the later branches.
                        .BackColor2 = Color.FromArgb(-2828614)
                        ' ForwardDiagonal blends the two colours diagonally across the header.
                        ' Column headers on the QuickBooks side therefore run in a different
                        ' direction from the Vertical gradient on the QuickBooks group header.
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' The link and active flags are hidden, and each sits with the system it
                    ' describes. isActive goes on the ArchiOffice side and isQBActive and QBLinkID
                    ' on the QuickBooks side.
                    .Columns("QBLinkID").Hidden = True
                    ' Hidden and Group are independent settings, so the order of the two lines in
                    ' each pair has no effect. The branches themselves set Hidden both before and
                    ' after Group.
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")
                    .Columns("isActive").Hidden = True
                    .Columns("isActive").Group = .Groups("ArchiOffice")
                    .Columns("isQBActive").Hidden = True
                    .Columns("isQBActive").Group = .Groups("QuickBooks")

                End With
            ' Clients are compared by name parts and company. The QuickBooks side has a matching
            ' column for each ArchiOffice field so values line up across the two groups.
            Case DataModule.Client
                ' The client layout names five ArchiOffice columns: ClientID (hidden), FirstName,
                ' MiddleName, LastName and Company. It names six QuickBooks columns: QBName,
                ' QBFirstName, QBMiddleName, QBLastName, QBCompany and QBLinkID (hidden).
                With e.Layout.Bands(0)
                    ' If gs_AppName held "App", this header would read "App Clients". The
                    ' separating space comes from the literal, not from gs_AppName.
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Clients"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Customers"

                    .Columns("ClientID").Header.Caption = "ID"
                    .Columns("ClientID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").Group = .Groups("ArchiOffice")
                    .Columns("ClientID").Hidden = True

                    ' The captions insert the space a reader expects, so the FirstName key is
                    ' shown as "First Name". Lookups keep using the unspaced key.
                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").Group = .Groups("ArchiOffice")

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = HAlign.Left
                    ' Middle-initial columns are fixed at 40 on both sides. They hold one or two
                    ' characters, and the same width keeps the paired columns aligned.
                    .Columns("MiddleName").Width = 40
                    ' MiddleName is grouped after its width is set. These settings do not depend
                    ' on one another, so their order within the column does not matter.
                    .Columns("MiddleName").Group = .Groups("ArchiOffice")

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("LastName").Group = .Groups("ArchiOffice")

                    ' Company keeps its key as the header in this branch. The Vendor branch
                    ' assigns the same text explicitly, and either way the header reads "Company".
                    .Columns("Company").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Company").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("Company").Group = .Groups("ArchiOffice")

                    ' For clients, QBName sits beside the separate QB name parts. This shows both
                    ' the QuickBooks full name and its pieces.
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBName").Group = .Groups("QuickBooks")

                    ' Each column has its own Header.Appearance object. Every QB column therefore
                    ' needs its own copy of this three-line gradient block; setting it on one
                    ' column does not carry over to the others.
                    With .Columns("QBName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' Each QB name part gets the same settings: caption, header and cell
                    ' alignment, yellow cells, the QuickBooks group and the header gradient. The
                    ' parts are configured in the same order as their ArchiOffice counterparts
                    ' above.
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBFirstName").Group = .Groups("QuickBooks")

                    With .Columns("QBFirstName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = HAlign.Left
                    ' QBMiddleName gets the same width of 40 as MiddleName, so the two initial
                    ' columns are the same width in their groups.
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBMiddleName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBMiddleName").Group = .Groups("QuickBooks")

                    With .Columns("QBMiddleName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBLastName").Group = .Groups("QuickBooks")

                    With .Columns("QBLastName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBCompany is captioned "QB Company Name", while its ArchiOffice partner
                    ' Company shows only its key. The paired headers differ in wording even though
                    ' they hold matching data.
                    .Columns("QBCompany").Header.Caption = "QB Company Name"
                    .Columns("QBCompany").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBCompany").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBCompany").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBCompany").Group = .Groups("QuickBooks")

                    With .Columns("QBCompany").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' Unlike the job code and employee layouts, this branch does not configure any
                    ' isActive or isQBActive columns.
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")

                End With
            ' Employees have no company field, so only the name parts are paired here.
            Case DataModule.Employee
                ' The employee layout pairs the same three name parts as the client layout on both
                ' sides, but has no Company, QBCompany or QBName. The three hidden flags from the
                ' job code layout appear again at the end of this branch.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Employees"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Employees"

                    .Columns("EmployeeID").Header.Caption = "ID"
                    .Columns("EmployeeID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("EmployeeID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("EmployeeID").Group = .Groups("ArchiOffice")
                    ' EmployeeID is hidden after it is captioned and grouped. As in the other
                    ' modules, it keeps its place in the ArchiOffice group.
                    .Columns("EmployeeID").Hidden = True

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").Group = .Groups("ArchiOffice")

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").Width = 40
                    .Columns("MiddleName").Group = .Groups("ArchiOffice")

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("LastName").Group = .Groups("ArchiOffice")

                    ' Without a QBName column, QBFirstName is the first QuickBooks column this
                    ' branch configures. Its gradient block is the same as in the client branch.
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBFirstName").Group = .Groups("QuickBooks")

                    With .Columns("QBFirstName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = HAlign.Left
                    ' This is the same width of 40 used for MiddleName above, so the initial
                    ' columns match across the two groups here too.
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBMiddleName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBMiddleName").Group = .Groups("QuickBooks")

                    With .Columns("QBMiddleName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBLastName").Group = .Groups("QuickBooks")

                    With .Columns("QBLastName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' These closing hidden columns match the job code branch exactly: QBLinkID and
                    ' isQBActive in the QuickBooks group, and isActive in the ArchiOffice group.
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")
                    .Columns("isActive").Hidden = True
                    .Columns("isActive").Group = .Groups("ArchiOffice")
                    .Columns("isQBActive").Hidden = True
                    .Columns("isQBActive").Group = .Groups("QuickBooks")

                End With
            ' In this module the ArchiOffice side holds account codes and the QuickBooks side
            ' holds Other Charge items.
            Case DataModule.Expense
                ' The expense layout shows two ArchiOffice columns, ExpenseID and Description,
                ' against one visible QuickBooks column, QBName. QBLinkID and Account_Code_Id are
                ' named but hidden.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Account Codes"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Other Charge Items"

                    ' ExpenseID stays visible with the caption "Code", unlike the ID columns of
                    ' the other modules. Here the ID doubles as the code the user reads.
                    .Columns("ExpenseID").Header.Caption = "Code"
                    .Columns("ExpenseID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ExpenseID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ExpenseID").Group = .Groups("ArchiOffice")

                    ' The same Description key is shown as "Name" here, while the job code layout
                    ' leaves it uncaptioned. A caption belongs to the layout being built, not to
                    ' the field.
                    .Columns("Description").Header.Caption = "Name"
                    .Columns("Description").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Description").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("Description").Group = .Groups("ArchiOffice")

                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBName").Group = .Groups("QuickBooks")

                    ' This is the only header gradient block in the expense branch, because QBName
                    ' is the only visible QuickBooks column here.
                    With .Columns("QBName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")
                    ' Account_Code_Id is hidden and sits in the QuickBooks group.
                    .Columns("Account_Code_Id").Hidden = True
                    .Columns("Account_Code_Id").Group = .Groups("QuickBooks")

                End With
            ' Invoices are matched by date, number and amounts. Dates are centred and money
            ' right-aligned on both sides so paired values line up.
            Case DataModule.Invoice
                ' The invoice layout lines up four visible ArchiOffice columns (Date, InvoiceNum,
                ' ServiceAmt, InvoiceAmt) with QBDate, QBInvoiceNum, QBSubTotal and QBInvoiceAmt.
                ' QBProjectName has no visible ArchiOffice partner because ProjectID is hidden.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Invoices"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Invoices"

                    ' TransactionID carries no caption or alignment because it is always hidden in
                    ' this layout.
                    .Columns("TransactionID").Hidden = True
                    .Columns("TransactionID").Group = .Groups("ArchiOffice")

                    ' Date has no caption assignment, so its header shows the key "Date". Only its
                    ' QuickBooks partner gets an explicit caption, "QB Date".
                    .Columns("Date").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("Date").CellAppearance.TextHAlign = HAlign.Center
                    ' Date columns are fixed at 85 on both sides so the ArchiOffice and QuickBooks
                    ' dates sit at the same width.
                    .Columns("Date").Width = 85
                    .Columns("Date").Group = .Groups("ArchiOffice")

                    ' The "#" is plain caption text. The column is still found by the key
                    ' InvoiceNum.
                    .Columns("InvoiceNum").Header.Caption = "Invoice #"
                    .Columns("InvoiceNum").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("InvoiceNum").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("InvoiceNum").Group = .Groups("ArchiOffice")

                    .Columns("ServiceAmt").Header.Caption = "Service Amt"
                    ' Right alignment is applied to both header and cells, so the "Service Amt"
                    ' header sits over the right edge of the figures, where the final digits of
                    ' each formatted amount line up.
                    .Columns("ServiceAmt").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("ServiceAmt").CellAppearance.TextHAlign = HAlign.Right
                    ' CurrencyFormat and NumberFormat are format strings applied when the cell is
                    ' drawn. They change only the display, not the stored value, and only take
                    ' effect when the column holds a numeric type.
                    .Columns("ServiceAmt").Format = CurrencyFormat
                    .Columns("ServiceAmt").Group = .Groups("ArchiOffice")

                    .Columns("InvoiceAmt").Header.Caption = "Invoice Amt"
                    .Columns("InvoiceAmt").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("InvoiceAmt").CellAppearance.TextHAlign = HAlign.Right
                    ' InvoiceAmt uses the same format and alignment as ServiceAmt, so both
                    ' ArchiOffice amounts in a row are displayed the same way.
                    .Columns("InvoiceAmt").Format = CurrencyFormat
                    .Columns("InvoiceAmt").Group = .Groups("ArchiOffice")

                    ' The project ID is hidden in the invoice layout. The QuickBooks side shows a
                    ' job name (QBProjectName) instead of an ID.
                    .Columns("ProjectID").Header.Caption = "Project ID"
                    ' Hidden is set here before the alignment lines. The alignment is still stored
                    ' on the column and applies if the column is shown again.
                    .Columns("ProjectID").Hidden = True
                    .Columns("ProjectID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ProjectID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ProjectID").Group = .Groups("ArchiOffice")

                    ' The QB date is formatted the same way as the ArchiOffice date column above:
                    ' centred and 85 wide.
                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = HAlign.Center
                    ' The yellow background is set before Width. These assignments are
                    ' independent, so their order has no effect on the result.
                    .Columns("QBDate").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBDate").Width = 85
                    .Columns("QBDate").Group = .Groups("QuickBooks")

                    With .Columns("QBDate").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBInvoiceNum").Header.Caption = "QB Invoice #"
                    .Columns("QBInvoiceNum").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBInvoiceNum").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBInvoiceNum").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBInvoiceNum").Group = .Groups("QuickBooks")

                    With .Columns("QBInvoiceNum").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBSubTotal is the QuickBooks counterpart to the ArchiOffice service amount.
                    ' QBInvoiceAmt below pairs with the invoice amount.
                    .Columns("QBSubTotal").Header.Caption = "QB SubTotal"
                    .Columns("QBSubTotal").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("QBSubTotal").CellAppearance.TextHAlign = HAlign.Right
                    ' QBSubTotal uses CurrencyFormat like ServiceAmt, so the subtotal and the
                    ' service amount display in the same style across the two groups.
                    .Columns("QBSubTotal").Format = CurrencyFormat
                    .Columns("QBSubTotal").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBSubTotal").Group = .Groups("QuickBooks")

                    With .Columns("QBSubTotal").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBInvoiceAmt has the same right alignment and currency format as InvoiceAmt,
                    ' so the two totals for an invoice can be compared digit for digit.
                    .Columns("QBInvoiceAmt").Header.Caption = "QB Invoice Amt"
                    .Columns("QBInvoiceAmt").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("QBInvoiceAmt").CellAppearance.TextHAlign = HAlign.Right
                    .Columns("QBInvoiceAmt").Format = CurrencyFormat
                    .Columns("QBInvoiceAmt").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBInvoiceAmt").Group = .Groups("QuickBooks")

                    With .Columns("QBInvoiceAmt").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' The caption calls this column a job, the word the Project branch also uses
                    ' in its "QuickBooks Jobs" group caption. The Time branch captions the same
                    ' key "QB Job".
                    .Columns("QBProjectName").Header.Caption = "QB Job Name"
                    .Columns("QBProjectName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBProjectName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBProjectName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBProjectName").Group = .Groups("QuickBooks")

                    With .Columns("QBProjectName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBLinkID is the only hidden QuickBooks column in the invoice layout. Every
                    ' QuickBooks column this branch names before it stays visible.
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")

                End With
            ' Payments are compared by date, amount and the paying client. The QuickBooks side
            ' shows a single Customer/Job name against the ArchiOffice name parts.
            Case DataModule.Payment
                ' On the ArchiOffice side, the payment layout hides PayID, isFromRetainer and
                ' ClientID and shows Date, Amount and four client name columns. The QuickBooks
                ' side shows QBDate, QBAmount and QBClientName, and hides QBLinkID.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Payments"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Payments"

                    ' PayID and isFromRetainer are hidden and stay in the ArchiOffice group.
                    .Columns("PayID").Hidden = True
                    .Columns("PayID").Group = .Groups("ArchiOffice")
                    .Columns("isFromRetainer").Hidden = True
                    .Columns("isFromRetainer").Group = .Groups("ArchiOffice")

                    ' The date uses the same centring and width of 85 as the invoice layout, so
                    ' dates look the same in both modules.
                    .Columns("Date").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("Date").CellAppearance.TextHAlign = HAlign.Center
                    .Columns("Date").Width = 85
                    .Columns("Date").Group = .Groups("ArchiOffice")

                    ' Amount has no caption, so its header shows the key "Amount". Its partner is
                    ' captioned "QB Amount".
                    .Columns("Amount").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("Amount").CellAppearance.TextHAlign = HAlign.Right
                    .Columns("Amount").Format = CurrencyFormat
                    .Columns("Amount").Group = .Groups("ArchiOffice")

                    ' ClientID has a caption and alignment but is hidden. Rows are shown by client
                    ' name and company instead.
                    .Columns("ClientID").Header.Caption = "Client ID"
                    .Columns("ClientID").Hidden = True
                    .Columns("ClientID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").Group = .Groups("ArchiOffice")

                    ' The Client prefix in these keys is kept in the captions, for example "Client
                    ' First Name". This sets them apart from the plain FirstName and LastName
                    ' headers in other layouts.
                    .Columns("ClientFirstName").Header.Caption = "Client First Name"
                    .Columns("ClientFirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientFirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientFirstName").Group = .Groups("ArchiOffice")

                    .Columns("ClientMiddleName").Header.Caption = "Client MI"
                    .Columns("ClientMiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientMiddleName").CellAppearance.TextHAlign = HAlign.Left
                    ' ClientMiddleName gets the same width of 40 as the other middle-initial
                    ' columns, although its caption "Client MI" is longer than "MI".
                    .Columns("ClientMiddleName").Width = 40
                    .Columns("ClientMiddleName").Group = .Groups("ArchiOffice")

                    .Columns("ClientLastName").Header.Caption = "Client Last Name"
                    .Columns("ClientLastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientLastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientLastName").Group = .Groups("ArchiOffice")

                    .Columns("ClientCompany").Header.Caption = "Client Company"
                    .Columns("ClientCompany").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientCompany").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientCompany").Group = .Groups("ArchiOffice")

                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = HAlign.Center
                    .Columns("QBDate").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBDate").Width = 85
                    .Columns("QBDate").Group = .Groups("QuickBooks")

                    With .Columns("QBDate").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBAmount mirrors Amount: right-aligned header and cells with CurrencyFormat.
                    ' The two payment amounts therefore line up when read across a row.
                    .Columns("QBAmount").Header.Caption = "QB Amount"
                    .Columns("QBAmount").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("QBAmount").CellAppearance.TextHAlign = HAlign.Right
                    .Columns("QBAmount").Format = CurrencyFormat
                    .Columns("QBAmount").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBAmount").Group = .Groups("QuickBooks")

                    With .Columns("QBAmount").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' The QuickBooks side of a payment has one combined Customer/Job field. The
                    ' ArchiOffice client name parts have no one-to-one counterpart here.
                    .Columns("QBClientName").Header.Caption = "QB Customer/Job"
                    .Columns("QBClientName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBClientName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBClientName").CellAppearance.BackColor = Color.LightYellow
                    ' QBClientName is the last visible QuickBooks column in the payment layout.
                    ' Its yellow cells and gradient header match the other QB columns.
                    .Columns("QBClientName").Group = .Groups("QuickBooks")

                    With .Columns("QBClientName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")

                End With
            ' Projects show the ArchiOffice number, client name and parent project. The QuickBooks
            ' side shows the job name, customer, contact name parts and parent job.
            Case DataModule.Project
                ' The project layout is the widest. It names ten ArchiOffice columns (ProjectID,
                ' ClientID and isActive hidden) and nine QuickBooks columns (QBLinkID and
                ' isQBActive hidden), so seven columns stay visible on each side.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Projects"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Jobs"

                    .Columns("ProjectID").Header.Caption = "ID"
                    .Columns("ProjectID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ProjectID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ProjectID").Group = .Groups("ArchiOffice")
                    .Columns("ProjectID").Hidden = True

                    ' Name has no caption, so its header shows the key "Name". ProjectNumber just
                    ' below gets an explicit "Project Number".
                    .Columns("Name").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Name").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("Name").Group = .Groups("ArchiOffice")

                    .Columns("ProjectNumber").Header.Caption = "Project Number"
                    .Columns("ProjectNumber").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ProjectNumber").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ProjectNumber").Group = .Groups("ArchiOffice")

                    ' As in the client layout, Company keeps its key as the header. Its QuickBooks
                    ' partner, QBCompany, is captioned "QB Company Name".
                    .Columns("Company").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Company").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("Company").Group = .Groups("ArchiOffice")

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").Group = .Groups("ArchiOffice")

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").Width = 40
                    .Columns("MiddleName").Group = .Groups("ArchiOffice")

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("LastName").Group = .Groups("ArchiOffice")

                    ' The field name BQParentProject is used as it stands. Its caption labels it
                    ' as the ArchiOffice parent project, and it pairs with QBParentProject on the
                    ' QuickBooks side.
                    .Columns("BQParentProject").Header.Caption = "AO Parent Project"
                    .Columns("BQParentProject").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("BQParentProject").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("BQParentProject").Group = .Groups("ArchiOffice")

                    ' ClientID is kept in the layout but hidden. Client details are shown through
                    ' Company and the name parts.
                    .Columns("ClientID").Header.Caption = "Client ID"
                    .Columns("ClientID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ClientID").Group = .Groups("ArchiOffice")
                    .Columns("ClientID").Hidden = True

                    ' QBName is captioned "QB Name", as in the job code, client, expense and
                    ' vendor layouts, so the same key gets the same header in every branch that
                    ' uses it.
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBName").Group = .Groups("QuickBooks")

                    With .Columns("QBName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBCompany").Header.Caption = "QB Company Name"
                    .Columns("QBCompany").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBCompany").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBCompany").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBCompany").Group = .Groups("QuickBooks")

                    With .Columns("QBCompany").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With


                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBFirstName").Group = .Groups("QuickBooks")

                    With .Columns("QBFirstName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBMiddleName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBMiddleName").Group = .Groups("QuickBooks")

                    With .Columns("QBMiddleName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBLastName").Group = .Groups("QuickBooks")

                    With .Columns("QBLastName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBCustomerName is the QuickBooks customer that owns the job. It sits beside
                    ' the ArchiOffice Company and name columns.
                    .Columns("QBCustomerName").Header.Caption = "QB Cust Name"
                    .Columns("QBCustomerName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBCustomerName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBCustomerName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBCustomerName").Group = .Groups("QuickBooks")

                    With .Columns("QBCustomerName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBParentProject pairs with BQParentProject above. The captions "AO Parent
                    ' Project" and "QB Parent Project" make the pairing visible even though the
                    ' two keys differ by more than a prefix.
                    .Columns("QBParentProject").Header.Caption = "QB Parent Project"
                    .Columns("QBParentProject").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBParentProject").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBParentProject").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBParentProject").Group = .Groups("QuickBooks")

                    With .Columns("QBParentProject").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' These lines hide QBLinkID, isActive and isQBActive.
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")
                    .Columns("isActive").Hidden = True
                    .Columns("isActive").Group = .Groups("ArchiOffice")
                    .Columns("isQBActive").Hidden = True
                    .Columns("isQBActive").Group = .Groups("QuickBooks")

                End With
            ' Time records are compared by employee, job code, project, date and hours. Each
            ' ArchiOffice field has a QuickBooks counterpart in the same order.
            Case DataModule.TimeEntry
                ' The time layout hides TEID and shows EmpName, ActivityDesc, ProjectName, TEDate
                ' and TEHours. It pairs them in order with QBEmpName, QBActivityDesc,
                ' QBProjectName, QBDate and QBHrs, and hides QBLinkID.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Time records"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Time records"

                    ' TEID is the hidden key of the time record.
                    .Columns("TEID").Hidden = True
                    .Columns("TEID").Group = .Groups("ArchiOffice")

                    ' The employee appears here as one EmpName column rather than name parts,
                    ' matched by the single QBEmpName on the QuickBooks side.
                    .Columns("EmpName").Header.Caption = "Employee Name"
                    .Columns("EmpName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("EmpName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("EmpName").Group = .Groups("ArchiOffice")

                    .Columns("ActivityDesc").Header.Caption = "Job Code Name"
                    .Columns("ActivityDesc").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ActivityDesc").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ActivityDesc").Group = .Groups("ArchiOffice")

                    .Columns("ProjectName").Header.Caption = "Project Name"
                    .Columns("ProjectName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("ProjectName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("ProjectName").Group = .Groups("ArchiOffice")

                    ' TEDate is captioned "Date", so its header reads the same as the uncaptioned
                    ' Date columns in the invoice and payment layouts. It also gets the same
                    ' centring and width of 85.
                    .Columns("TEDate").Header.Caption = "Date"
                    .Columns("TEDate").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("TEDate").CellAppearance.TextHAlign = HAlign.Center
                    .Columns("TEDate").Width = 85
                    .Columns("TEDate").Group = .Groups("ArchiOffice")

                    ' TEHours is right-aligned like the money columns, but it is formatted with
                    ' NumberFormat rather than CurrencyFormat.
                    .Columns("TEHours").Header.Caption = "Hours"
                    .Columns("TEHours").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("TEHours").CellAppearance.TextHAlign = HAlign.Right
                    ' Hours use NumberFormat rather than CurrencyFormat on both sides, so
                    ' ArchiOffice and QuickBooks hours display alike.
                    .Columns("TEHours").Format = NumberFormat
                    .Columns("TEHours").Group = .Groups("ArchiOffice")

                    .Columns("QBEmpName").Header.Caption = "QB Employee Name"
                    .Columns("QBEmpName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBEmpName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBEmpName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBEmpName").Group = .Groups("QuickBooks")

                    With .Columns("QBEmpName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' On the QuickBooks side the job code appears as a service item, captioned "QB
                    ' Service".
                    .Columns("QBActivityDesc").Header.Caption = "QB Service"
                    .Columns("QBActivityDesc").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBActivityDesc").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBActivityDesc").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBActivityDesc").Group = .Groups("QuickBooks")

                    With .Columns("QBActivityDesc").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' The key QBProjectName is captioned "QB Job" here and "QB Job Name" in the
                    ' invoice layout. A caption is set per module while the key stays the same.
                    .Columns("QBProjectName").Header.Caption = "QB Job"
                    .Columns("QBProjectName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBProjectName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBProjectName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBProjectName").Group = .Groups("QuickBooks")

                    With .Columns("QBProjectName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBDate").Header.Caption = "QB Date"
                    .Columns("QBDate").Header.Appearance.TextHAlign = HAlign.Center
                    .Columns("QBDate").CellAppearance.TextHAlign = HAlign.Center
                    .Columns("QBDate").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBDate").Width = 85
                    .Columns("QBDate").Group = .Groups("QuickBooks")

                    With .Columns("QBDate").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' QBHrs takes the same right alignment and number format as TEHours so the two
                    ' hour values can be read across.
                    .Columns("QBHrs").Header.Caption = "QB Hours"
                    .Columns("QBHrs").Header.Appearance.TextHAlign = HAlign.Right
                    .Columns("QBHrs").CellAppearance.TextHAlign = HAlign.Right
                    .Columns("QBHrs").CellAppearance.BackColor = Color.LightYellow
                    ' Format is set after BackColor here and before it in other columns. Because
                    ' the assignments are independent, both orders give the same result.
                    .Columns("QBHrs").Format = NumberFormat
                    .Columns("QBHrs").Group = .Groups("QuickBooks")

                    With .Columns("QBHrs").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")

                End With
            ' Vendors are compared by company and name parts. The QuickBooks side adds a full
            ' QBName next to its name parts, as in the client layout.
            Case DataModule.Vendor
                ' The vendor layout hides VendorID and shows Company and three name parts. Its
                ' QuickBooks side shows QBName and three name parts and hides QBLinkID. It names
                ' no QBCompany and no isActive or isQBActive column.
                With e.Layout.Bands(0)
                    .Groups("ArchiOffice").Header.Caption = gs_AppName & " Vendors"
                    .Groups("QuickBooks").Header.Caption = "QuickBooks Vendors"

                    .Columns("VendorID").Header.Caption = "ID"
                    .Columns("VendorID").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("VendorID").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("VendorID").Group = .Groups("ArchiOffice")
                    .Columns("VendorID").Hidden = True

                    ' The caption is set to "Company" even though it matches the field name. This
                    ' keeps the caption fixed if the field name in the data source changes.
                    .Columns("Company").Header.Caption = "Company"
                    .Columns("Company").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("Company").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("Company").Group = .Groups("ArchiOffice")

                    .Columns("FirstName").Header.Caption = "First Name"
                    .Columns("FirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("FirstName").Group = .Groups("ArchiOffice")

                    .Columns("MiddleName").Header.Caption = "MI"
                    .Columns("MiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("MiddleName").Width = 40
                    .Columns("MiddleName").Group = .Groups("ArchiOffice")

                    .Columns("LastName").Header.Caption = "Last Name"
                    .Columns("LastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("LastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("LastName").Group = .Groups("ArchiOffice")

                    ' With no QBCompany in this branch, Company has no QuickBooks partner. QBName
                    ' is the QuickBooks column placed beside the name parts instead.
                    .Columns("QBName").Header.Caption = "QB Name"
                    .Columns("QBName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBName").Group = .Groups("QuickBooks")

                    With .Columns("QBName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' The vendor name-part columns repeat the client branch settings column for
                    ' column, including the width of 40 on QBMiddleName below.
                    .Columns("QBFirstName").Header.Caption = "QB First Name"
                    .Columns("QBFirstName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBFirstName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBFirstName").Group = .Groups("QuickBooks")

                    With .Columns("QBFirstName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBMiddleName").Header.Caption = "QB MI"
                    .Columns("QBMiddleName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBMiddleName").Width = 40
                    .Columns("QBMiddleName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBMiddleName").Group = .Groups("QuickBooks")

                    With .Columns("QBMiddleName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    .Columns("QBLastName").Header.Caption = "QB Last Name"
                    .Columns("QBLastName").Header.Appearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.TextHAlign = HAlign.Left
                    .Columns("QBLastName").CellAppearance.BackColor = Color.LightYellow
                    .Columns("QBLastName").Group = .Groups("QuickBooks")

                    With .Columns("QBLastName").Header.Appearance
                        .BackColor = SystemColors.Control
                        .BackColor2 = Color.FromArgb(-2828614)
                        .BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
                    End With

                    ' As in every module, the link column is hidden and kept on the QuickBooks
                    ' side.
                    .Columns("QBLinkID").Hidden = True
                    .Columns("QBLinkID").Group = .Groups("QuickBooks")

                End With
        End Select

    End Sub

End Class
