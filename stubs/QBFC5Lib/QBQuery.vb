' Stand-in for the accounting host's SDK library: one query request of any kind. Its filters are
' written as child elements of the request element (<EmployeeQueryRq><ActiveStatus>All</ActiveStatus>
' </EmployeeQueryRq>), which CompanyFile.Query reads.
Namespace QBFC5Lib

    Friend Class QBQuery
        Implements IHostQuery, IEmployeeQuery, ICustomerQuery, IVendorQuery, IItemServiceQuery,
            IItemOtherChargeQuery, IAccountQuery, IClassQuery, IPayrollItemWageQuery, ITimeTrackingQuery,
            IInvoiceQuery, IReceivePaymentQuery, IJournalEntryQuery, IBillQuery, ICheckQuery,
            IORListQuery, IORCustomerListQuery, IORVendorListQuery, IORAccountListQuery, IListFilter,
            IORTxnQuery, ITxnFilter

        Private ReadOnly El As XElement

        Friend Sub New(ByVal el As XElement)
            Me.El = el
        End Sub

        ''' <summary>
        ''' Reading ActiveStatus, FromTxnDate, ToTxnDate, IncludeLineItems or IncludeLinkedTxns
        ''' calls this, so a filter that is only read, and never set, still leaves an empty child in
        ''' the request. The SDK leaves out any field that was never given a value.
        ''' </summary>
        Private Function Child(ByVal name As String) As XElement
            If El.Element(name) Is Nothing Then El.Add(New XElement(name))
            Return El.Element(name)
        End Function

        ''' <summary>
        ''' Every OR and filter property returns this same object. So ListIDList, FullNameList and
        ''' ListFilter entries all land side by side in the one request element. In the SDK, each OR
        ''' object holds only one of its choices.
        ''' </summary>
        Public ReadOnly Property ORListQuery As IORListQuery Implements IEmployeeQuery.ORListQuery,
                IItemServiceQuery.ORListQuery, IItemOtherChargeQuery.ORListQuery, IClassQuery.ORListQuery,
                IPayrollItemWageQuery.ORListQuery
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ORCustomerListQuery As IORCustomerListQuery Implements ICustomerQuery.ORCustomerListQuery
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ORVendorListQuery As IORVendorListQuery Implements IVendorQuery.ORVendorListQuery
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ORAccountListQuery As IORAccountListQuery Implements IAccountQuery.ORAccountListQuery
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ORTxnQuery As IORTxnQuery Implements ITimeTrackingQuery.ORTimeTrackingQuery,
                IInvoiceQuery.ORInvoiceQuery, IReceivePaymentQuery.ORReceivePaymentQuery,
                IJournalEntryQuery.ORJournalEntryQuery, IBillQuery.ORBillQuery, ICheckQuery.ORCheckQuery
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ListFilter As IListFilter Implements IORListQuery.ListFilter,
                IORCustomerListQuery.CustomerListFilter, IORVendorListQuery.VendorListFilter,
                IORAccountListQuery.AccountListFilter
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property TxnFilter As ITxnFilter Implements IORTxnQuery.TxnFilter
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ListIDList As IBSTRList Implements IORListQuery.ListIDList,
                IORCustomerListQuery.ListIDList, IORVendorListQuery.ListIDList, IORAccountListQuery.ListIDList
            Get
                Return New QBList(El, {"ListID"}, True)
            End Get
        End Property

        Public ReadOnly Property FullNameList As IBSTRList Implements IORListQuery.FullNameList,
                IORCustomerListQuery.FullNameList, IORVendorListQuery.FullNameList, IORAccountListQuery.FullNameList
            Get
                Return New QBList(El, {"FullName"}, True)
            End Get
        End Property

        Public ReadOnly Property TxnIDList As IBSTRList Implements IORTxnQuery.TxnIDList
            Get
                Return New QBList(El, {"TxnID"}, True)
            End Get
        End Property

        Public ReadOnly Property ActiveStatus As IQBENType Implements IListFilter.ActiveStatus
            Get
                Return New QBEnum(Child("ActiveStatus"))
            End Get
        End Property

        Public ReadOnly Property FromTxnDate As IQBDateType Implements ITxnFilter.FromTxnDate
            Get
                Return New QBDate(Child("FromTxnDate"))
            End Get
        End Property

        Public ReadOnly Property ToTxnDate As IQBDateType Implements ITxnFilter.ToTxnDate
            Get
                Return New QBDate(Child("ToTxnDate"))
            End Get
        End Property

        Public ReadOnly Property IncludeLineItems As IQBBoolType Implements IInvoiceQuery.IncludeLineItems,
                IJournalEntryQuery.IncludeLineItems, IBillQuery.IncludeLineItems, ICheckQuery.IncludeLineItems
            Get
                Return New QBBool(Child("IncludeLineItems"))
            End Get
        End Property

        Public ReadOnly Property IncludeLinkedTxns As IQBBoolType Implements IInvoiceQuery.IncludeLinkedTxns
            Get
                Return New QBBool(Child("IncludeLinkedTxns"))
            End Get
        End Property

    End Class

End Namespace
