Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Drives the AlriLio program two ways. One way starts AlriLio.exe under mono with a command line
''' and reads each message box through xdotool and xclip. The other runs clsMain.ShowSyncSetting on
''' a background thread in this process and works its frmSettings window through Invoke. Field
''' initializers supply the company file and connection string for each test instance, and the
''' constructor seeds rows that the asserts depend on. Settings are read back from AOSTable and
''' expected lists from the company file's XML. SettingsScreen sends every control access to the
''' screen thread and uses Settle to wait for that thread's loop to idle before the test asserts.
''' </summary>
<CollectionDefinition("Part001 settings", DisableParallelization:=True)>
Public Class Part001SettingsCollection
End Class

' 001_AlriLio: the start (Main's command handling) and the settings screen that its SyncSettings
' command opens (clsMain), on a temporary office database and a copy of the sample company file.
' Windows of other tests would disturb the message boxes read here, so these run alone.
<Collection("Part001 settings")>
Public Class Part001SettingsTests

    Private ReadOnly companyFile As String = NewCompanyFile()
    Private ReadOnly connection As String = NewDatabase()
    ''' <summary>
    ''' Fields initialize in declaration order, so companyFile is set before it is loaded here. This
    ''' snapshot is not reloaded when a test rewrites the file later.
    ''' </summary>
    Private ReadOnly company As XElement = XDocument.Load(companyFile).Root

    ''' <summary>
    ''' Seeds the rows the tests assert on: the company file path, three contact types in value list
    ''' 2, four contacts (Bob Staff with no type), one user tied to Bob, one project, two job codes
    ''' and two account codes.
    ''' </summary>
    Public Sub New()
        Execute("INSERT INTO AOSTable VALUES ('GENERAL_QBDBPath', '" & companyFile & "');" &
            "INSERT INTO value_lists_values VALUES ('f0000000-0000-0000-0000-000000000001', 2, 'Vendor');" &
            "INSERT INTO value_lists_values VALUES ('f0000000-0000-0000-0000-000000000002', 2, 'Consultant');" &
            "INSERT INTO value_lists_values VALUES ('f0000000-0000-0000-0000-000000000003', 2, 'Client');" &
            "INSERT INTO contact (contact_id, contact_type, contact_name, first_name, last_name) VALUES ('c0000000-0000-0000-0000-000000000001', 'Client', 'Acme', 'Alice', 'Acme');" &
            "INSERT INTO contact (contact_id, contact_type, contact_name, first_name, last_name) VALUES ('c0000000-0000-0000-0000-000000000002', NULL, 'Bob Staff', 'Bob', 'Staff');" &
            "INSERT INTO contact (contact_id, contact_type, contact_name, first_name, last_name) VALUES ('c0000000-0000-0000-0000-000000000003', 'Vendor', 'Paper Co', 'Pat', 'Paper');" &
            "INSERT INTO contact (contact_id, contact_type, contact_name, first_name, last_name) VALUES ('c0000000-0000-0000-0000-000000000004', 'Consultant', 'Eng Ltd', 'Erin', 'Eng');" &
            "INSERT INTO address (contact_id, first_name, last_name, billing_flag, mailing_flag) VALUES ('c0000000-0000-0000-0000-000000000001', 'Alice', 'Acme', 1, 1);" &
            "INSERT INTO user_table (user_id, contact_id, status) VALUES ('e0000000-0000-0000-0000-000000000001', 'c0000000-0000-0000-0000-000000000002', 'Active');" &
            "INSERT INTO project (project_id, project_number, project_name, contact_id, status) VALUES ('b0000000-0000-0000-0000-000000000001', 'P-001', 'Library', 'c0000000-0000-0000-0000-000000000001', 'Active');" &
            "INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag) VALUES ('d0000000-0000-0000-0000-000000000001', 'Design', 1);" &
            "INSERT INTO pref_job_codes (pref_job_code_id, description, active_flag) VALUES ('d0000000-0000-0000-0000-000000000002', 'Drafting', 1);" &
            "INSERT INTO account_code (account_code_id, code, name) VALUES ('a0000000-0000-0000-0000-000000000001', '6100', 'Travel');" &
            "INSERT INTO account_code (account_code_id, code, name) VALUES ('a0000000-0000-0000-0000-000000000002', '6200', 'Printing');")
    End Sub

