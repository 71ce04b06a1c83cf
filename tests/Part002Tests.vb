Imports System.IO
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Mono.Data.Sqlite
Imports Xunit

' 002_PelviDor: the record-link screen, started as its host starts it (the example's Start), on an office
' database made from db/schema.sql with the rows below and a copy of the accounting host's sample company file.
' Each test drives the open screen from a timer inside the screen's modal loop, then closes it. The collection
' keeps these tests apart from others that use 002's shared connections (clsLink, QBVars.QB, QB_COMPANY_FILE).
<Collection("PelviDor")>
Public Class Part002Tests

    ' Per module: one office row linked by its stored host id, one that agrees with an unlinked host record
    ' of the sample file (auto-match) and one with no counterpart.
    Private Const Seed As String = "
INSERT INTO value_lists_values (vl_values_id, vl_id, description) VALUES ('vt1', 2, 'Vendor');
INSERT INTO AOSTable VALUES ('GENERAL_VENDORCONTYPE', 'vt1.|'), ('MISC_DECIMAL_PLACES', '2');
INSERT INTO contact (contact_id, contact_name) VALUES ('ce1', 'Anna Berg'), ('ce2', 'Carl Dunn'), ('ce3', 'Zoe Quist');
INSERT INTO address (contact_id, first_name, middle_initial, last_name, mailing_flag, billing_flag) VALUES
 ('ce1', 'Anna', 'M', 'Berg', 1, 0), ('ce2', 'Carl', NULL, 'Dunn', 1, 0), ('ce3', 'Zoe', NULL, 'Quist', 1, 0);
INSERT INTO user_table (user_id, contact_id, user_logon, status, QBLinkID) VALUES
 ('u1', 'ce1', 'anna', 'Active', '80000020-1104537600'), ('u2', 'ce2', 'carl', 'Active', NULL), ('u3', 'ce3', 'zoe', 'Inactive', NULL);
INSERT INTO contact (contact_id, contact_type, contact_name, company_name, QB_ID) VALUES
 ('cv1', 'Vendor', 'Greenline', 'Greenline Printing Inc', NULL), ('cv2', 'Vendor', 'Survey Partners', 'Survey Partners LLC', '80000031-1104537600');
INSERT INTO address (contact_id, first_name, last_name, mailing_flag, billing_flag) VALUES ('cv1', 'Gus', 'Hale', 1, 0), ('cv2', 'Sam', 'Reed', 1, 0);
INSERT INTO contact (contact_id, contact_type, contact_name, company_name, QBLinkID) VALUES ('cc1', 'Client', 'Harbor Trust', 'Harbor Trust Bank', NULL),
 ('cc2', 'Client', 'Kent School District', 'Kent School District', '80000042-1104537600'), ('cc3', 'Client', 'Oak Street Partners', 'Oak Street Partners', NULL);
INSERT INTO address (contact_id, first_name, last_name, mailing_flag, billing_flag) VALUES ('cc1', 'Ida', 'Jones', 0, 1), ('cc2', NULL, NULL, 0, 1), ('cc3', 'Otto', 'Stone', 0, 1);
INSERT INTO project (project_id, project_number, project_name, contact_id, status, QBLinkID) VALUES
 ('p1', '2005-01', 'Library Renovation', 'cc1', 'Active', NULL), ('p2', '2005-02', 'North Gym', 'cc2', 'Active', '80000043-1104537600'),
 ('p3', '2005-03', 'Oak Street Offices', 'cc3', 'Active', NULL), ('p4', 'T-1', 'Template', 'cc3', 'Template', NULL);
INSERT INTO project_phase (project_phase_id, project_id, parent_id, phase_name, flag_active) VALUES ('ph1', 'p2', NULL, 'Construction', 1);
INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag, QBLinkID) VALUES
 ('j1', 'Design', 1, NULL), ('j2', 'Site Visit', 1, '80000051-1104537600'), ('j3', 'Travel', 0, NULL);
