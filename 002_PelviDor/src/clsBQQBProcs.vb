' Builds the empty in-memory schemas for three parallel families of DataTables, LinkedTables,
' AOTables and QBTables, each holding one table per record kind: activity, expense, employee,
' client, vendor, project, time entry, invoice and payment. The single shared function only
' defines columns and adds no rows, keys, relations or constraints, so rows can be filled by
' column name only after it has run. Each Linked table pairs the unprefixed columns of its AO
' counterpart with the QB-prefixed columns of its QB counterpart, and the QB side's IsActive
' appears there as IsQBActive. Success or failure is reported only through the Boolean result.
Option Strict Off
Option Explicit On

Imports QBFC5Lib

Partial Public Class clsBQQBProcs

    ''' <summary>
    ''' Being Shared, it is called on the class itself. Every table is replaced by a new DataTable
    ''' object, so a second call discards any rows, and references that other code held to the old
    ''' tables no longer point at the current ones. Returns True when every column was added and
    ''' False when any step threw.
    ''' </summary>
    Friend Shared Function funCreateTables() As Boolean

        ' The result starts as True and changes only in the Catch, so reaching End Function
        ' without an exception reports success.
        funCreateTables = True

        ' The assignments run in a fixed order: Linked first, then AO, then QB. If one throws,
        ' tables assigned before it keep their new empty schema. The table being built may be left
        ' with only some of its columns, and later tables keep whatever they held before the call.
        Try

            'Instantiate Datatables for the Linked classes
            'Used to reference the values in the respective Classes
            'And fill the data structures

            'Linked Activity Table
            LinkedTables.Activity = New DataTable
            ' Linked Activity combines ActivityID, Description and IsActive from the AO Activity
            ' table with QBName and QBLinkID from the QB Activity table. The AO Type column has no
            ' counterpart here.
            With LinkedTables.Activity.Columns
                ' System.Type.GetType with a full type name resolves to the framework type at run
                ' time. A misspelled name yields Nothing, which the DataColumn constructor rejects
                ' with an exception that lands in the Catch below.
                .Add(New System.Data.DataColumn("ActivityID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Description", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                ' No default value is set on these Boolean columns, so a new row holds DBNull here
                ' until a value is assigned. Converting that DBNull straight to a Boolean throws
                ' an InvalidCastException.
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                ' IsQBActive carries the QB table's IsActive flag under a different name, because
                ' one table cannot hold two columns named IsActive. Adding a duplicate name raises
                ' DuplicateNameException.
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With

            'Linked Expense Table
            LinkedTables.Expense = New DataTable
            ' Both the Linked and AO Expense tables place Account_Code_ID ahead of ExpenseID.
            ' Column order matters wherever rows are built or read by position rather than by
            ' name.
            With LinkedTables.Expense.Columns
                .Add(New System.Data.DataColumn("Account_Code_ID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ExpenseID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Description", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With

            'Linked Employee Table
            LinkedTables.Employee = New DataTable
            ' Linked Employee stores the name as separate first, middle and last parts on both
            ' sides. Unlike the other name-bearing Linked tables it has no QBName column, matching
            ' the QB Employee table.
            With LinkedTables.Employee.Columns
                .Add(New System.Data.DataColumn("EmployeeID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With


            'Linked Client Table
            LinkedTables.Client = New DataTable
            ' Linked Client holds both the split person name and a Company on each side, mirroring
            ' the AO and QB Client tables column for column.
            With LinkedTables.Client.Columns
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                ' QBName holds the QB side's single name string, kept next to its split name parts
                ' and QBCompany.
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With

            'Linked Vendor Table
            LinkedTables.Vendor = New DataTable
            ' Linked Vendor has a Company column on the AO side but no QBCompany, because the QB
            ' Vendor table defines none.
            With LinkedTables.Vendor.Columns
                .Add(New System.Data.DataColumn("VendorID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With
            'Linked Project Table
            LinkedTables.Project = New DataTable
            ' Linked Project is the widest table. It holds the AO project fields and the QB
            ' project fields, plus AOClient, BQParentProject and QBParentProject, which exist in
            ' neither source table under those names.
            With LinkedTables.Project.Columns
                .Add(New System.Data.DataColumn("ProjectID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Name", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                ' AOClient is a text column with no column of that name in AO Project; only
                ' ClientID comes from that table.
                .Add(New System.Data.DataColumn("AOClient", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                ' QBCustomerName is taken from the QB Project table and is a separate column from
                ' QBName.
                .Add(New System.Data.DataColumn("QBCustomerName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
                ' ProjectNumber exists only on the AO side. QB Project has no matching column, so
                ' this value has no QB counterpart in the row.
                .Add(New System.Data.DataColumn("ProjectNumber", System.Type.GetType("System.String")))
                ' AO Project and QB Project both name their column ParentProject, so this table
                ' prefixes each side to keep the names distinct, for the same reason IsActive
                ' becomes IsQBActive.
                .Add(New System.Data.DataColumn("BQParentProject", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBParentProject", System.Type.GetType("System.String")))
            End With

            'Linked TimeEntry
            LinkedTables.TimeEntry = New DataTable
            ' Linked TimeEntry holds the employee, activity and project as text in EmpName,
            ' ActivityDesc and ProjectName. It does not use the ID columns of the Linked Employee,
            ' Activity and Project tables.
            With LinkedTables.TimeEntry.Columns
                .Add(New System.Data.DataColumn("TEID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("EmpName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ActivityDesc", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ProjectName", System.Type.GetType("System.String")))
                ' Dates are DateTime and hours are Double on both sides, so 1.5 hours is held as
                ' 1.5 in both TEHours and QBHrs. The DateTime columns can also carry a time of
                ' day, not only the date.
                .Add(New System.Data.DataColumn("TEDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("TEHours", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBEmpName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBActivityDesc", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBProjectName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBHrs", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With

            'Linked Invoice Table
            LinkedTables.Invoice = New DataTable
            ' Linked Invoice refers to the project by ProjectID on the AO side but by the
            ' QBProjectName string on the QB side, so the two sides do not share a key column.
            With LinkedTables.Invoice.Columns
                .Add(New System.Data.DataColumn("TransactionID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Date", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("InvoiceNum", System.Type.GetType("System.String")))
                ' AO amounts are Decimal, while the QB amounts below are Double. Comparing
                ' ServiceAmt with QBSubTotal, or InvoiceAmt with QBInvoiceAmt, therefore mixes two
                ' numeric types. Under Option Strict Off the conversion happens implicitly, and a
                ' Double sum such as 0.1 + 0.2 is 0.30000000000000004, not the Decimal 0.3.
                .Add(New System.Data.DataColumn("ServiceAmt", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("InvoiceAmt", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("ProjectID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBInvoiceNum", System.Type.GetType("System.String")))
                ' QBSubTotal and QBInvoiceAmt are Double to match the QB Invoice table, so values
                ' copied from there keep their type without conversion.
                .Add(New System.Data.DataColumn("QBSubTotal", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBInvoiceAmt", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBProjectName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
            End With

            'Linked Payment Table
            LinkedTables.Payment = New DataTable
            ' Linked Payment identifies the client on the AO side by ClientID plus four name
            ' columns. On the QB side it uses only the single QBClientName string.
            With LinkedTables.Payment.Columns
                .Add(New System.Data.DataColumn("PayID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Date", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("Amount", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBAmount", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBClientName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsQBActive", System.Type.GetType("System.Boolean")))
                ' IsFromRetainer appears only in the AO and Linked Payment tables; QB Payment has
                ' no such column.
                .Add(New System.Data.DataColumn("IsFromRetainer", System.Type.GetType("System.Boolean")))
            End With

            ''''''''''''''''
            'AOTables
            ''''''''''''''''

            'Activities
            AOTables.Activity = New DataTable
            ' The AO tables hold only unprefixed columns. Every name in them is repeated in the
            ' matching Linked table except Activity's Type and Project's ParentProject.
            With AOTables.Activity.Columns
                .Add(New System.Data.DataColumn("ActivityID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Description", System.Type.GetType("System.String")))
                ' Type is the one AO Activity column with no place in Linked Activity.
                .Add(New System.Data.DataColumn("Type", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Expenses
            AOTables.Expense = New DataTable
            ' These are the same identity columns and flag as the AO half of Linked Expense, in
            ' the same order.
            With AOTables.Expense.Columns
                .Add(New System.Data.DataColumn("Account_Code_ID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ExpenseID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Description", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Employee
            AOTables.Employee = New DataTable
            ' AO Employee, Client and Vendor each end in IsActive. This is the flag that becomes
            ' the unprefixed IsActive of the Linked table, while the QB side's flag becomes
            ' IsQBActive.
            With AOTables.Employee.Columns
                .Add(New System.Data.DataColumn("EmployeeID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Client
            AOTables.Client = New DataTable
            ' The AO Client columns match the unprefixed Client columns in Linked Client, in the
            ' same order.
            With AOTables.Client.Columns
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Vendor
            AOTables.Vendor = New DataTable
            ' AO Vendor puts Company before the name parts, the same order used by Linked Vendor.
            With AOTables.Vendor.Columns
                .Add(New System.Data.DataColumn("VendorID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Project
            AOTables.Project = New DataTable
            ' Parent and number are plain strings here. No relation or constraint ties
            ' ParentProject to ProjectID or ClientID to AO Client.
            With AOTables.Project.Columns
                .Add(New System.Data.DataColumn("ProjectID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Name", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Company", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("FirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("MiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("LastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("ProjectNumber", System.Type.GetType("System.String")))
                ' The value held here has its Linked counterpart in BQParentProject, not in a
                ' column named ParentProject.
                .Add(New System.Data.DataColumn("ParentProject", System.Type.GetType("System.String")))
            End With

            'TimeEntry
            AOTables.TimeEntry = New DataTable
            ' AO TimeEntry is Linked TimeEntry without the QB-prefixed columns and without
            ' IsQBActive.
            With AOTables.TimeEntry.Columns
                .Add(New System.Data.DataColumn("TEID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("EmpName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ActivityDesc", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ProjectName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("TEDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("TEHours", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Invoice
            AOTables.Invoice = New DataTable
            ' Invoice amounts on the AO side use Decimal, which holds values such as 1234.56
            ' exactly.
            With AOTables.Invoice.Columns
                .Add(New System.Data.DataColumn("TransactionID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Date", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("InvoiceNum", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ServiceAmt", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("InvoiceAmt", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("ProjectID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Payment
            AOTables.Payment = New DataTable
            ' Client name parts are stored in each payment row next to ClientID, so the table can
            ' be read without AO Client. Nothing here keeps those copies in step with that table.
            With AOTables.Payment.Columns
                .Add(New System.Data.DataColumn("PayID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("Date", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("Amount", System.Type.GetType("System.Decimal")))
                .Add(New System.Data.DataColumn("ClientID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("ClientCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                .Add(New System.Data.DataColumn("IsFromRetainer", System.Type.GetType("System.Boolean")))
            End With

            '''''''''''''''''
            'QBTables
            '''''''''''''''''

            'Activity
            QBTables.Activity = New DataTable
            ' The QB tables carry only QB-prefixed columns, QBLinkID and an unprefixed IsActive.
            ' That IsActive corresponds to IsQBActive in each Linked table.
            With QBTables.Activity.Columns
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Expense
            QBTables.Expense = New DataTable
            With QBTables.Expense.Columns
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Employee
            QBTables.Employee = New DataTable
            ' QB Employee has no QBName, only the split name parts, matching Linked Employee.
            With QBTables.Employee.Columns
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Client
            QBTables.Client = New DataTable
            ' QB Client supplies every QB-prefixed column found in Linked Client, so the two share
            ' QBName, the name parts, QBCompany and QBLinkID.
            With QBTables.Client.Columns
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Vendor
            QBTables.Vendor = New DataTable
            ' QB Vendor has no QBCompany column, unlike QB Client and QB Project.
            With QBTables.Vendor.Columns
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Project
            QBTables.Project = New DataTable
            ' QB Project has both QBName and QBCustomerName, and each keeps its own column in
            ' Linked Project.
            With QBTables.Project.Columns
                .Add(New System.Data.DataColumn("QBName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBCompany", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBFirstName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBMiddleName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLastName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBCustomerName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
                ' QB Project uses the unprefixed name ParentProject, which appears in Linked
                ' Project as QBParentProject.
                .Add(New System.Data.DataColumn("ParentProject", System.Type.GetType("System.String")))
            End With

            'TimeEntry
            QBTables.TimeEntry = New DataTable
            ' QB TimeEntry names its columns exactly as the QB half of Linked TimeEntry does, in
            ' the same order, with QBHrs as Double.
            With QBTables.TimeEntry.Columns
                .Add(New System.Data.DataColumn("QBEmpName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBActivityDesc", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBProjectName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBHrs", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With
            'Invoice
            QBTables.Invoice = New DataTable
            ' QB Invoice amounts are Double, like the QB amount columns in Linked Invoice. The
            ' project is identified only by name.
            With QBTables.Invoice.Columns
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBInvoiceNum", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBSubTotal", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBInvoiceAmt", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBProjectName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

            'Payment
            QBTables.Payment = New DataTable
            ' QB Payment has no IsFromRetainer column and identifies the client only by the
            ' QBClientName string.
            With QBTables.Payment.Columns
                .Add(New System.Data.DataColumn("QBDate", System.Type.GetType("System.DateTime")))
                .Add(New System.Data.DataColumn("QBAmount", System.Type.GetType("System.Double")))
                .Add(New System.Data.DataColumn("QBClientName", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("QBLinkID", System.Type.GetType("System.String")))
                .Add(New System.Data.DataColumn("IsActive", System.Type.GetType("System.Boolean")))
            End With

        Catch ex As System.Exception
            ' Any exception, such as a DuplicateNameException from a repeated column name, is
            ' caught here and reported only as False. It is neither logged nor rethrown, so
            ' callers must check the result to learn that some tables may be incomplete.
            funCreateTables = False
        End Try

    End Function

End Class