#Region " Office database and company file "

    Private ReadOnly Property DatabaseFile As String
        Get
            ' Takes everything after "DBF=", so DBF must be the last part of the connection
            ' string; for example "...;DBF=/tmp/a/office.db" gives "/tmp/a/office.db".
            Return connection.Substring(connection.IndexOf("DBF=") + 4)
        End Get
    End Property

    Private Sub Execute(ByVal sql As String)
        ' Each call opens its own connection to the same file the program under test uses, so
        ' reads see what the program has committed.
        Using db As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabaseFile)
            db.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, db)
                ' The constructor passes many statements joined by semicolons in this one command.
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function Query(ByVal sql As String) As String
        Using db As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & DatabaseFile)
            db.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, db)
                Dim value As Object = command.ExecuteScalar()
                ' No row and a SQL NULL both give Nothing, which is what the Assert.Null checks
                ' rely on.
                Return If(value Is Nothing OrElse IsDBNull(value), Nothing, value.ToString())
            End Using
        End Using
    End Function

    Private Function Setting(ByVal name As String) As String
        ' Gives Nothing when the setting was never saved.
        Return Query("SELECT ParamValue FROM AOSTable WHERE ParamName = '" & name & "'")
    End Function

    ' A field of the company file's records of one kind, e.g. the names of its employees; with
    ' activeOnly those not marked inactive (what the host lists when not asked for all).
    Private Function Host(ByVal kind As String, ByVal field As String, Optional ByVal activeOnly As Boolean = False) As String()
        ' A missing IsActive gives Nothing from CStr, which differs from "false", so a record
        ' without the flag counts as active. A record lacking field throws.
        Return company.Elements(kind).Where(Function(e) Not activeOnly OrElse CStr(e.Element("IsActive")) <> "false").Select(Function(e) e.Element(field).Value).ToArray()
    End Function

    Private Function HostAccount(ByVal accountType As String) As XElement
        ' First throws when the file has no active account of that type.
        Return company.Elements("Account").First(Function(e) e.Element("AccountType").Value = accountType AndAlso CStr(e.Element("IsActive")) <> "false")
    End Function

#End Region

