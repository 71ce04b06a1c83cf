' Stand-in for the accounting host's SDK library: the host's data. A company file (.qbw) is plain XML:
'   <CompanyFile NextID="100">
'     <Host><ProductName/><MajorVersion/><MinorVersion/><Country/><SupportedQBXMLVersion/>...</Host>
'     <Employee><ListID/><Name/>...</Employee> <Customer>...</Customer> <Invoice>...</Invoice> ...
'   </CompanyFile>
' one element per record, named by its kind, with the fields of its *Ret interface as child elements.
' Queries answer copies of the records; Add and Mod requests change the records and the file is saved.

Namespace QBFC5Lib

    ''' <summary>A request that the host refuses, with its status code.</summary>
    Friend Class HostError
        Inherits Exception

        Friend ReadOnly Code As Integer

        Friend Sub New(ByVal code As Integer, ByVal message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub

    End Class

    Friend Class CompanyFile

        Private Shared ReadOnly ListKinds() As String = {"Employee", "Customer", "Vendor", "ItemService", "ItemOtherCharge", "Account", "Class", "PayrollItemWage"}
        Private Shared ReadOnly Entities() As String = {"Employee", "Customer", "Vendor"}
        Private Shared ReadOnly Items() As String = {"ItemService", "ItemOtherCharge"}

        Private ReadOnly Path As String
        Private ReadOnly Doc As XDocument
        Private Changed As Boolean

        Private Sub New(ByVal path As String, ByVal doc As XDocument)
            Me.Path = path
            Me.Doc = doc
        End Sub

        Friend Shared Function Open(ByVal path As String) As CompanyFile
            Try
                Dim doc As XDocument = XDocument.Load(path)
                If doc.Root.Element("Host") Is Nothing Then Throw New FormatException("It has no Host element.")
                Return New CompanyFile(path, doc)
            Catch ex As Exception
                Throw New COMException("Could not open the company file " & path & ": " & ex.Message, QBSessionManager.ErrWrongCompanyFile)
            End Try
        End Function

        ''' <summary>True when the file's host has this country and lists this qbXML version.</summary>
        Friend Function Supports(ByVal country As String, ByVal version As String) As Boolean
            Dim host As XElement = Doc.Root.Element("Host")
            Return String.Equals(Opt(host, "Country"), country, StringComparison.OrdinalIgnoreCase) AndAlso
                host.Elements("SupportedQBXMLVersion").Any(Function(v) Val(v.Value) = Val(version))
        End Function

        Friend Sub Save()
            If Changed Then Doc.Save(Path)
        End Sub

        ''' <summary>Runs one request (&lt;EmployeeQueryRq&gt;, &lt;InvoiceAddRq&gt;...) and gives its
        ''' response element (&lt;EmployeeQueryRs statusCode=...&gt;&lt;EmployeeRet&gt;...).</summary>
        Friend Function Run(ByVal rq As XElement) As XElement
            Dim strName As String = rq.Name.LocalName
            Dim strOp As String = If(strName.EndsWith("QueryRq"), "Query", strName.Substring(strName.Length - 5, 3))
            Dim strKind As String = strName.Substring(0, strName.Length - strOp.Length - 2)
            Dim rs As New XElement(strKind & strOp & "Rs")
            Try
                Dim rets As List(Of XElement)
                Select Case strOp
                    Case "Query" : rets = Query(strKind, rq)
                    Case "Add" : rets = New List(Of XElement) From {Add(strKind, rq.Elements.First)}
                    Case Else : rets = New List(Of XElement) From {Modify(strKind, rq.Elements.First)}
                End Select
                If rets.Count = 0 Then
                    SetStatus(rs, 1, "Info", "A query request did not find a matching object in the company file.")
                Else
                    SetStatus(rs, 0, "Info", "Status OK")
                End If
                For Each r As XElement In rets
                    r.Name = strKind & "Ret"
                    ResolveRefs(strKind, r, False)
                    rs.Add(r)
                Next
            Catch ex As HostError
                SetStatus(rs, ex.Code, "Error", ex.Message)
            End Try
            Return rs
        End Function

        Private Shared Sub SetStatus(ByVal rs As XElement, ByVal code As Integer, ByVal severity As String, ByVal message As String)
            rs.SetAttributeValue("statusCode", code)
            rs.SetAttributeValue("statusSeverity", severity)
            rs.SetAttributeValue("statusMessage", message)
        End Sub

