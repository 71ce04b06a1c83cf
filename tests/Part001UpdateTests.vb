Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' 001_AlriLio: the update check run at every start, and the error report, against the vendor-service
' stand-in. The vendor's fixed addresses reach it through the proxy setting, as http_proxy does for a run.
<Collection("Part001 settings")>
Public Class Part001UpdateTests

    ''' <summary>
    ''' The folder StartVendorService serves from. Manifest writes the manifest here, the update
    ''' file sits beside it, and received error reports are looked for in its posts subfolder. xUnit
    ''' builds a new instance for each test, so each test gets fresh folders and an empty seen list.
    ''' </summary>
    Private ReadOnly vendorFolder As String = NewFolder()
    Private ReadOnly programFolder As String = NewFolder()
    ''' <summary>
    ''' Caption and message of each window the timer answered, in the order answered. Answering
    ''' never resets it, so counts run across calls until a test clears it.
    ''' </summary>
    Private ReadOnly seen As New List(Of String)
    ''' <summary>
    ''' Windows already pressed. The press runs later from the message queue, so a window may still
    ''' be open on the next tick, and this set keeps it from a second press.
    ''' </summary>
    Private ReadOnly answered As New HashSet(Of Form)

    ' Runs the call while a timer answers the windows that open, each once: a reply is (window text part, button).
    ' The press is posted, so that the call it starts runs outside the timer.
    Private Sub Answering(ByVal replies As Dictionary(Of String, String), ByVal work As Action)
        Dim port As Integer
        Dim server As Process = StartVendorService(vendorFolder, port)
        ' A Windows Forms timer ticks on the UI thread only while a message loop runs, which lets
        ' it act inside the modal dialogs that work opens.
        Dim driver As New Timer With {.Interval = 100}
        AddHandler driver.Tick, Sub()
                                    For Each window As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If Not window.Visible OrElse answered.Contains(window) Then Continue For
                                        ' A reply key may match either the caption or the message
                                        ' text.
                                        Dim text As String = window.Text & " " & WindowMessage(window)
                                        ' Replies are tried in dictionary order and the first
                                        ' match wins, so a window gets one press.
                                        For Each reply In replies
                                            If text.Contains(reply.Key) Then
                                                seen.Add(text)
                                                answered.Add(window)
                                                Dim target As Form = window, caption As String = reply.Value
                                                window.BeginInvoke(New Action(Sub() PressButton(target, caption)))
                                                Exit For
                                            End If
                                        Next
                                    Next
                                End Sub
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)
        driver.Start()
        ' The Finally clears the proxy and stops the service even when work throws, so neither
        ' outlives the call.
        Try
            work()
        Finally
            driver.Stop()
            WebRequest.DefaultWebProxy = Nothing
            StopServer(server)
        End Try
    End Sub

    ' What a window says: a message box's text, or the update notes.
    Private Shared Function WindowMessage(ByVal window As Form) As String
        ' GetField with NonPublic and Instance finds only fields declared on the form's own type,
        ' so a window counts as a message box only when its type declares msgbox_text.
        Dim field As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(window))
        ' Otherwise the texts of any txtMessage and txtErrorMessage controls at any depth, joined
        ' by spaces; the result is empty when there are none.
        Return String.Join(" ", window.Controls.Find("txtMessage", True).Concat(window.Controls.Find("txtErrorMessage", True)).Select(Function(c) c.Text))
    End Function

    ' Presses a button by its text, or a toolbar tool by its caption.
    Private Shared Sub PressButton(ByVal window As Form, ByVal caption As String)
        ' Breadth-first walk: the list grows while i moves through it, starting with the window
        ' itself, and the loop ends when i reaches the count.
        Dim controls As New List(Of Control) From {window}
        For i As Integer = 0 To Integer.MaxValue
            If i >= controls.Count Then Exit For
            controls.AddRange(controls(i).Controls.Cast(Of Control)())
        Next
        ' Ampersands are dropped so '&Download' matches 'Download'; buttons are tried before
        ' toolbar items.
        Dim button As Button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = caption)
        If button IsNot Nothing Then
            button.PerformClick()
        Else
            controls.OfType(Of ToolStrip)().SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)()).First(Function(t) t.Text.Replace("&", "") = caption).PerformClick()
        End If
    End Sub

    Private Sub Manifest(ByVal major As Integer, ByVal build As Integer)
        ' The version parts at 0 and 2, the dotted version at 11 and the notes at 9 come from
        ' here; Manifest(1, 9) puts '1', '9' and '1.0.9' in them.
        Dim values As String() = {CStr(major), "0", CStr(build), "http://www.brinomex.com/UserService/AOQBUpdate.exe", "0", "Download", "Low", "Fixes",
                                  "http://www.brinomex.com/UserService/log.txt", "Faster sync of invoices + payments.", "Log 42", major & ".0." & build}
        ' Each value goes under its own 'Line<i>' line, separated by CRLF: 'Line0', '1', 'Line1',
        ' '0', 'Line2', '9' and so on.
        File.WriteAllText(Path.Combine(vendorFolder, "AOQB2015Updates.txt"), String.Concat(values.Select(Function(v, i) "Line" & i & vbCrLf & v & vbCrLf)))
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsANewerVersionAndDownloadsIt()
        AlriLio.mdlGProc.gs_AutoUpdateFolder = programFolder
        AlriLio.mdlGProc.AppPath = programFolder
        ' 30000 bytes counting 0 to 250 and wrapping, so a truncated or shifted copy fails the
        ' comparison at the end.
        Dim update As Byte() = Enumerable.Range(0, 30000).Select(Function(i) CByte(i Mod 251)).ToArray()
        File.WriteAllBytes(Path.Combine(vendorFolder, "AOQBUpdate.exe"), update)

        Manifest(1, 0)
        ' With 1.0.0 offered, no update window is expected; the reply would record and close one
        ' rather than let it block the call.
        Answering(New Dictionary(Of String, String) From {{"Update Available", "Close"}}, Sub() AlriLio.mdlMain.gp_GetUpdates(True))
        Assert.Empty(seen)

        ' A newer major version is newer whatever its build.
        Manifest(2, 0)
        Answering(New Dictionary(Of String, String) From {{"Upgrade Version available = 2.0.0", "Close"}}, Sub() AlriLio.mdlMain.gp_GetUpdates(True))
        Assert.Single(seen)
        seen.Clear()

        Manifest(1, 9)
        ' Download is pressed on the notes window, then No on the install prompt, giving two
        ' entries in seen.
        Answering(New Dictionary(Of String, String) From {{"Faster sync of invoices", "Download"}, {"install the recently downloaded update", "No"}},
                  Sub() AlriLio.mdlMain.gp_GetUpdates(True))
        Assert.Equal(2, seen.Count)
        Assert.Contains("Upgrade Version available = 1.0.9", seen(0))
        Assert.Contains("Your Current Version is", seen(0))
        Assert.Contains("Faster sync of invoices + payments.", seen(0))
        Assert.Equal(update, File.ReadAllBytes(Path.Combine(programFolder, "AOQBUpdate.exe")))
        Assert.True(File.Exists(Path.Combine(programFolder, "AOQB2015Updates.txt")))
    End Sub

    Private Sub ReportAnError(ByVal dialogButton As String)
        Answering(New Dictionary(Of String, String) From {{"has detected an error", "OK"}, {"Error Number :Sync failed", dialogButton}},
                  Sub()
                      Try
                          Throw New InvalidOperationException("Sync failed")
                      Catch ex As Exception
                          AlriLio.mdlGProc.gp_ExceptionHandler(ex)
                      End Try
                  End Sub)
    End Sub

    <Fact>
    Public Sub ErrorReportReachesTheVendorServiceOnlyWhenSent()
        ReportAnError("Do Not Send")
        Assert.Equal(2, seen.Count)
        ' Holds when the posts folder is missing or empty.
        Assert.False(Directory.Exists(Path.Combine(vendorFolder, "posts")) AndAlso Directory.GetFiles(Path.Combine(vendorFolder, "posts")).Any())
        ReportAnError("Send")
        ' Single fails unless exactly one report arrived.
        Dim posted As String = File.ReadAllText(Directory.GetFiles(Path.Combine(vendorFolder, "posts"), "*SendBQExceptionData.asp.txt").Single())
        ' The body is form-encoded: it starts with this class's qualified name and has the
        ' message's space escaped as %20.
        Assert.StartsWith("ModuleID=Tests.Part001UpdateTests", posted)
        Assert.Contains("&ErrorNo=Sync%20failed&ErrorMessage=", posted)
        Assert.Contains("&ProdCode=AOQB2015Net&", posted)
    End Sub

End Class