#Region " The settings screen "

    ' Waits for a value other than Nothing (or False).
    Private Shared Function WaitFor(Of T)(ByVal probe As Func(Of T), Optional ByVal seconds As Integer = 60) As T
        ' The probe runs before the deadline is checked, so it always runs at least once and polls
        ' every 100 ms after that.
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            Dim value As T = probe()
            ' A Boolean False counts as not yet. For value types other than Boolean any value,
            ' including 0, is returned at once.
            If value IsNot Nothing AndAlso Not (TypeOf value Is Boolean AndAlso Not CBool(CObj(value))) Then Return value
            If Date.Now > deadline Then Throw New TimeoutException()
            Thread.Sleep(100)
        Loop
    End Function

    Private Shared Function OpenForm(ByVal typeName As String) As Form
        Try
            ' Application.OpenForms is read from the test thread while the screen thread may be
            ' adding or closing forms. Requiring a created handle means Invoke on the result can
            ' work.
            For Each form As Form In Application.OpenForms
                If form.GetType().Name = typeName AndAlso form.IsHandleCreated AndAlso Not form.IsDisposed Then Return form
            Next
        Catch ex As InvalidOperationException
            ' The list changed while read; the next look finds it.
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Yields depth-first, each control before its children, over the whole control tree.
    ''' </summary>
    Private Shared Iterator Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandChild As Control In Descendants(child)
                Yield grandChild
            Next
        Next
    End Function

    ' The screen as Main's SyncSettings command opens it, on a thread of its own; the test works
    ' it through Invoke as a user would, and answers its message boxes.
    Private Class SettingsScreen
        Public ReadOnly Window As Form
        Private ReadOnly screenThread As Thread

        ''' <summary>
        ''' The thread stays alive while ShowSyncSetting runs. Close and Settle use its end to know
        ''' the screen is gone, and IsBackground keeps a hung screen from holding the test process
        ''' open.
        ''' </summary>
        Public Sub New(ByVal connection As String)
            screenThread = New Thread(Sub()
                                          Dim main As New AlriLio.clsMain
                                          main.ConnectionString = connection
                                          main.ShowSyncSetting()
                                      End Sub)
            screenThread.IsBackground = True
            screenThread.Start()
            ' Blocks until frmSettings is registered with a handle, or throws after 60 seconds.
            Window = WaitFor(Function() OpenForm("frmSettings"))
            ' Lets Load finish filling the screen before any test reads it.
            Settle()
        End Sub

        ' Waits until the screen's message loop idles, so that what was started on it has run:
        ' Load and clicks let messages through (DoEvents, showing a control), Invoke's among them.
        Public Sub Settle()
            ' Set by the idle handler on the screen thread and waited on here on the test thread.
            Dim idle As New ManualResetEvent(False)
            ' Only the screen's own loop counts: a dialog's loop idles before its caller goes on.
            Dim handler As EventHandler = Sub(sender, e)
                                              ' Exactly one RunLoop frame means the outer loop is
                                              ' idle. Inside a modal dialog a nested loop adds a
                                              ' second frame, and the handler then keeps waiting.
                                              If New StackTrace().GetFrames().Count(Function(f) f.GetMethod().Name = "RunLoop") = 1 Then idle.Set()
                                          End Sub
            ' Application.Idle handlers belong to the thread that adds them, so the handler is
            ' added on the screen thread through BeginInvoke. It can only run once the messages
            ' queued before it have been handled.
            Window.BeginInvoke(New Action(Sub() AddHandler Application.Idle, handler))
            ' Also returns when the screen thread has ended, so Settle during or after closing
            ' does not wait out the timeout.
            WaitFor(Function() idle.WaitOne(100) OrElse Not screenThread.IsAlive)
            RemoveHandler Application.Idle, handler
        End Sub

        Public Function Run(Of T)(ByVal f As Func(Of T)) As T
            ' Invoke blocks until f has run on the screen thread and hands back its result.
            Return CType(Window.Invoke(f), T)
        End Function

        Public Sub Act(ByVal a As Action)
            Window.Invoke(a)
        End Sub

        ' For what opens a dialog: returns at once.
        Public Sub Post(ByVal a As Action)
            ' Invoke would block the test thread while a modal box runs inside the action, and
            ' then nothing could answer the box.
            Window.BeginInvoke(a)
        End Sub

        Public Function Find(ByVal name As String) As Object
            ' Searches all nested controls and throws when the name is missing. The Object result
            ' is used late-bound, so callers can reach Value, Text, Checked or Rows of any control
            ' type.
            Return Window.Controls.Find(name, True)(0)
        End Function

        Public Function Value(ByVal name As String) As Object
            ' Find runs inside Run, so both the lookup and the property read happen on the screen
            ' thread.
            Return Run(Function() Find(name).Value)
        End Function

        Public Function Text(ByVal name As String) As String
            Return Run(Function() CStr(Find(name).Text))
        End Function

        Public Function Checked(ByVal name As String) As Boolean
            Return Run(Function() CBool(Find(name).Checked))
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object)
            Act(Sub() Find(name).Value = value)
        End Sub

        ' As a click does: a check box through CheckState, which raises CheckStateChanged too.
        Public Sub Check(ByVal name As String)
            Act(Sub()
                    Dim box As Object = Find(name)
                    ' Controls other than CheckBox, such as the opt... controls, are set through a
                    ' late-bound Checked.
                    If TypeOf box Is CheckBox Then box.CheckState = CheckState.Checked Else box.Checked = True
                End Sub)
        End Sub

        ' The column's texts of a grid's or list's rows.
        Public Function Rows(ByVal name As String, ByVal column As String) As String()
            Return Run(Function()
                           Dim texts As New List(Of String)
                           For Each row As Object In Find(name).Rows
                               ' Each row is read late-bound through Cells(column).Text, the text
                               ' the grid shows rather than its stored value.
                               texts.Add(CStr(row.Cells(column).Text))
                           Next
                           Return texts.ToArray()
                       End Function)
        End Function

        ' Clicks a grid's row whose column shows text, as the only selected row.
        Public Sub ClickRow(ByVal name As String, ByVal column As String, ByVal text As String)
            Act(Sub()
                    Dim grid As Object = Find(name)
                    ' Clearing first leaves only the matching rows selected. If several rows show
                    ' the same text, all are selected and the last one is active.
                    grid.Selected.Rows.Clear()
                    For Each row As Object In grid.Rows
                        If CStr(row.Cells(column).Text) = text Then
                            row.Activate()
                            row.Selected = True
                        End If
                    Next
                End Sub)
        End Sub

        Public Sub SelectNode(ByVal key As String, Optional ByVal asks As Boolean = False)
            Dim click As Action = Sub()
                                      Dim tree As TreeView = CType(Find("tvMain"), TreeView)
                                      ' Nodes.Find matches node Name (the key) across the whole
                                      ' tree and throws when none matches.
                                      tree.SelectedNode = tree.Nodes.Find(key, True)(0)
                                  End Sub
            ' asks posts the change, because leaving an edited page opens a save question that
            ' Answer must handle.
            If asks Then Post(click) Else Act(click)
        End Sub

        ' Clicks a toolbar button by its caption; posted, as Save and Close may ask.
        Public Sub Tool(ByVal caption As String)
            Post(Sub()
                     ' Looks through every ToolStrip under the window. Removing "&" lets "&Save"
                     ' match "Save", and when no button matches nothing happens.
                     For Each strip As ToolStrip In Descendants(Window).OfType(Of ToolStrip)()
                         For Each item As ToolStripItem In strip.Items
                             If item.Text.Replace("&", "") = caption Then
                                 item.PerformClick()
                                 Return
                             End If
                         Next
                     Next
                 End Sub)
        End Sub

        Public Sub Save()
            Tool("Save")
            ' Tool only posts the click, so Settle waits for the save to run before the caller
            ' reads the database.
            Settle()
        End Sub

        ' Waits for a message box, clicks its button captioned reply and returns its text.
        Public Function Answer(ByVal reply As String) As String
            ' Message boxes open on the screen thread, so they appear in the process's OpenForms.
            Dim box As Form = WaitFor(Function() OpenForm("MessageBoxForm"))
            ' Reads the box's text from its private msgbox_text field through reflection.
            Dim message As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
            box.Invoke(New Action(Sub() box.Controls.OfType(Of Button)().First(Function(b) b.Text = reply).PerformClick()))
            ' Waits until this box has closed, whether no box or a different box is now open.
            WaitFor(Function() OpenForm("MessageBoxForm") IsNot box)
            ' Lets the action that opened the box carry on before the caller asserts.
            Settle()
            Return message
        End Function

        ' Close on the toolbar; a "save changes?" question is answered with reply.
        Public Sub Close(Optional ByVal reply As String = "No")
            Tool("Close")
            WaitFor(Function()
                        ' Each poll answers any box still open, so several questions in a row get
                        ' the same reply. The wait ends only when the screen thread has finished.
                        If OpenForm("MessageBoxForm") IsNot Nothing Then Answer(reply)
                        Return Not screenThread.IsAlive
                    End Function)
        End Sub
    End Class

