' Stand-in for the accounting host's SDK library: every list (returned records, lines, applied
' transactions, request lines, string lists) as a view over the repeated child elements of one
' parent element.
Namespace QBFC5Lib

    Friend Class QBList
        Implements IBSTRList, IEmployeeRetList, ICustomerRetList, IVendorRetList, IItemServiceRetList,
            IItemOtherChargeRetList, IAccountRetList, IClassRetList, IPayrollItemWageRetList,
            ITimeTrackingRetList, IInvoiceRetList, IReceivePaymentRetList, IJournalEntryRetList, IBillRetList,
            ICheckRetList, IORInvoiceLineRetList, ILinkedTxnList, IAppliedToTxnRetList, IORJournalLineList,
            IExpenseLineRetList, IExpenseLineAddList, IExpenseLineModList, IORInvoiceLineAddList,
            IORInvoiceLineModList, IAppliedToTxnAddList

        Private ReadOnly Parent As XElement
        Private ReadOnly Names() As String
        Private ReadOnly IsRequest As Boolean

        Friend Sub New(ByVal parent As XElement, ByVal names() As String, ByVal isRequest As Boolean)
            Me.Parent = parent
            Me.Names = names
            Me.IsRequest = isRequest
        End Sub

        Private Function Elements() As List(Of XElement)
            Return Parent.Elements.Where(Function(e) Names.Contains(e.Name.LocalName)).ToList
        End Function

        Private Function Item(ByVal index As Integer) As QBRecord
            Return New QBRecord(Elements()(index), IsRequest)
        End Function

        Private Function NewItem() As QBRecord
            Dim e As New XElement(Names(0))
            Parent.Add(e)
            Return New QBRecord(e, True)
        End Function

        Public ReadOnly Property Count As Integer Implements IBSTRList.Count, IEmployeeRetList.Count,
                ICustomerRetList.Count, IVendorRetList.Count, IItemServiceRetList.Count,
                IItemOtherChargeRetList.Count, IAccountRetList.Count, IClassRetList.Count,
                IPayrollItemWageRetList.Count, ITimeTrackingRetList.Count, IInvoiceRetList.Count,
                IReceivePaymentRetList.Count, IJournalEntryRetList.Count, IBillRetList.Count, ICheckRetList.Count,
                IORInvoiceLineRetList.Count, ILinkedTxnList.Count, IAppliedToTxnRetList.Count,
                IORJournalLineList.Count, IExpenseLineRetList.Count, IExpenseLineAddList.Count,
                IExpenseLineModList.Count, IORInvoiceLineAddList.Count, IORInvoiceLineModList.Count,
                IAppliedToTxnAddList.Count
            Get
                Return Elements.Count
            End Get
        End Property

        Public Function GetString(ByVal index As Integer) As String Implements IBSTRList.GetAt
            Return Elements()(index).Value
        End Function

        Public Sub Add(ByVal value As String) Implements IBSTRList.Add
            Parent.Add(New XElement(Names(0), value))
        End Sub

        Private Function GetEmployeeRetList(ByVal index As Integer) As IEmployeeRet Implements IEmployeeRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetCustomerRetList(ByVal index As Integer) As ICustomerRet Implements ICustomerRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetVendorRetList(ByVal index As Integer) As IVendorRet Implements IVendorRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetItemServiceRetList(ByVal index As Integer) As IItemServiceRet Implements IItemServiceRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetItemOtherChargeRetList(ByVal index As Integer) As IItemOtherChargeRet Implements IItemOtherChargeRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetAccountRetList(ByVal index As Integer) As IAccountRet Implements IAccountRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetClassRetList(ByVal index As Integer) As IClassRet Implements IClassRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetPayrollItemWageRetList(ByVal index As Integer) As IPayrollItemWageRet Implements IPayrollItemWageRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetTimeTrackingRetList(ByVal index As Integer) As ITimeTrackingRet Implements ITimeTrackingRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetInvoiceRetList(ByVal index As Integer) As IInvoiceRet Implements IInvoiceRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetReceivePaymentRetList(ByVal index As Integer) As IReceivePaymentRet Implements IReceivePaymentRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetJournalEntryRetList(ByVal index As Integer) As IJournalEntryRet Implements IJournalEntryRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetBillRetList(ByVal index As Integer) As IBillRet Implements IBillRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetCheckRetList(ByVal index As Integer) As ICheckRet Implements ICheckRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetORInvoiceLineRetList(ByVal index As Integer) As IORInvoiceLineRet Implements IORInvoiceLineRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetLinkedTxnList(ByVal index As Integer) As ILinkedTxn Implements ILinkedTxnList.GetAt
            Return Item(index)
        End Function

        Private Function GetAppliedToTxnRetList(ByVal index As Integer) As IAppliedToTxnRet Implements IAppliedToTxnRetList.GetAt
            Return Item(index)
        End Function

        Private Function GetORJournalLineList(ByVal index As Integer) As IORJournalLine Implements IORJournalLineList.GetAt
            Return Item(index)
        End Function

        Private Function GetExpenseLineRetList(ByVal index As Integer) As IExpenseLineRet Implements IExpenseLineRetList.GetAt
            Return Item(index)
        End Function

        Private Function AppendExpenseLineAddList() As IExpenseLineAdd Implements IExpenseLineAddList.Append
            Return NewItem()
        End Function

        Private Function AppendExpenseLineModList() As IExpenseLineMod Implements IExpenseLineModList.Append
            Return NewItem()
        End Function

        Private Function AppendORInvoiceLineAddList() As IORInvoiceLineAdd Implements IORInvoiceLineAddList.Append
            Return NewItem()
        End Function

        Private Function AppendORInvoiceLineModList() As IORInvoiceLineMod Implements IORInvoiceLineModList.Append
            Return NewItem()
        End Function

        Private Function AppendAppliedToTxnAddList() As IAppliedToTxnAdd Implements IAppliedToTxnAddList.Append
            Return NewItem()
        End Function

    End Class

End Namespace