INSERT INTO project_job_code (project_job_code_id, pref_job_code_id, job_code_name, flag_active) VALUES ('pj1', NULL, 'Drafting', 1);
INSERT INTO account_code (account_code_id, code, name, QBLinkID) VALUES
 ('a1', 'Mileage', 'Mileage reimbursed', NULL), ('a2', 'AORetainerPayment', 'Retainer payment', '80000061-1104537600'), ('a3', 'Printing', 'Printing costs', NULL);
INSERT INTO time_expense (time_expense_id, slip_type_id, slip_date, hours, clc_display_user_name, clc_display_jobcodename, clc_Project_Name, QBLinkID) VALUES
 ('t1', 1, '2005-02-01 00:00:00', 6.5, 'Anna Berg', 'Design', 'Library Renovation', '1-1107248400'),
 ('t2', 1, '2005-02-02 00:00:00', 2.25, 'Carl Dunn', 'Site Visit', 'North Gym', NULL),
 ('t3', 1, '2005-05-10 00:00:00', 4, 'Zoe Quist', 'Drafting', 'Oak Street Offices', NULL);
INSERT INTO invoice (invoice_id, invoice_number, invoice_date, invoice_amount, cap_Amount, project_id, QBLinkID) VALUES
 ('00000000-0000-0000-0000-000000000001', '1001', '2005-03-01 00:00:00', 1250, 1250, 'p1', '3-1109667600'),
 ('00000000-0000-0000-0000-000000000002', '1002', '2005-04-01 00:00:00', 300, 300, 'p2', NULL),
 ('00000000-0000-0000-0000-000000000003', '1003', '2005-06-01 00:00:00', 800, 800, 'p3', NULL);