#End Region

    ' Runs the program with a command line and returns the texts of the message boxes it shows, in
    ' turn; each is read with Ctrl+C (which copies a message box) and closed with Enter. Windows
    ' that copy nothing are passed over.
    Private Shared Function Messages(ByVal commandLine As String) As List(Of String)
        ' Expects AlriLio.exe in the folder the tests run from.
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AlriLio.exe")
        Dim texts As New List(Of String)
        Using program As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & commandLine) With {.UseShellExecute = False})
            ' Polls every 200 ms for as long as the program runs, handling one window per pass.
            While Not program.WaitForExit(200)
                ' Lists visible top-level windows with any name. When there are none, xdotool
                ' fails, Tool returns "", the split is empty and FirstOrDefault gives Nothing.
                Dim box As String = Tool("xdotool", "search --onlyvisible --maxdepth 1 --name .").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault()
                If box Is Nothing Then Continue While
                ' Emptying the clipboard first keeps an earlier box's text from being taken for
                ' this one. capture is off because xclip -i leaves a child holding the pipe.
                Tool("xclip", "-selection clipboard -i /dev/null", False)
                Dim copied As String
                Try
                    copied = WaitFor(Function()
                                         Tool("xdotool", "key --window " & box & " ctrl+c")
                                         Dim clipboard As String = Tool("xclip", "-o -selection clipboard")
                                         ' While xclip -o fails or prints nothing, Tool gives "",
                                         ' so WaitFor keeps pressing Ctrl+C for up to 5 seconds.
                                         Return If(clipboard = "", Nothing, clipboard)
                                     End Function, 5)
                Catch ex As TimeoutException
                    Continue While ' not a message box: a progress window
                End Try
                ' ---, caption, ---, text, ---, buttons, ---
                Dim parts() As String = copied.Replace(ControlChars.Cr, "").Split({"---------------------------" & ControlChars.Lf}, StringSplitOptions.None)
                texts.Add(parts(2).TrimEnd(ControlChars.Lf))
                ' Enter presses the box's default button.
                Tool("xdotool", "key --window " & box & " Return")
                ' Waits until this window is gone, so the next pass does not read the same box
                ' again.
                WaitFor(Function() program.HasExited OrElse Not Tool("xdotool", "search --onlyvisible --maxdepth 1 --name .").Contains(box))
            End While
        End Using
        Return texts
    End Function

    ' Runs an X tool and returns what it printed ("" when it failed). Without capture its output
    ' is not read: "xclip -i" leaves a child holding the selection, and with it the pipe.
    Private Shared Function Tool(ByVal fileName As String, ByVal arguments As String, Optional ByVal capture As Boolean = True) As String
        ' stdout is read to its end before WaitForExit, so a full pipe cannot stall the tool.
        Using p As Process = Process.Start(New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = capture, .RedirectStandardError = capture})
            Dim output As String = If(capture, p.StandardOutput.ReadToEnd(), "")
            p.WaitForExit()
            ' Any non-zero exit gives "", which callers treat as "nothing found".
            Return If(p.ExitCode = 0, output, "")
        End Using
    End Function

    <Fact>
    Public Sub CommandLineWithoutAKnownCommandShowsTheUsage()
        Try
            ' Clears the saved connection so that a start with no command has none. DeleteSetting
            ' raises ArgumentException when there is nothing to delete.
            Interaction.DeleteSetting("AO2015", "AOSettings")
        Catch ex As ArgumentException
        End Try
        Dim usage As String
        Dim texts As List(Of String) = Messages("ConnectionString_Eg")
        Assert.Equal(1, texts.Count)
        ' ConnectionString_Eg shows one box whose text starts with an example connection string.
        Assert.StartsWith("Provider=SAOLEDB.11;UID=dba;Pwd=sql;ENG=", texts(0))

        ' No command and no saved connection: SyncSettings with none.
        texts = Messages("")
        ' With no command, one box reports the missing connection and a second shows the usage.
        Assert.Equal(2, texts.Count)
        Assert.Equal("Connection string not specified or Parameter not in correct format.", texts(0))
        usage = texts(1)
        Assert.StartsWith("01. ConnectionString_Eg", usage)
        Assert.Contains("02. SyncSettings?{ConnectionString}", usage)
        ' The usage lists numbered commands, 01 first and 12 last.
        Assert.EndsWith("12. GetPayment?{ConnectionString}", usage)

        ' An unknown command on a good connection: the usage, and the connection is kept for a
        ' start without command.
        texts = Messages("Nonsense?" & connection)
        ' An unknown command shows only the usage, with the same text as above.
        Assert.Equal({usage}, texts)
        ' A valid connection given with an unknown command is still saved for the next start.
        Assert.Equal(connection, Interaction.GetSetting("AO2015", "AOSettings", "Conn", ""))
    End Sub

    <Fact>
    Public Sub GetCommandInQuotesBringsTheHostRecordsAndMarksTheSyncComplete()
        ' Marking the sync incomplete first means the check at the end proves the command set it.
        Execute("INSERT INTO AOSTable VALUES ('QBSYNC_COMPLETE', '0');")
        ' The backslash-quotes reach the program as literal quotes around the command, which it
        ' has to tolerate.
        Dim texts As List(Of String) = Messages("\""GetEmployee?" & connection & "\""")
        ' Every host employee is added because the office has none of them yet.
        Assert.Equal({"Employees: " & Host("Employee", "Name").Length & " added, 0 updated, 0 skipped."}, texts)
        Assert.Equal("1", Setting("QBSYNC_COMPLETE"))
    End Sub

    <Fact>
    Public Sub SettingsCommandOpensTheScreenFilledFromTheDatabaseAndTheHost()
        Dim screen As New SettingsScreen(connection)
        Try
            Assert.True(screen.Run(Function() screen.Window.Visible))
            ' The tree's top-level nodes in this order; their names are the keys SelectNode uses.
            Assert.Equal({"Send", "Get", "AccountSettings", "PayrollSettings"},
                         screen.Run(Function() CType(screen.Find("tvMain"), TreeView).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Name).ToArray()))
            ' Filled from GENERAL_QBDBPath seeded in the constructor.
            Assert.Equal(companyFile, screen.Text("txtQBDB"))
            Assert.StartsWith("Version ", screen.Text("lblVersion"))
            ' Send > Employees: the office's employees; Get > Employees: the host's.
            Assert.Equal({"Bob"}, screen.Rows("cmbFilter1a", "first_name"))
            ' Employees(QB) is the key of the Get branch's Employees node.
            screen.SelectNode("Employees(QB)")
            Assert.Equal(Host("Employee", "Name"), screen.Rows("cmbFilter1a", "Name"))
            Assert.Equal(Host("Account", "FullName", True), screen.Rows("cmbGP1", "FullName"))
        Finally
            ' Closing in Finally keeps a failed assert from leaving the window open for the next
            ' test.
            screen.Close()
        End Try

        ' A company file read through qbXML (Australian) that has no payroll items still lists its accounts.
        Dim file As XDocument = XDocument.Load(companyFile)
        ' Changes only the file; the company field keeps the earlier XML, whose accounts are
        ' unchanged here.
        file.Root.Element("Host").Element("Country").Value = "AU"
        file.Root.Elements("PayrollItemWage").Remove()
        file.Save(companyFile)
        ' A new screen reads the rewritten file.
        screen = New SettingsScreen(connection)
        Try
            Assert.Equal(Host("Account", "FullName", True), screen.Rows("cmbGP1", "FullName"))
        Finally
            screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FiltersAndOptionsAreSavedPerTableAndShownAgain()
        ' Picks a top-level customer, one with Sublevel 0.
        Dim customer As String = company.Elements("Customer").First(Function(e) e.Element("Sublevel").Value = "0").Element("Name").Value
        Dim screen As New SettingsScreen(connection)
        Try
            ' The screen opens on Send, which shows Employees: choosing Employees after a change asks too.
            screen.Check("chkSkip")
            ' Posted, because leaving the changed Employees page asks whether to save.
            screen.SelectNode("Employees", asks:=True)
            Assert.Equal("Do you want to save changes?", screen.Answer("Yes"))
            ' Send pages save as QBSEND__<node>_<control>, with a check box stored as "1".
            Assert.Equal("1", Setting("QBSEND__Employees_chkSkip"))
            Assert.True(screen.Checked("chkSkip"))

            screen.SelectNode("Clients")
            screen.Check("optFilter1b")
            ' The client filters take a contact id. The saved value is the id, and the screen
            ' shows the first name, "Alice", again on reopening.
            screen.SetValue("cmbFilter1a", "c0000000-0000-0000-0000-000000000001")
            screen.SetValue("cmbFilter1b", "c0000000-0000-0000-0000-000000000001")
            screen.Check("chkSkip")
            screen.Check("optNever")
            screen.Save()
            Assert.Equal("1", Setting("QBSEND__Clients_chkSkip"))
            ' Option controls are saved as "True", not "1".
            Assert.Equal("True", Setting("QBSEND__Clients_OptFilter1b"))
            Assert.Equal("True", Setting("QBSEND__Clients_OptNever"))
            Assert.Equal("c0000000-0000-0000-0000-000000000001", Setting("QBSEND__Clients_cmbFilter1a"))

            ' Leaving a changed item asks, and Yes saves it.
            screen.SelectNode("Customers")
            screen.Check("chkActiveOnly")
            screen.Check("optFilter1b")
            ' Customer filters hold host names, so they are set through Text.
            screen.Act(Sub() screen.Find("cmbFilter1a").Text = customer)
            screen.Act(Sub() screen.Find("cmbFilter1b").Text = customer)
            screen.SelectNode("Jobs", asks:=True)
            Assert.Equal("Do you want to save changes?", screen.Answer("Yes"))
            ' Get pages use the QBGET__ prefix.
            Assert.Equal("1", Setting("QBGET__Customers_chkActiveOnly"))
            Assert.Equal(customer, Setting("QBGET__Customers_cmbFilter1a"))
            screen.Check("chkSkip")
        Finally
            ' The Jobs check is saved only because Close answers its save question with Yes.
            screen.Close("Yes")
        End Try
        Assert.Equal("1", Setting("QBGET__Jobs_chkSkip"))

        screen = New SettingsScreen(connection)
        Try
            screen.SelectNode("Clients")
            ' A new screen reads the saved settings back for each page.
            Assert.True(screen.Checked("chkSkip"))
            Assert.True(screen.Checked("optFilter1b"))
            Assert.True(screen.Checked("optNever"))
            Assert.Equal("Alice", screen.Text("cmbFilter1a"))
            screen.SelectNode("Customers")
            Assert.True(screen.Checked("chkActiveOnly"))
            Assert.Equal(customer, screen.Text("cmbFilter1a"))
            screen.SelectNode("Jobs")
            Assert.True(screen.Checked("chkSkip"))
        Finally
            screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AccountAssignmentSavesDefaultsAndTheAccountsOfTheSelectedRows()
        Dim income As XElement = HostAccount("Income")
        Dim expense As XElement = HostAccount("Expense")
        Dim screen As New SettingsScreen(connection)
        Try
            screen.SelectNode("DefaultAccounts")
            ' The default account lists take FullName, and the saved settings hold FullName too.
            screen.SetValue("cmbGP1", income.Element("FullName").Value)
            screen.SetValue("cmbGP2", expense.Element("FullName").Value)
            screen.SetValue("cmbGP3", income.Element("FullName").Value)
            screen.SetValue("cmbGP4", expense.Element("FullName").Value)
            screen.Save()
            Assert.Equal(income.Element("FullName").Value, Setting("GENERAL_AC_INCOME_ACCOUNT"))
            Assert.Equal(expense.Element("FullName").Value, Setting("GENERAL_AC_EXPENSE_ACCOUNT"))
            Assert.Equal(income.Element("FullName").Value, Setting("GENERAL_INVOICE_SERVICE_ACCOUNT"))
            Assert.Equal(expense.Element("FullName").Value, Setting("GENERAL_INVOICE_EXP_ACCOUNT"))

            screen.SelectNode("ActivityAccounts")
            screen.ClickRow("grdActivity", "ActivityDescription", "Design")
            ' The activity account lists take a ListID, which is saved to the selected job code
            ' row.
            screen.SetValue("cmbACInc", income.Element("ListID").Value)
            screen.SetValue("cmbACExp", expense.Element("ListID").Value)
            screen.Save()
            Assert.Equal(income.Element("ListID").Value, Query("SELECT QBAccountID1 FROM pref_job_codes WHERE description = 'Design'"))
            Assert.Equal(expense.Element("ListID").Value, Query("SELECT QBAccountID2 FROM pref_job_codes WHERE description = 'Design'"))
            ' Only the selected activity's row is updated.
            Assert.Null(Query("SELECT QBAccountID1 FROM pref_job_codes WHERE description = 'Drafting'"))
            ' The last chosen income account is also kept as a setting.
            Assert.Equal(income.Element("ListID").Value, Setting("GENERAL__cmbAcInc"))
            screen.ClickRow("grdActivity", "ActivityDescription", "Drafting")
            ' An activity without its own account shows "Other Income".
            Assert.Equal("Other Income", screen.Text("cmbACInc"))
            screen.ClickRow("grdActivity", "ActivityDescription", "Design")
            ' Going back to Design shows the stored ListIDs as full names.
            Assert.Equal(income.Element("FullName").Value, screen.Text("cmbACInc"))
            Assert.Equal(expense.Element("FullName").Value, screen.Text("cmbACExp"))

            screen.SelectNode("ExpenseAccounts")
            ' Expense rows show code and name joined by "_".
            screen.ClickRow("grdExpCode", "ExpDescription", "6200_Printing")
            screen.SetValue("cmbECInc", income.Element("ListID").Value)
            screen.SetValue("cmbECExp", expense.Element("ListID").Value)
            screen.Save()
            Assert.Equal(expense.Element("ListID").Value, Query("SELECT QBAccountID2 FROM account_code WHERE code = '6200'"))
            ' Only the selected code's row gets the account.
            Assert.Null(Query("SELECT QBAccountID2 FROM account_code WHERE code = '6100'"))
            Assert.Equal(expense.Element("ListID").Value, Setting("GENERAL__cmbECExp"))
            screen.ClickRow("grdExpCode", "ExpDescription", "6100_Travel")
            screen.ClickRow("grdExpCode", "ExpDescription", "6200_Printing")
            Assert.Equal(expense.Element("FullName").Value, screen.Text("cmbECExp"))
        Finally
            screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PayrollDefaultsAreSavedAndShownAgain()
        ' Takes the last active wage item in file order.
        Dim item As String = Host("PayrollItemWage", "Name", True).Last()
        Dim account As String = HostAccount("Expense").Element("FullName").Value
        Dim screen As New SettingsScreen(connection)
        Try
            screen.SelectNode("PayrollSettings")
            screen.SetValue("cmbPayroll", item)
            screen.SetValue("cmbPayrollAcct", account)
            screen.Save()
            Assert.Equal(item, Setting("GENERAL_DefaultPayrollItem"))
            Assert.Equal(account, Setting("GENERAL_PayrollExpAcct"))
            ' The pages without a tree node keep their lists filled at load.
            Assert.Equal(13, screen.Run(Function() CInt(screen.Find("grdInvItems").Rows.Count)))
            Assert.Equal(Host("Account", "FullName", True), screen.Rows("cmbInvInc", "FullName"))
            Assert.Equal(Host("Class", "FullName", True), screen.Rows("cmbClassProjects", "Class"))
        Finally
            screen.Close()
        End Try

        screen = New SettingsScreen(connection)
        Try
            screen.SelectNode("PayrollSettings")
            Assert.Equal(item, screen.Text("cmbPayroll"))
            Assert.Equal(account, screen.Text("cmbPayrollAcct"))
        Finally
            screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ASettingThatCannotBeReadGivesItsDefault()
        ' A database without the settings table.
        AlriLio.mdlGProc.cnGlobal.Close()
        AlriLio.mdlGProc.g_strConnectString = "Provider=SAOLEDB.11;UID=dba;Pwd=sql;ENG=office;DBF=" & Path.Combine(NewFolder(), "empty.db")
        ' When the setting cannot be read, the default passed in is returned.
        Assert.Equal("7", AlriLio.mdlGProc.gf_GetSettings("QB", "Sync", "7"))
    End Sub

    <Fact>
    Public Sub TickedContactTypesAreSavedAndMakeTheVendorList()
        Dim screen As New SettingsScreen(connection)
        Try
            screen.SelectNode("Vendors")
            ' No contact types are ticked yet, so no vendors are listed.
            Assert.Empty(screen.Rows("cmbFilter1a", "first_name"))
            ' The drop-down of txtConType holds the grid of contact types: tick all but Client.
            Dim arrow As Button = screen.Run(Function() CType(screen.Find("txtConType"), Control).Controls.OfType(Of Button)().First())
            Dim types As Object = screen.Run(Function() screen.Find("grdConType"))
            screen.Act(Sub() arrow.PerformClick())
            screen.Act(Sub()
                           For Each row As Object In types.Rows
                               If row.Cells("Type").Text <> "Client" Then row.Cells("Sel").Value = 1
                           Next
                       End Sub)
            ' Closing the drop-down saves the ticked types at once, with no Save needed.
            screen.Act(Sub() arrow.PerformClick())
            ' The ticked types' value-list ids in row order, each followed by ".|".
            Assert.Equal("f0000000-0000-0000-0000-000000000001.|f0000000-0000-0000-0000-000000000002.|", Setting("GENERAL_VENDORCONTYPE"))
            Assert.Equal("2 types selected", screen.Text("txtConType"))
            ' Paper Co is a Vendor and Eng Ltd a Consultant, the two ticked types.
            Assert.Equal({"Pat", "Erin"}, screen.Rows("cmbFilter1a", "first_name"))
        Finally
            screen.Close()
        End Try

        screen = New SettingsScreen(connection)
        Try
            screen.SelectNode("Vendors")
            Assert.Equal("2 types selected", screen.Text("txtConType"))
            Assert.Equal({"Pat", "Erin"}, screen.Rows("cmbFilter1a", "first_name"))
        Finally
            screen.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BrowseTakesTheCompanyFileAndCloseKeepsTheWindowPlace()
        Dim folder As String = Path.Combine(NewFolder(), "Firm")
        Directory.CreateDirectory(folder)
        File.Copy(companyFile, Path.Combine(folder, "books.qbw"))
        Dim screen As New SettingsScreen(connection)
        Try
            ' Posted, because the open dialog is modal.
            screen.Post(Sub() CType(screen.Find("cmdBrowse"), Button).PerformClick())
            ' The open dialog: its editable plain combo box is the file name.
            Dim dialog As Form = WaitFor(Function() OpenForm("DialogForm"))
            dialog.Invoke(New Action(Sub()
                                         ' The exact ComboBox type with DropDown style is the file
                                         ' name box, which tells it apart from the dialog's other
                                         ' combo boxes.
                                         Descendants(dialog).OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path.Combine(folder, "books.qbw")
                                         Descendants(dialog).OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                     End Sub))
            ' Waits for the dialog's result to reach txtQBDB.
            screen.Settle()
            Assert.Equal(Path.Combine(folder, "books.qbw"), screen.Text("txtQBDB"))
            screen.Save()
            Assert.Equal(Path.Combine(folder, "books.qbw"), Setting("GENERAL_QBDBPath"))
            ' Moves and sizes the window so that Close has a known place to store.
            screen.Act(Sub() screen.Window.SetBounds(40, 30, 900, 700))
        Finally
            screen.Close()
        End Try
        Dim place As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\BRINOMEX\AOQB2015\frmSettings")
        ' On Close the window's place and state are written to the registry as text.
        Assert.Equal({"40", "30", "900", "700", "0"}, {"Left", "Top", "Width", "Height", "State"}.Select(Function(n) CStr(place.GetValue(n))).ToArray())
    End Sub

End Class