#Region " Queries "

        ''' <summary>By ListID/TxnID or FullName when given; else lists by ActiveStatus (ActiveOnly
        ''' unless set) and transactions by TxnDate range. Lines only with IncludeLineItems, an
        ''' invoice's linked transactions only with IncludeLinkedTxns.</summary>
        Private Function Query(ByVal kind As String, ByVal rq As XElement) As List(Of XElement)
            If kind = "Host" Then Return New List(Of XElement) From {New XElement(Doc.Root.Element("Host"))}
            Dim ids As List(Of String) = rq.Elements("ListID").Concat(rq.Elements("TxnID")).Select(Function(e) e.Value).ToList
            Dim names As List(Of String) = rq.Elements("FullName").Select(Function(e) e.Value.ToLower).ToList
            Dim recs As IEnumerable(Of XElement) = Doc.Root.Elements(kind)
            If ids.Count > 0 Then
                recs = recs.Where(Function(r) ids.Contains(IdOf(r)))
            ElseIf names.Count > 0 Then
                recs = recs.Where(Function(r) names.Contains(FullNameOf(r).ToLower))
            ElseIf ListKinds.Contains(kind) Then
                Dim strStatus As String = Opt(rq, "ActiveStatus")
                If strStatus <> "All" Then recs = recs.Where(Function(r) IsActive(r) = (strStatus <> "InactiveOnly"))
            Else
                Dim strFrom As String = Opt(rq, "FromTxnDate"), strTo As String = Opt(rq, "ToTxnDate")
                If strFrom <> "" Then recs = recs.Where(Function(r) Opt(r, "TxnDate") <> "" AndAlso QBField.DateOf(Opt(r, "TxnDate")) >= QBField.DateOf(strFrom))
                If strTo <> "" Then recs = recs.Where(Function(r) Opt(r, "TxnDate") <> "" AndAlso QBField.DateOf(Opt(r, "TxnDate")) <= QBField.DateOf(strTo))
            End If
            ' Only the IDs, names, ActiveStatus and TxnDate range filter the records here. Other
            ' filters, such as MaxReturned, are ignored and every match is returned, whereas the
            ' host applies them.
            Dim rets As List(Of XElement) = recs.Select(Function(r) New XElement(r)).ToList
            For Each r As XElement In rets
                If kind <> "ReceivePayment" AndAlso Opt(rq, "IncludeLineItems") <> "true" Then
                    r.Elements.Where(Function(e) e.Name.LocalName Like "*Line*").Remove()
                End If
                If Opt(rq, "IncludeLinkedTxns") <> "true" Then r.Elements("LinkedTxn").Remove()
            Next
            Return rets
        End Function

#End Region

#Region " Add and Mod "

        Private Function Add(ByVal kind As String, ByVal rq As XElement) As XElement
            Clean(rq)
            Dim r As New XElement(kind, New XElement(If(ListKinds.Contains(kind), "ListID", "TxnID"), NewID(ListKinds.Contains(kind))))
            Stamp(r, True)
            For Each e As XElement In rq.Elements
                Select Case e.Name.LocalName
                    Case "InvoiceLineAdd" : r.Add(NewLine("InvoiceLineRet", e))
                    Case "ExpenseLineAdd" : r.Add(NewLine("ExpenseLineRet", e))
                    Case "AppliedToTxnAdd"
                    Case Else : r.Add(New XElement(e))
                End Select
            Next
            Complete(kind, r)
            If kind = "ReceivePayment" Then ApplyPayment(r, rq.Elements("AppliedToTxnAdd").ToList)
            Doc.Root.Add(r)
            Changed = True
            Return New XElement(r)
        End Function

        ''' <summary>Changes the fields the request sets; line mods (TxnLineID, "-1" for a new line)
        ''' replace the lines, and the lines not named are deleted.</summary>
        Private Function Modify(ByVal kind As String, ByVal rq As XElement) As XElement
            Clean(rq)
            Dim strIDName As String = If(ListKinds.Contains(kind), "ListID", "TxnID")
            Dim strID As String = Opt(rq, strIDName)
            Dim r As XElement = Doc.Root.Elements(kind).FirstOrDefault(Function(x) IdOf(x) = strID)
            If r Is Nothing Then Throw New HostError(3120, String.Format("Object ""{0}"" specified in the request cannot be found.", strID))
            If Opt(rq, "EditSequence") <> Opt(r, "EditSequence") Then
                Throw New HostError(3200, String.Format("The provided edit sequence ""{0}"" is out-of-date.", Opt(rq, "EditSequence")))
            End If
            Dim w As New XElement(r)
            Dim lineMods As List(Of XElement) = rq.Elements.Where(Function(e) e.Name.LocalName.EndsWith("LineMod")).ToList
            For Each e As XElement In rq.Elements
                If e.Name.LocalName <> strIDName AndAlso e.Name.LocalName <> "EditSequence" AndAlso Not lineMods.Contains(e) Then Merge(w, e)
            Next
            If lineMods.Count > 0 Then ModLines(w, lineMods)
            Stamp(w, False)
            Complete(kind, w)
            r.ReplaceWith(w)
            UpdateChildren(kind, w)
            Changed = True
            Return New XElement(w)
        End Function

        Private Shared Sub Merge(ByVal target As XElement, ByVal e As XElement)
            Dim old As XElement = target.Element(e.Name)
            If old Is Nothing Then
                target.Add(New XElement(e))
            ElseIf e.HasElements AndAlso Not e.Name.LocalName.EndsWith("Ref") Then
                For Each c As XElement In e.Elements
                    Merge(old, c)
                Next
            Else
                old.ReplaceWith(New XElement(e))
            End If
        End Sub

        Private Sub ModLines(ByVal w As XElement, ByVal mods As List(Of XElement))
            Dim strRet As String = mods(0).Name.LocalName.Replace("Mod", "Ret")
            Dim old As List(Of XElement) = w.Elements(strRet).ToList
            w.Elements(strRet).Remove()
            For Each m As XElement In mods
                Dim strLine As String = Opt(m, "TxnLineID")
                m.Elements("TxnLineID").Remove()
                If strLine = "" OrElse strLine = "-1" Then
                    w.Add(NewLine(strRet, m))
                Else
                    Dim l As XElement = old.FirstOrDefault(Function(x) Opt(x, "TxnLineID") = strLine)
                    If l Is Nothing Then Throw New HostError(3120, String.Format("Object ""{0}"" specified in the request cannot be found.", strLine))
                    For Each c As XElement In m.Elements
                        Merge(l, c)
                    Next
                    w.Add(l)
                End If
            Next
        End Sub

        Private Function NewLine(ByVal name As String, ByVal e As XElement) As XElement
            Return New XElement(name, New XElement("TxnLineID", NewID(False)), e.Elements)
        End Function

        ''' <summary>Checks the required fields and references, and sets the fields the host derives.</summary>
        Private Sub Complete(ByVal kind As String, ByVal r As XElement)
            ResolveRefs(kind, r, True)
            If ListKinds.Contains(kind) AndAlso kind <> "Employee" Then Need(r, kind, "Name")
            If ListKinds.Contains(kind) AndAlso Opt(r, "IsActive") = "" Then r.SetElementValue("IsActive", "true")
            Select Case kind
                Case "Employee"
                    Dim strName As String = String.Join(" ", {"FirstName", "MiddleName", "LastName"}.Select(Function(n) Opt(r, n)).Where(Function(v) v <> ""))
                    If strName = "" Then Need(r, kind, "LastName")
                    r.SetElementValue("Name", strName)
                Case "Customer", "Account", "Class"
                    Dim strParent As String = Opt(r.Element("ParentRef"), "ListID")
                    Dim parent As XElement = Doc.Root.Elements(kind).FirstOrDefault(Function(x) strParent <> "" AndAlso IdOf(x) = strParent)
                    r.SetElementValue("FullName", If(parent Is Nothing, "", FullNameOf(parent) & ":") & Opt(r, "Name"))
                    r.SetElementValue("Sublevel", If(parent Is Nothing, 0, Val(Opt(parent, "Sublevel")) + 1))
                Case "ItemService", "ItemOtherCharge"
                    r.SetElementValue("FullName", Opt(r, "Name"))
                    If r.Element("SalesOrPurchase")?.Element("AccountRef") Is Nothing AndAlso
                        (r.Element("SalesAndPurchase")?.Element("IncomeAccountRef") Is Nothing OrElse r.Element("SalesAndPurchase").Element("ExpenseAccountRef") Is Nothing) Then
                        Need(r, kind, "SalesOrPurchase/AccountRef")
                    End If
                Case "TimeTracking"
                    Need(r, kind, "EntityRef")
                    Need(r, kind, "Duration")
                Case "Invoice"
                    Need(r, kind, "CustomerRef")
                    For Each l As XElement In r.Elements("InvoiceLineRet")
                        If Opt(l, "Amount") = "" Then l.SetElementValue("Amount", QBField.Txt(Val(Opt(l, "Quantity")) * Val(Opt(l, "Rate"))))
                    Next
                    Dim dblSubtotal As Double = r.Elements("InvoiceLineRet").Sum(Function(l) Val(Opt(l, "Amount")))
                    Dim dblApplied As Double = Val(Opt(r, "AppliedAmount"))
                    r.SetElementValue("Subtotal", QBField.Txt(dblSubtotal))
                    r.SetElementValue("AppliedAmount", QBField.Txt(dblApplied))
                    ' BalanceRemaining is the Subtotal plus the AppliedAmount, which payments make
                    ' negative, with no sales tax, whereas the host also adds the invoice's sales
                    ' tax to the balance.
                    r.SetElementValue("BalanceRemaining", QBField.Txt(dblSubtotal + dblApplied))
                    r.SetElementValue("IsPaid", If(dblSubtotal + dblApplied <= 0, "true", "false"))
                Case "Bill"
                    Need(r, kind, "VendorRef")
                    ' Only ExpenseLineRet amounts count towards AmountDue, and item lines sent
                    ' with a bill are kept as sent without being summed, whereas the host's
                    ' AmountDue also covers a bill's item lines.
                    r.SetElementValue("AmountDue", QBField.Txt(r.Elements("ExpenseLineRet").Sum(Function(l) Val(Opt(l, "Amount")))))
                    If Opt(r, "IsPaid") = "" Then r.SetElementValue("IsPaid", "false")
                Case "ReceivePayment"
                    Need(r, kind, "CustomerRef")
                    PaymentTotals(r)
            End Select
            If Not ListKinds.Contains(kind) AndAlso Opt(r, "TxnDate") = "" Then r.SetElementValue("TxnDate", Today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            If ListKinds.Contains(kind) Then CheckUnique(kind, r)
        End Sub

        Private Shared Sub Need(ByVal r As XElement, ByVal kind As String, ByVal path As String)
            If r.XPathSelectElement(path) Is Nothing Then
                Throw New HostError(3000, String.Format("The {0} request is missing the required element {1}.", kind, path))
            End If
        End Sub

        ''' <summary>Names are unique among employees, customers and vendors, among items, and within
        ''' each other list.</summary>
        Private Sub CheckUnique(ByVal kind As String, ByVal r As XElement)
            Dim group() As String = If(Entities.Contains(kind), Entities, If(Items.Contains(kind), Items, {kind}))
            Dim strName As String = FullNameOf(r)
            If Doc.Root.Elements.Any(Function(x) group.Contains(x.Name.LocalName) AndAlso IdOf(x) <> IdOf(r) AndAlso
                                         String.Equals(FullNameOf(x), strName, StringComparison.OrdinalIgnoreCase)) Then
                Throw New HostError(3100, String.Format("The name ""{0}"" of the list element is already in use.", strName))
            End If
        End Sub

        ''' <summary>After a customer, account or class was changed: its sub-records' FullName and Sublevel.</summary>
        Private Sub UpdateChildren(ByVal kind As String, ByVal parent As XElement)
            If kind <> "Customer" AndAlso kind <> "Account" AndAlso kind <> "Class" Then Exit Sub
            For Each c As XElement In Doc.Root.Elements(kind).Where(Function(x) Opt(x.Element("ParentRef"), "ListID") = IdOf(parent)).ToList
                c.SetElementValue("FullName", FullNameOf(parent) & ":" & Opt(c, "Name"))
                c.SetElementValue("Sublevel", Val(Opt(parent, "Sublevel")) + 1)
                UpdateChildren(kind, c)
            Next
        End Sub

        ''' <summary>Applies a new payment to invoices: the payment gets AppliedToTxnRet lines, each
        ''' invoice a LinkedTxn and a lower balance.</summary>
        Private Sub ApplyPayment(ByVal p As XElement, ByVal applied As List(Of XElement))
            Dim invoices As List(Of XElement) = applied.Select(Function(a) Doc.Root.Elements("Invoice").FirstOrDefault(Function(x) IdOf(x) = Opt(a, "TxnID"))).ToList
            For i As Integer = 0 To applied.Count - 1
                If invoices(i) Is Nothing Then Throw New HostError(3120, String.Format("Object ""{0}"" specified in the request cannot be found.", Opt(applied(i), "TxnID")))
            Next
            For i As Integer = 0 To applied.Count - 1
                Dim inv As XElement = invoices(i)
                Dim dblAmount As Double = Val(Opt(applied(i), "PaymentAmount"))
                Dim dblBalance As Double = Val(Opt(inv, "BalanceRemaining")) - dblAmount
                inv.SetElementValue("AppliedAmount", QBField.Txt(Val(Opt(inv, "AppliedAmount")) - dblAmount))
                inv.SetElementValue("BalanceRemaining", QBField.Txt(dblBalance))
                inv.SetElementValue("IsPaid", If(dblBalance <= 0, "true", "false"))
                inv.Add(New XElement("LinkedTxn", New XElement("TxnID", Opt(p, "TxnID")), New XElement("TxnType", "ReceivePayment"),
                                     New XElement("TxnDate", Opt(p, "TxnDate")), New XElement("RefNumber", Opt(p, "RefNumber")),
                                     New XElement("LinkType", "AMTTYPE"), New XElement("Amount", QBField.Txt(-dblAmount))))
                Stamp(inv, False)
                p.Add(New XElement("AppliedToTxnRet", New XElement("TxnID", IdOf(inv)), New XElement("TxnType", "Invoice"),
                                   New XElement("TxnDate", Opt(inv, "TxnDate")), New XElement("RefNumber", Opt(inv, "RefNumber")),
                                   New XElement("BalanceRemaining", QBField.Txt(dblBalance)), New XElement("Amount", QBField.Txt(dblAmount))))
            Next
            PaymentTotals(p)
        End Sub

        ''' <summary>TotalAmount (the applied sum when not given) and UnusedPayment.</summary>
        Private Shared Sub PaymentTotals(ByVal p As XElement)
            Dim dblApplied As Double = p.Elements("AppliedToTxnRet").Sum(Function(a) Val(Opt(a, "Amount")))
            If Opt(p, "TotalAmount") = "" Then p.SetElementValue("TotalAmount", QBField.Txt(dblApplied))
            p.SetElementValue("UnusedPayment", QBField.Txt(Val(Opt(p, "TotalAmount")) - dblApplied))
        End Sub

        ''' <summary>TimeCreated (new records), TimeModified and a higher EditSequence.</summary>
        Private Shared Sub Stamp(ByVal r As XElement, ByVal isNew As Boolean)
            Dim strNow As String = Now.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
            If isNew Then r.Add(New XElement("TimeCreated", strNow))
            r.SetElementValue("TimeModified", strNow)
            r.SetElementValue("EditSequence", CStr(Math.Max(DateTimeOffset.UtcNow.ToUnixTimeSeconds, CLng(Val(Opt(r, "EditSequence"))) + 1)))
        End Sub

        Private Function NewID(ByVal isList As Boolean) As String
            Dim n As Long = CLng(Val(If(Doc.Root.@NextID, "1")))
            Doc.Root.@NextID = CStr(n + 1)
            Return If(isList, (&H80000000L + n).ToString("X8"), n.ToString("X")) & "-" & DateTimeOffset.UtcNow.ToUnixTimeSeconds
        End Function

        ''' <summary>Request elements left empty (made by reading a member without setting it) do not count.</summary>
        Private Shared Sub Clean(ByVal rq As XElement)
            For Each e As XElement In rq.Descendants.Reverse.ToList
                ' Because empty elements are dropped, a Mod here cannot clear a field by sending
                ' it empty, while the host treats such an element as clearing that field.
                If Not e.HasElements AndAlso e.Value = "" Then e.Remove()
            Next
        End Sub

#End Region

#Region " References and helpers "

        ''' <summary>Completes each reference (ListID or FullName given) with the other field, from the
        ''' record it points to; strict: an unknown reference is refused.</summary>
        Private Sub ResolveRefs(ByVal kind As String, ByVal r As XElement, ByVal strict As Boolean)
            For Each ref As XElement In r.Descendants.Where(Function(e) e.Name.LocalName.EndsWith("Ref")).ToList
                Dim kinds() As String = RefKinds(ref.Name.LocalName, kind)
                Dim strID As String = Opt(ref, "ListID"), strFull As String = Opt(ref, "FullName")
                Dim target As XElement = Doc.Root.Elements.FirstOrDefault(Function(x) kinds.Contains(x.Name.LocalName) AndAlso
                    If(strID <> "", IdOf(x) = strID, String.Equals(FullNameOf(x), strFull, StringComparison.OrdinalIgnoreCase)))
                If target IsNot Nothing Then
                    ref.ReplaceNodes(New XElement("ListID", IdOf(target)), New XElement("FullName", FullNameOf(target)))
                ElseIf strict Then
                    Throw New HostError(3140, String.Format("There is an invalid reference to {0} ""{1}"" in the {2}.", ref.Name.LocalName, If(strID <> "", strID, strFull), kind))
                End If
            Next
        End Sub

        Private Shared Function RefKinds(ByVal refName As String, ByVal kind As String) As String()
            If refName = "ParentRef" Then Return {kind}
            If refName.EndsWith("AccountRef") Then Return {"Account"}
            Select Case refName
                Case "CustomerRef" : Return {"Customer"}
                Case "VendorRef" : Return {"Vendor"}
                Case "ItemServiceRef" : Return {"ItemService"}
                Case "ItemRef" : Return Items
                Case "ClassRef" : Return {"Class"}
                Case "PayrollItemWageRef" : Return {"PayrollItemWage"}
                Case Else : Return Entities
            End Select
        End Function

        Private Shared Function Opt(ByVal r As XElement, ByVal name As String) As String
            Return If(r?.Element(name)?.Value, "")
        End Function

        Private Shared Function IdOf(ByVal r As XElement) As String
            Return If(r.Element("ListID"), r.Element("TxnID"))?.Value
        End Function

        Private Shared Function FullNameOf(ByVal r As XElement) As String
            Return If(r.Element("FullName"), r.Element("Name"))?.Value
        End Function

        Private Shared Function IsActive(ByVal r As XElement) As Boolean
            Return Opt(r, "IsActive").Trim.ToLower <> "false"
        End Function

#End Region

    End Class

End Namespace