INSERT INTO transaction_table (trans_id, transaction_date, amount, contact_id, project_id, flag_payment, QBLinkID) VALUES
 ('pay1', '2005-03-15 00:00:00', 500, 'cc1', 'p1', 1, '8-1110877200'),
 ('pay2', '2005-03-18 00:00:00', 1000, 'cc2', NULL, 1, NULL),
 ('pay3', '2005-07-01 00:00:00', 250, 'cc3', 'p3', 1, NULL);"

    ''' <summary>
    ''' NewDatabase's string must contain 'DBF=' followed by the database path to its end. Sql and
    ''' the first test take everything after it, so '...;DBF=/tmp/a.db' gives '/tmp/a.db'.
    ''' </summary>
    Private ReadOnly connectionString As String = NewDatabase()
    ''' <summary>
    ''' Path of the company file copy, which the screen is expected to show unchanged.
    ''' </summary>
    Private ReadOnly companyFile As String = NewCompanyFile()
    ''' <summary>
    ''' Set by the driver tick when the screen appears. RunScreen disposes the form but the field
    ''' keeps it, so a test can still read its last size after the run.
    ''' </summary>
    Private form As Form

    ''' <summary>
    ''' xUnit makes one instance per test, so every test seeds its own new database before anything
    ''' else.
    ''' </summary>
    Public Sub New()
        Sql(Seed)
    End Sub

    ''' <summary>
    ''' Opens a fresh connection per call. ExecuteScalar gives the first column of the first row, so
    ''' COUNT(*) comes back as a boxed Long (hence the 1L comparison) and a text column as a String.
    ''' The Seed and the filter test's setup send several statements in one string.
    ''' </summary>
    Private Function Sql(ByVal query As String) As Object
        Using connection As New SqliteConnection("Data Source=" & connectionString.Substring(connectionString.IndexOf("DBF=") + 4))
            connection.Open()
            Using command As New SqliteCommand(query, connection)
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    ' Starts the screen as the example does, runs drive once it shows, then closes it. A message box fails the test.
    Private Sub RunScreen(ByVal drive As Action, Optional ByVal helpFile As String = "")
        ' Caption and text of each message box the watchdog closed; any entry fails the test after
        ' the screen has gone.
        Dim messages As New List(Of String)
        Dim failure As Exception = Nothing
        ' Every 200 ms, inside the screen's modal loop, closes forms of type MessageBoxForm so a
        ' box cannot halt the run. The ?. gives an empty text when the type lacks msgbox_text.
        Dim watchdog As New Timer With {.Interval = 200}
        AddHandler watchdog.Tick, Sub()
                                      For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                                          messages.Add(box.Text & ": " & CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(box)))
                                          box.Close()
                                      Next
                                  End Sub
        ' Looks the screen up by its form name until it is open. Ticks only fire while a message
        ' loop runs, here the one Start enters.
        Dim driver As New Timer With {.Interval = 100}
        AddHandler driver.Tick, Sub()
                                    form = Application.OpenForms("frmMainQBLink")
                                    If form Is Nothing Then Return
                                    ' Stopped before drive so drive runs once, even if its clicks
                                    ' pump messages and let further ticks fire.
                                    driver.Stop()
                                    Try
                                        drive()
                                    Catch ex As Exception
                                        failure = ex
                                    End Try
                                    ' Closing the screen ends its modal loop so Start returns.
                                    ' This is skipped when drive already closed it, as the Close
                                    ' button does.
                                    If Not form.IsDisposed Then form.Close()
                                End Sub
        watchdog.Start()
        driver.Start()
        ' Blocks until the screen closes; both timers tick during this call.
        Dim started As Boolean = PelviDorExample.mdlExample.Start(connectionString, companyFile, helpFile)
        ' Disposed so neither timer keeps ticking into later tests.
        driver.Dispose()
        watchdog.Dispose()
        If form IsNot Nothing Then form.Dispose()
        ' ExceptionDispatchInfo rethrows with the original stack trace, so a failed assertion
        ' inside drive reports as itself. A drive failure is reported first, then message boxes,
        ' then a false return from Start.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.Empty(messages)
        Assert.True(started)
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches every descendant by name. Single throws when the name is missing or used twice,
        ' and CType fails on the wrong control type.
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Function Grid(ByVal name As String) As UltraGrid
        Return Find(Of UltraGrid)(name)
    End Function

    Private Function ToolItems() As IEnumerable(Of ToolStripItem)
        ' Top-level items of every tool strip at any depth; items inside drop-downs are not
        ' included.
        Return AllControls(form).OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)())
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth-first, each control before its children; unlike the walk in the update tests, the
        ' parent itself is left out.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ' Clicks the toolbar button with this caption.
    Private Sub Click(ByVal caption As String)
        ' Ampersands are removed so '&Link' matches 'Link'; First throws when no item matches.
        ToolItems().First(Function(i) i.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    ' Loads a module: chooses it in the Data box (or refreshes it when it is the one shown).
    Private Sub Load(ByVal moduleName As String)
        Dim box As ToolStripComboBox = ToolItems().OfType(Of ToolStripComboBox)().Single()
        ' Setting SelectedItem to the item already shown raises no change, so that case goes
        ' through Refresh: Load("Employees") twice loads, then refreshes.
        If CStr(box.SelectedItem) = moduleName Then Click("Refresh") Else box.SelectedItem = moduleName
    End Sub

    Private Sub ShowTab(ByVal key As String)
        Dim tabs As UltraTabControl = Find(Of UltraTabControl)("tcLinkUnLink")
        ' Tabs are looked up by key, 'Link' or 'UnLink' in these tests.
        tabs.SelectedTab = tabs.Tabs(key)
    End Sub

    ' The texts of one column of a grid's rows as shown.
    Private Function Column(ByVal name As String, ByVal key As String) As String()
        ' Rows come in the grid's order, and expectations compare these strings, such as '1001'
        ' for an invoice number.
        Return Grid(name).Rows.Select(Function(r) r.Cells(key).Text).ToArray()
    End Function

    Private Sub SelectRow(ByVal name As String, ByVal key As String, ByVal text As String)
        ' Adds the first row whose cell text matches to the selection without clearing others;
        ' First throws when no row has the text.
        Grid(name).Rows.First(Function(r) r.Cells(key).Text = text).Selected = True
    End Sub

    ' A user's click on a row of a grid (the mouse down and up on its first cell shown).
    Private Sub ClickRow(ByVal name As String, ByVal key As String, ByVal text As String)
        ' The grid's own DataGridView child receives the events, so the screen's mouse handling
        ' runs as it would for a real click.
        Dim view As DataGridView = Grid(name).Controls.OfType(Of DataGridView)().Single()
        ' This takes the grid's row index as the view's row index. The press lands two pixels
        ' inside the cell's top-left corner.
        Dim cell As Drawing.Rectangle = view.GetCellDisplayRectangle(view.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index, Grid(name).Rows.First(Function(r) r.Cells(key).Text = text).Index, False)
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0)
        For Each handler As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected, hence reflection; down then up, on the same
            ' point.
            GetType(DataGridView).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(view, {args})
        Next
    End Sub

    ' A user's click on a check box (toggles it and raises Click).
    Private Sub ClickCheckBox(ByVal name As String)
        ' Setting Checked directly would skip the Click handlers that a real click runs.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Find(Of CheckBox)(name), {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub OpenShowsTheDatabaseTheCompanyFileAndTheModules()
        RunScreen(Sub()
                      ' The database label shows the same path Sql opens.
                      Assert.Equal(connectionString.Substring(connectionString.IndexOf("DBF=") + 4), Find(Of Control)("ulblBQFile").Text)
                      Assert.Equal(companyFile, Find(Of Control)("ulblQBFile").Text)
                      ' The Data box lists the nine modules in exactly this order.
                      Assert.Equal({"Employees", "Vendors", "Clients", "Projects", "Job Codes", "Account Codes", "Time records", "Invoices", "Payments"},
                                   ToolItems().OfType(Of ToolStripComboBox)().Single().Items.Cast(Of String)())
                  End Sub)
    End Sub

    <Fact>
    Public Sub LoadingEachModuleSplitsMatchedAndUnmatchedRecords()
        ' module, matched (office key column), unmatched office, unmatched host
        Dim expected(,) As String = {
            {"Employees", "FirstName", "Anna", "Carl,Zoe", "QBFirstName", "Carl"},
            {"Vendors", "Company", "Survey Partners LLC", "Greenline Printing Inc", "QBName", "Greenline Printing"},
            {"Clients", "Company", "Kent School District", "Harbor Trust Bank,Oak Street Partners", "QBName", "Harbor Trust"},
            {"Projects", "Name", "North Gym", "Library Renovation,Oak Street Offices,Construction", "QBName", "Library Renovation"},
            {"Job Codes", "Description", "Site Visit", "Design,Travel,Drafting", "QBName", "Design,AORetainerChargeItem"},
            {"Account Codes", "ExpenseID", "AORetainerPayment", "Mileage,Printing", "QBName", "Mileage"},
            {"Time records", "EmpName", "Anna Berg", "Carl Dunn,Zoe Quist", "QBEmpName", "Carl Dunn"},
            {"Invoices", "InvoiceNum", "1001", "1002,1003", "QBInvoiceNum", "1002"},
            {"Payments", "PayID", "pay1", "pay2,pay3", "QBLinkID", "9-1111136400,A-1112432400"}}
        ' Each row gives the module, the office key column, the expected matched and unmatched
        ' office texts comma-joined in grid order, the host key column and the unmatched host
        ' texts. For Employees, Anna is matched by u1's stored id, Carl and inactive Zoe stay
        ' unmatched, and only Carl is left on the host side.
        RunScreen(Sub()
                      For i As Integer = 0 To expected.GetLength(0) - 1
                          Load(expected(i, 0))
                          Dim key As String = expected(i, 1)
                          ' The module name is prefixed on both sides so a failure names the
                          ' module. Projects lists the Construction phase among unmatched office
                          ' rows and leaves the template project out; inactive Travel still
                          ' appears under Job Codes.
                          Assert.Equal(expected(i, 0) & ": " & expected(i, 2), expected(i, 0) & ": " & String.Join(",", Column("grdLinked", key)))
                          Assert.Equal(expected(i, 0) & ": " & expected(i, 3), expected(i, 0) & ": " & String.Join(",", Column("grdBQUnLinked", key)))
                          Assert.Equal(expected(i, 0) & ": " & expected(i, 5), expected(i, 0) & ": " & String.Join(",", Column("grdQuickBooksUnLinked", expected(i, 4))))
                      Next
                  End Sub)
    End Sub

    <Fact>
    Public Sub AutoMatchLinksAgreeingRecordsInTheDatabase()
        ' A second 'Design' job code, so two office rows agree with one host record.
        Sql("INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag) VALUES ('j4', 'Design', 1)")
        ' module, the office row's link column, the host record it agrees with
        Dim expected(,) As String = {
            {"Employees", "SELECT QBLinkID FROM user_table WHERE user_id = 'u2'", "80000021-1104537600"},
            {"Vendors", "SELECT QB_ID FROM contact WHERE contact_id = 'cv1'", "80000030-1104537600"},
            {"Clients", "SELECT QBLinkID FROM contact WHERE contact_id = 'cc1'", "80000040-1104537600"},
            {"Projects", "SELECT QBLinkID FROM project WHERE project_id = 'p1'", "80000041-1104537600"},
            {"Job Codes", "SELECT QBLinkID FROM pref_job_codes WHERE pref_job_code_id = 'j1'", "80000050-1104537600"},
            {"Account Codes", "SELECT QBLinkID FROM account_code WHERE account_code_id = 'a1'", "80000060-1104537600"},
            {"Invoices", "SELECT QBLinkID FROM invoice WHERE invoice_number = '1002'", "5-1112346000"},
            {"Payments", "SELECT QBLinkID FROM transaction_table WHERE trans_id = 'pay2'", "9-1111136400"}}
        RunScreen(Sub()
                      ' Ticked before any load, so every Load below runs auto-match.
                      Find(Of CheckBox)("chkAutoMatch").Checked = True
                      For i As Integer = 0 To expected.GetLength(0) - 1
                          Load(expected(i, 0))
                          ' The office row's link column now holds the host id. Vendors keep it in
                          ' contact.QB_ID, and invoices are found by number.
                          Assert.Equal(expected(i, 0) & ": " & expected(i, 2), expected(i, 0) & ": " & CStr(Sql(expected(i, 1))))
                          ' The pair shows as matched, and the host record leaves the unmatched
                          ' host grid.
                          Assert.Contains(expected(i, 2), Column("grdLinked", "QBLinkID"))
                          Assert.DoesNotContain(expected(i, 2), Column("grdQuickBooksUnLinked", "QBLinkID"))
                      Next
                      ' A host record already linked is not linked to a second office record of that name.
                      Assert.Equal(1L, Sql("SELECT COUNT(*) FROM pref_job_codes WHERE QBLinkID = '80000050-1104537600'"))
                      ' Time records have no auto-match rule.
                      Load("Time records")
                      Assert.Equal({"Anna Berg"}, Column("grdLinked", "EmpName"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub LinkJoinsTheSelectedOfficeAndHostRecords()
        RunScreen(Sub()
                      Load("Employees")
                      ShowTab("UnLink")
                      ' A row clicked before Refresh goes with the rows that Refresh reloads.
                      ClickRow("grdBQUnLinked", "FirstName", "Carl")
                      Click("Refresh")
                      ' Refresh reloads the grid and leaves no row selected, so the earlier click
                      ' on Carl cannot take part in the link below.
                      Assert.Equal(0, Grid("grdBQUnLinked").Selected.Rows.Count)
                      SelectRow("grdBQUnLinked", "FirstName", "Zoe")
                      SelectRow("grdQuickBooksUnLinked", "QBFirstName", "Carl")
                      ' Links inactive office Zoe to the host record shown as Carl. The id is
                      ' written to u3, Carl stays an unmatched office row and the host side
                      ' empties.
                      Click("Link")
                      Assert.Equal("80000021-1104537600", Sql("SELECT QBLinkID FROM user_table WHERE user_id = 'u3'"))
                      Assert.Equal({"Anna", "Zoe"}, Column("grdLinked", "FirstName"))
                      Assert.Equal({"Carl"}, Column("grdBQUnLinked", "FirstName"))
                      Assert.Empty(Column("grdQuickBooksUnLinked", "QBFirstName"))
                      ' The same through the grids' context menu.
                      Load("Invoices")
                      SelectRow("grdBQUnLinked", "InvoiceNum", "1003")
                      SelectRow("grdQuickBooksUnLinked", "QBInvoiceNum", "1002")
                      ' The office grid's context menu carries Link too. Office invoice 1003 takes
                      ' the id of the host invoice numbered 1002, so numbers need not agree.
                      Grid("grdBQUnLinked").ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text.Replace("&", "") = "Link").PerformClick()
                      Assert.Equal("5-1112346000", Sql("SELECT QBLinkID FROM invoice WHERE invoice_number = '1003'"))
                      Assert.Equal({"1001", "1003"}, Column("grdLinked", "InvoiceNum"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub UnlinkReturnsTheSelectedMatchedRecords()
        ' The communications of the client's billing address carry its link too.
        Sql("INSERT INTO communications (address_id, QBLinkID) SELECT address_id, '80000042-1104537600' FROM address WHERE contact_id = 'cc2'")
        RunScreen(Sub()
                      Load("Clients")
                      SelectRow("grdLinked", "Company", "Kent School District")
                      Click("UnLink")
                      ' UnLink writes an empty string, not NULL, since a NULL would come back as
                      ' DBNull and fail this comparison. The contact and its communications row
                      ' are both cleared.
                      Assert.Equal("", Sql("SELECT QBLinkID FROM contact WHERE contact_id = 'cc2'"))
                      Assert.Equal("", Sql("SELECT QBLinkID FROM communications"))
                      Assert.Empty(Column("grdLinked", "Company"))
                      ' The pair returns to both unmatched grids, with the host record listed
                      ' under its id.
                      Assert.Contains("Kent School District", Column("grdBQUnLinked", "Company"))
                      Assert.Contains("80000042-1104537600", Column("grdQuickBooksUnLinked", "QBLinkID"))
                      ' Linked again, the new pair (now the only one) is picked by a click and unlinked.
                      ShowTab("UnLink")
                      ' Re-linking from the UnLink tab also restores the communications row's id.
                      SelectRow("grdBQUnLinked", "Company", "Kent School District")
                      SelectRow("grdQuickBooksUnLinked", "QBLinkID", "80000042-1104537600")
                      Click("Link")
                      Assert.Equal("80000042-1104537600", Sql("SELECT QBLinkID FROM communications"))
                      ShowTab("Link")
                      ' This time the matched row is picked by a simulated mouse click, not by
                      ' Selected.
                      ClickRow("grdLinked", "Company", "Kent School District")
                      Click("UnLink")
                      Assert.Equal("", Sql("SELECT QBLinkID FROM contact WHERE contact_id = 'cc2'"))
                      Assert.Empty(Column("grdLinked", "Company"))
                      ' Time records unlink with the same button, and the host record comes back
                      ' to the unmatched host grid.
                      Load("Time records")
                      SelectRow("grdLinked", "EmpName", "Anna Berg")
                      Click("UnLink")
                      Assert.Equal("", Sql("SELECT QBLinkID FROM time_expense WHERE time_expense_id = 't1'"))
                      Assert.Contains("1-1107248400", Column("grdQuickBooksUnLinked", "QBLinkID"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub FiltersNarrowTheGridsAndActiveOnlyIsSavedPerModule()
        ' Adds an active employee, Rosa Quinn, beside inactive Zoe Quist, so Active Only and the
        ' search can be told apart.
        Sql("INSERT INTO contact (contact_id, contact_name) VALUES ('ce4', 'Rosa Quinn');
             INSERT INTO address (contact_id, first_name, last_name, mailing_flag, billing_flag) VALUES ('ce4', 'Rosa', 'Quinn', 1, 0);
             INSERT INTO user_table (user_id, contact_id, user_logon, status) VALUES ('u4', 'ce4', 'rosa', 'Active')")
        RunScreen(Sub()
                      Load("Employees")
                      ShowTab("UnLink")
                      ' Ticking Active Only on the office unmatched grid drops inactive Zoe and
                      ' stores 'True' in AOSTable under the module name plus
                      ' '_chkAOUMActive_ACTIVE'.
                      ClickCheckBox("chkAOUMActive")
                      Assert.Equal({"Carl", "Rosa"}, Column("grdBQUnLinked", "FirstName"))
                      Assert.Equal("True", Sql("SELECT ParamValue FROM AOSTable WHERE ParamName = 'Employees_chkAOUMActive_ACTIVE'"))
                      ShowTab("Link")
                      Load("Job Codes")
                      ShowTab("UnLink")
                      ' The setting is per module: Job Codes shows it unticked and lists inactive
                      ' Travel, and returning to Employees restores the tick and its filter.
                      Assert.False(Find(Of CheckBox)("chkAOUMActive").Checked)
                      Assert.Equal({"Design", "Travel", "Drafting"}, Column("grdBQUnLinked", "Description"))
                      Load("Employees")
                      Assert.True(Find(Of CheckBox)("chkAOUMActive").Checked)
                      Assert.Equal({"Carl", "Rosa"}, Column("grdBQUnLinked", "FirstName"))
                      ' The search and Active Only both hold: Zoe Quist is inactive.
                      Find(Of TextBox)("txtSearchBQ").Text = "Qui"
                      ' 'Qui' matches both surnames even though the shown column is FirstName;
                      ' Active Only removes Zoe, leaving Rosa.
                      Assert.Equal({"Rosa"}, Column("grdBQUnLinked", "FirstName"))
                      ' The search boxes.
                      Load("Job Codes")
                      ' Each search box narrows only its own grid: office unmatched, host
                      ' unmatched and matched. 'zzz' matches nothing.
                      Find(Of TextBox)("txtSearchBQ").Text = "Dra"
                      Assert.Equal({"Drafting"}, Column("grdBQUnLinked", "Description"))
                      Find(Of TextBox)("txtSearchQB").Text = "Des"
                      Assert.Equal({"Design"}, Column("grdQuickBooksUnLinked", "QBName"))
                      Find(Of TextBox)("txtSearchLinked").Text = "zzz"
                      Assert.Empty(Column("grdLinked", "Description"))
                      ' The date ranges of the unmatched grids.
                      Load("Invoices")
                      ' The office unmatched invoices narrow to 1003, the only one dated on or
                      ' after the start set here.
                      Find(Of UltraDateTimeEditor)("dtpMatchedFrom").Value = #5/1/2005#
                      Assert.Equal({"1003"}, Column("grdBQUnLinked", "InvoiceNum"))
                      ' No unmatched host invoice falls on or before this end date.
                      Find(Of UltraDateTimeEditor)("dtpUnMatchedTo").Value = #3/31/2005#
                      Assert.Empty(Column("grdQuickBooksUnLinked", "QBInvoiceNum"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub AutoFitHelpAndCloseDoTheirJobs()
        ' The shell script is passed to RunScreen as the help file and only creates the marker, so
        ' the marker's existence shows that Help launched the file. chmod finishes before the run
        ' because of WaitForExit.
        Dim folder As String = NewFolder()
        Dim marker As String = Path.Combine(folder, "opened")
        Dim help As String = Path.Combine(folder, "help.sh")
        File.WriteAllText(help, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x """ & help & """").WaitForExit()
        Dim fit As Boolean
        RunScreen(Sub()
                      Load("Job Codes")
                      ' Records the starting fit style, which may come from saved settings; Auto
                      ' Fit is expected to switch all three grids to the other style.
                      fit = Grid("grdLinked").DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns
                      Click("Auto Fit")
                      For Each name As String In {"grdLinked", "grdBQUnLinked", "grdQuickBooksUnLinked"}
                          Assert.Equal(If(fit, AutoFitStyle.None, AutoFitStyle.ResizeAllColumns), Grid(name).DisplayLayout.AutoFitStyle)
                      Next
                      Click("Help")
                      ' Waits up to 100 × 100 ms, ten seconds, for the script to run.
                      For i As Integer = 1 To 100
                          If File.Exists(marker) Then Exit For
                          Threading.Thread.Sleep(100)
                      Next
                      Assert.True(File.Exists(marker))
                      ' Close ends the screen from inside drive, so RunScreen then skips its own
                      ' close.
                      Click("Close")
                  End Sub, help)
        ' After closing, the host session is released.
        Assert.Null(PelviDor.QBVars.QB.SessionManager)
        ' The shared database connection sits in a Connection field of the nested Global type and
        ' is read by reflection. CallByName reads its State late-bound, and it is expected to be
        ' closed.
        Dim connection As Object = GetType(PelviDor.clsLink).Assembly.GetType("PelviDor.mdlDecl+Global").GetField("Connection").GetValue(Nothing)
        Assert.Equal(ConnectionState.Closed, CType(CallByName(connection, "State", CallType.Get), ConnectionState))
        ' The screen saves to a per-user registry key named after the form: kAutoFit holds the
        ' toggled value and Width the closing width.
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\BRINOMEX\AO2015\frmMainQBLink")
        Assert.Equal(Not fit, CBool(key.GetValue("kAutoFit")))
        Assert.Equal(form.Width, CInt(key.GetValue("Width")))
        ' The next start restores the saved bounds.
        Dim bounds As Drawing.Rectangle = form.Bounds
        RunScreen(Sub() Assert.Equal(bounds.Size, form.Size))
    End Sub

    ' Rows linked by auto-match take their own paths through the filters and unlink.
    <Fact>
    Public Sub AutoMatchedRowsFilterAndUnlinkLikeStoredLinks()
        RunScreen(Sub()
                      Find(Of CheckBox)("chkAutoMatch").Checked = True
                      ' For these three modules, auto-match adds one pair beside the stored one:
                      ' with chkAOMActive toggled, Employees shows Anna (stored) and Carl
                      ' (auto-matched). Rows are sorted because the two kinds need not appear in
                      ' that order.
                      For Each expected As String() In {({"Employees", "FirstName", "Anna", "Carl"}), ({"Projects", "Name", "Library Renovation", "North Gym"}), ({"Job Codes", "Description", "Design", "Site Visit"})}
                          Load(expected(0))
                          ClickCheckBox("chkAOMActive")
                          Assert.Equal(expected.Skip(2), Column("grdLinked", expected(1)).OrderBy(Function(t) t))
                      Next
                      Load("Payments")
                      ' pay2 was linked by auto-match when Payments loaded, and UnLink still
                      ' clears its id to an empty string.
                      SelectRow("grdLinked", "PayID", "pay2")
                      Click("UnLink")
                      Assert.Equal("", Sql("SELECT QBLinkID FROM transaction_table WHERE trans_id = 'pay2'"))
                      Load("Account Codes")
                      ' Mileage likewise gets its link from auto-match, and UnLink clears it the
                      ' same way.
                      SelectRow("grdLinked", "ExpenseID", "Mileage")
                      Click("UnLink")
                      Assert.Equal("", Sql("SELECT QBLinkID FROM account_code WHERE account_code_id = 'a1'"))
                  End Sub)
    End Sub

End Class
