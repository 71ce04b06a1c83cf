' Stand-in for the accounting host's SDK library (a COM library that cannot be had here): the enums
' and interfaces that the program calls. The host's data is a company file (plain XML, see
' CompanyFile.vb); one record model (QBRecord) stands behind the record interfaces below.
Namespace QBFC5Lib

    Public Enum ENReleaseLevel
        rlPreAlpha
        rlAlpha
        rlBeta
        rlRelease
    End Enum

    Public Enum ENOpenMode
        omSingleUser
        omMultiUser
        omDontCare
    End Enum

    ''' <summary>roeStop: the requests after the first failing one are not run.</summary>
    Public Enum ENRqOnError
        ''' <summary>
        ''' This stub offers only roeStop and roeContinue; the SDK's ENRqOnError also has
        ''' roeRollback.
        ''' </summary>
        roeStop
        roeContinue
    End Enum

    Public Enum ENActiveStatus
        asActiveOnly
        asInactiveOnly
        asAll
    End Enum

#Region " Value wrappers: each reads and writes one element of a record "

    Public Interface IQBType
        ''' <summary>
        ''' The value interfaces here declare only GetAsString plus a get and set pair, while the
        ''' SDK's value interfaces also have IsSet, so code written against this stub has no way to
        ''' ask whether a field was ever set.
        ''' </summary>
        Function GetAsString() As String
    End Interface

    Public Interface IQBStringType : Inherits IQBType
        Function GetValue() As String
        Sub SetValue(ByVal value As String)
    End Interface

    Public Interface IQBIDType : Inherits IQBType
        Function GetValue() As String
        Sub SetValue(ByVal value As String)
    End Interface

    Public Interface IQBBoolType : Inherits IQBType
        Function GetValue() As Boolean
        Sub SetValue(ByVal value As Boolean)
    End Interface

    Public Interface IQBIntType : Inherits IQBType
        Function GetValue() As Integer
        Sub SetValue(ByVal value As Integer)
    End Interface

    Public Interface IQBAmountType : Inherits IQBType
        Function GetValue() As Double
        Sub SetValue(ByVal value As Double)
    End Interface

    Public Interface IQBQuantityType : Inherits IQBType
        Function GetValue() As Double
        Sub SetValue(ByVal value As Double)
    End Interface

    Public Interface IQBDateType : Inherits IQBType
        Function GetValue() As Date
        Sub SetValue(ByVal value As Date)
    End Interface

    Public Interface IQBDateTimeType : Inherits IQBType
        Function GetValue() As Date
        Sub SetValue(ByVal value As Date)
    End Interface

    ''' <summary>A time interval, written as in qbXML (PT2H30M0S; a leading "-" when negative).</summary>
    Public Interface IQBDurationType : Inherits IQBType
        Sub GetValue(ByRef hours As Short, ByRef minutes As Short, ByRef seconds As Short, ByRef isNegative As Boolean)
        Sub SetValue(ByVal hours As Short, ByVal minutes As Short, ByVal seconds As Short, ByVal isNegative As Boolean)
    End Interface

    ''' <summary>An enumerated value held as its qbXML name (ActiveOnly, Income, HourlyRegular...).
    ''' SetValue takes an enum member (asActiveOnly gives "ActiveOnly") or the name itself.</summary>
    Public Interface IQBENType : Inherits IQBType
        ''' <summary>
        ''' Here one untyped interface serves every enumerated field, and GetValue gives the qbXML
        ''' name as a String. The SDK instead gives each such field its own typed interface, whose
        ''' GetValue returns a member of that field's enum.
        ''' </summary>
        Function GetValue() As String
        Sub SetValue(ByVal value As Object)
    End Interface

    ''' <summary>A list reference: the referenced record's ListID and FullName.</summary>
    Public Interface IQBBaseRef
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property FullName As IQBStringType
    End Interface

    Public Interface IBSTRList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As String
        Sub Add(ByVal value As String)
    End Interface

#End Region

#Region " Message sets and responses "

    Public Interface IRqAttributes
        Property OnError As ENRqOnError
    End Interface

    Public Interface IMsgSetRequest
        ReadOnly Property Attributes As IRqAttributes
        Function AppendHostQueryRq() As IHostQuery
        Function AppendEmployeeQueryRq() As IEmployeeQuery
        Function AppendCustomerQueryRq() As ICustomerQuery
        Function AppendVendorQueryRq() As IVendorQuery
        Function AppendItemServiceQueryRq() As IItemServiceQuery
        Function AppendItemOtherChargeQueryRq() As IItemOtherChargeQuery
        Function AppendAccountQueryRq() As IAccountQuery
        Function AppendClassQueryRq() As IClassQuery
        Function AppendPayrollItemWageQueryRq() As IPayrollItemWageQuery
        Function AppendTimeTrackingQueryRq() As ITimeTrackingQuery
        Function AppendInvoiceQueryRq() As IInvoiceQuery
        Function AppendReceivePaymentQueryRq() As IReceivePaymentQuery
        Function AppendJournalEntryQueryRq() As IJournalEntryQuery
        Function AppendBillQueryRq() As IBillQuery
        Function AppendCheckQueryRq() As ICheckQuery
        Function AppendEmployeeAddRq() As IEmployeeAdd
        Function AppendEmployeeModRq() As IEmployeeMod
        Function AppendCustomerAddRq() As ICustomerAdd
        Function AppendCustomerModRq() As ICustomerMod
        Function AppendVendorAddRq() As IVendorAdd
        Function AppendVendorModRq() As IVendorMod
        Function AppendItemServiceAddRq() As IItemServiceAdd
        Function AppendItemServiceModRq() As IItemServiceMod
        Function AppendItemOtherChargeAddRq() As IItemOtherChargeAdd
        Function AppendItemOtherChargeModRq() As IItemOtherChargeMod
        Function AppendTimeTrackingAddRq() As ITimeTrackingAdd
        Function AppendTimeTrackingModRq() As ITimeTrackingMod
        Function AppendBillAddRq() As IBillAdd
        Function AppendBillModRq() As IBillMod
        Function AppendInvoiceAddRq() As IInvoiceAdd
        Function AppendInvoiceModRq() As IInvoiceMod
        Function AppendReceivePaymentAddRq() As IReceivePaymentAdd
        Function AppendReceivePaymentModRq() As IReceivePaymentMod
    End Interface

    Public Interface IMsgSetResponse
        ReadOnly Property ResponseList As IResponseList
        Function ToXMLString() As String
    End Interface

    Public Interface IResponseList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IResponse
    End Interface

    ''' <summary>Detail: the *RetList of a query, the *Ret of an add or mod, IHostRet of a
    ''' HostQuery; Nothing unless StatusCode is 0.</summary>
    Public Interface IResponse
        ''' <summary>
        ''' The SDK's IResponse also reports StatusSeverity, which this stub leaves out.
        ''' </summary>
        ReadOnly Property StatusCode As Integer
        ReadOnly Property StatusMessage As String
        ReadOnly Property Detail As Object
    End Interface

#End Region

#Region " Queries "

    Public Interface IHostQuery
    End Interface

    ''' <summary>With no ListID or FullName given, ActiveStatus applies (ActiveOnly unless set).</summary>
    Public Interface IListFilter
        ReadOnly Property ActiveStatus As IQBENType
    End Interface

    Public Interface IORListQuery
        ReadOnly Property ListIDList As IBSTRList
        ReadOnly Property FullNameList As IBSTRList
        ReadOnly Property ListFilter As IListFilter
    End Interface

    Public Interface IORCustomerListQuery
        ReadOnly Property ListIDList As IBSTRList
        ReadOnly Property FullNameList As IBSTRList
        ReadOnly Property CustomerListFilter As IListFilter
    End Interface

    Public Interface IORVendorListQuery
        ReadOnly Property ListIDList As IBSTRList
        ReadOnly Property FullNameList As IBSTRList
        ReadOnly Property VendorListFilter As IListFilter
    End Interface

    Public Interface IORAccountListQuery
        ReadOnly Property ListIDList As IBSTRList
        ReadOnly Property FullNameList As IBSTRList
        ReadOnly Property AccountListFilter As IListFilter
    End Interface

    Public Interface IEmployeeQuery
        ReadOnly Property ORListQuery As IORListQuery
    End Interface

    Public Interface ICustomerQuery
        ReadOnly Property ORCustomerListQuery As IORCustomerListQuery
    End Interface

    Public Interface IVendorQuery
        ReadOnly Property ORVendorListQuery As IORVendorListQuery
    End Interface

    Public Interface IItemServiceQuery
        ReadOnly Property ORListQuery As IORListQuery
    End Interface

    Public Interface IItemOtherChargeQuery
        ReadOnly Property ORListQuery As IORListQuery
    End Interface

    Public Interface IAccountQuery
        ReadOnly Property ORAccountListQuery As IORAccountListQuery
    End Interface

    Public Interface IClassQuery
        ReadOnly Property ORListQuery As IORListQuery
    End Interface

    Public Interface IPayrollItemWageQuery
        ReadOnly Property ORListQuery As IORListQuery
    End Interface

    ''' <summary>TxnDate from/to, both optional.</summary>
    Public Interface ITxnFilter
        ReadOnly Property FromTxnDate As IQBDateType
        ReadOnly Property ToTxnDate As IQBDateType
    End Interface

    ''' <summary>Either TxnIDs or a TxnFilter; with neither, every transaction of the kind.</summary>
    Public Interface IORTxnQuery
        ReadOnly Property TxnIDList As IBSTRList
        ReadOnly Property TxnFilter As ITxnFilter
    End Interface

    Public Interface ITimeTrackingQuery
        ReadOnly Property ORTimeTrackingQuery As IORTxnQuery
    End Interface

    Public Interface IInvoiceQuery
        ReadOnly Property ORInvoiceQuery As IORTxnQuery
        ReadOnly Property IncludeLineItems As IQBBoolType
        ReadOnly Property IncludeLinkedTxns As IQBBoolType
    End Interface

    ''' <summary>Applied-to transactions always come with the payment.</summary>
    Public Interface IReceivePaymentQuery
        ReadOnly Property ORReceivePaymentQuery As IORTxnQuery
    End Interface

    Public Interface IJournalEntryQuery
        ReadOnly Property ORJournalEntryQuery As IORTxnQuery
        ReadOnly Property IncludeLineItems As IQBBoolType
    End Interface

    Public Interface IBillQuery
        ReadOnly Property ORBillQuery As IORTxnQuery
        ReadOnly Property IncludeLineItems As IQBBoolType
    End Interface

    Public Interface ICheckQuery
        ReadOnly Property ORCheckQuery As IORTxnQuery
        ReadOnly Property IncludeLineItems As IQBBoolType
    End Interface

#End Region

#Region " Returned records and their lists "

    Public Interface IHostRet
        ReadOnly Property ProductName As IQBStringType
        ReadOnly Property MajorVersion As IQBStringType
        ReadOnly Property MinorVersion As IQBStringType
        ReadOnly Property Country As IQBStringType
        ReadOnly Property SupportedQBXMLVersionList As IBSTRList
    End Interface

    Public Interface IEmployeeRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
    End Interface

    ''' <summary>A client (Sublevel 0) or a job (Sublevel 1 and more, ParentRef = the customer
    ''' above; FullName = "Client:Job").</summary>
    Public Interface ICustomerRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property FullName As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ParentRef As IQBBaseRef
        ReadOnly Property Sublevel As IQBIntType
        ReadOnly Property CompanyName As IQBStringType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
        ReadOnly Property JobDesc As IQBStringType
    End Interface

    Public Interface IVendorRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property CompanyName As IQBStringType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
    End Interface

    ''' <summary>An item's accounts: SalesOrPurchase (one account) or SalesAndPurchase (income
    ''' and expense accounts); a returned item has one of the two, the other is Nothing.</summary>
    Public Interface IORSalesPurchase
        ReadOnly Property SalesOrPurchase As ISalesOrPurchase
        ReadOnly Property SalesAndPurchase As ISalesAndPurchase
    End Interface

    Public Interface ISalesOrPurchase
        ReadOnly Property Desc As IQBStringType
        ReadOnly Property AccountRef As IQBBaseRef
    End Interface

    Public Interface ISalesAndPurchase
        ReadOnly Property SalesDesc As IQBStringType
        ReadOnly Property IncomeAccountRef As IQBBaseRef
        ReadOnly Property PurchaseDesc As IQBStringType
        ReadOnly Property ExpenseAccountRef As IQBBaseRef
    End Interface

    Public Interface IItemServiceRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property FullName As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ORSalesPurchase As IORSalesPurchase
    End Interface

    Public Interface IItemOtherChargeRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property FullName As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ORSalesPurchase As IORSalesPurchase
    End Interface

    Public Interface IAccountRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property FullName As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ParentRef As IQBBaseRef
        ReadOnly Property Sublevel As IQBIntType
        ReadOnly Property AccountType As IQBENType
    End Interface

    Public Interface IClassRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property FullName As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ParentRef As IQBBaseRef
        ReadOnly Property Sublevel As IQBIntType
    End Interface

    Public Interface IPayrollItemWageRet
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property WageType As IQBENType
        ReadOnly Property ExpenseAccountRef As IQBBaseRef
    End Interface

    Public Interface ITimeTrackingRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property EntityRef As IQBBaseRef
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ItemServiceRef As IQBBaseRef
        ReadOnly Property Duration As IQBDurationType
        ReadOnly Property ClassRef As IQBBaseRef
        ReadOnly Property PayrollItemWageRef As IQBBaseRef
        ReadOnly Property Notes As IQBStringType
    End Interface

    ''' <summary>AppliedAmount is the negative sum of the payments applied;
    ''' BalanceRemaining = Subtotal + AppliedAmount.</summary>
    Public Interface IInvoiceRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property Subtotal As IQBAmountType
        ReadOnly Property AppliedAmount As IQBAmountType
        ReadOnly Property BalanceRemaining As IQBAmountType
        ReadOnly Property IsPaid As IQBBoolType
        ReadOnly Property LinkedTxnList As ILinkedTxnList
        ReadOnly Property ORInvoiceLineRetList As IORInvoiceLineRetList
    End Interface

    Public Interface IORInvoiceLineRet
        ReadOnly Property InvoiceLineRet As IInvoiceLineRet
    End Interface

    Public Interface IInvoiceLineRet
        ReadOnly Property TxnLineID As IQBIDType
        ReadOnly Property ItemRef As IQBBaseRef
        ReadOnly Property Desc As IQBStringType
        ReadOnly Property Quantity As IQBQuantityType
        ReadOnly Property Rate As IQBAmountType
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property ServiceDate As IQBDateType
        ReadOnly Property ClassRef As IQBBaseRef
    End Interface

    ''' <summary>A transaction linked to an invoice (a payment applied to it: TxnType
    ''' ReceivePayment, Amount negative).</summary>
    Public Interface ILinkedTxn
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TxnType As IQBENType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property LinkType As IQBENType
        ReadOnly Property Amount As IQBAmountType
    End Interface

    Public Interface IReceivePaymentRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property TotalAmount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property UnusedPayment As IQBAmountType
        ReadOnly Property AppliedToTxnRetList As IAppliedToTxnRetList
    End Interface

    ''' <summary>An invoice the payment was applied to; Amount = the part of the payment applied,
    ''' BalanceRemaining = the invoice's balance after it.</summary>
    Public Interface IAppliedToTxnRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TxnType As IQBENType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property BalanceRemaining As IQBAmountType
        ReadOnly Property Amount As IQBAmountType
    End Interface

    Public Interface IJournalEntryRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ORJournalLineList As IORJournalLineList
    End Interface

    ''' <summary>One journal line: a debit or a credit line (the other one is Nothing).</summary>
    Public Interface IORJournalLine
        ReadOnly Property JournalDebitLine As IJournalLineRet
        ReadOnly Property JournalCreditLine As IJournalLineRet
    End Interface

    Public Interface IJournalLineRet
        ReadOnly Property TxnLineID As IQBIDType
        ReadOnly Property AccountRef As IQBBaseRef
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property EntityRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
    End Interface

    Public Interface IBillRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property VendorRef As IQBBaseRef
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property AmountDue As IQBAmountType
        ReadOnly Property IsPaid As IQBBoolType
        ReadOnly Property ExpenseLineRetList As IExpenseLineRetList
    End Interface

    ''' <summary>AccountRef: the bank account the check is drawn on.</summary>
    Public Interface ICheckRet
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property TimeCreated As IQBDateTimeType
        ReadOnly Property TimeModified As IQBDateTimeType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property AccountRef As IQBBaseRef
        ReadOnly Property PayeeEntityRef As IQBBaseRef
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ExpenseLineRetList As IExpenseLineRetList
    End Interface

    Public Interface IExpenseLineRet
        ReadOnly Property TxnLineID As IQBIDType
        ReadOnly Property AccountRef As IQBBaseRef
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
    End Interface

    Public Interface IEmployeeRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IEmployeeRet
    End Interface

    Public Interface ICustomerRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As ICustomerRet
    End Interface

    Public Interface IVendorRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IVendorRet
    End Interface

    Public Interface IItemServiceRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IItemServiceRet
    End Interface

    Public Interface IItemOtherChargeRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IItemOtherChargeRet
    End Interface

    Public Interface IAccountRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IAccountRet
    End Interface

    Public Interface IClassRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IClassRet
    End Interface

    Public Interface IPayrollItemWageRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IPayrollItemWageRet
    End Interface

    Public Interface ITimeTrackingRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As ITimeTrackingRet
    End Interface

    Public Interface IInvoiceRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IInvoiceRet
    End Interface

    Public Interface IReceivePaymentRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IReceivePaymentRet
    End Interface

    Public Interface IJournalEntryRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IJournalEntryRet
    End Interface

    Public Interface IBillRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IBillRet
    End Interface

    Public Interface ICheckRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As ICheckRet
    End Interface

    Public Interface IORInvoiceLineRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IORInvoiceLineRet
    End Interface

    Public Interface ILinkedTxnList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As ILinkedTxn
    End Interface

    Public Interface IAppliedToTxnRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IAppliedToTxnRet
    End Interface

    Public Interface IORJournalLineList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IORJournalLine
    End Interface

    Public Interface IExpenseLineRetList
        ReadOnly Property Count As Integer
        Function GetAt(ByVal index As Integer) As IExpenseLineRet
    End Interface

#End Region

#Region " Add and Mod requests: a Mod carries ListID or TxnID and EditSequence, and changes the fields it sets "

    ''' <summary>Name is made of FirstName MiddleName LastName.</summary>
    Public Interface IEmployeeAdd
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
    End Interface

    Public Interface IEmployeeMod : Inherits IEmployeeAdd
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    ''' <summary>A job: ParentRef = its client (or a job above).</summary>
    Public Interface ICustomerAdd
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ParentRef As IQBBaseRef
        ReadOnly Property CompanyName As IQBStringType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
        ReadOnly Property JobDesc As IQBStringType
    End Interface

    Public Interface ICustomerMod : Inherits ICustomerAdd
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    Public Interface IVendorAdd
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property CompanyName As IQBStringType
        ReadOnly Property FirstName As IQBStringType
        ReadOnly Property MiddleName As IQBStringType
        ReadOnly Property LastName As IQBStringType
    End Interface

    Public Interface IVendorMod : Inherits IVendorAdd
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    ''' <summary>An add needs an account: SalesOrPurchase.AccountRef, or SalesAndPurchase's
    ''' IncomeAccountRef and ExpenseAccountRef.</summary>
    Public Interface IItemServiceAdd
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ORSalesPurchase As IORSalesPurchase
    End Interface

    Public Interface IItemServiceMod : Inherits IItemServiceAdd
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    Public Interface IItemOtherChargeAdd
        ReadOnly Property Name As IQBStringType
        ReadOnly Property IsActive As IQBBoolType
        ReadOnly Property ORSalesPurchase As IORSalesPurchase
    End Interface

    Public Interface IItemOtherChargeMod : Inherits IItemOtherChargeAdd
        ReadOnly Property ListID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    Public Interface ITimeTrackingAdd
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property EntityRef As IQBBaseRef
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ItemServiceRef As IQBBaseRef
        ReadOnly Property Duration As IQBDurationType
        ReadOnly Property ClassRef As IQBBaseRef
        ReadOnly Property PayrollItemWageRef As IQBBaseRef
        ReadOnly Property Notes As IQBStringType
    End Interface

    Public Interface ITimeTrackingMod : Inherits ITimeTrackingAdd
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
    End Interface

    Public Interface IExpenseLineAdd
        ReadOnly Property AccountRef As IQBBaseRef
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
    End Interface

    ''' <summary>TxnLineID: an existing line's, or "-1" for a new line.</summary>
    Public Interface IExpenseLineMod : Inherits IExpenseLineAdd
        ReadOnly Property TxnLineID As IQBIDType
    End Interface

    Public Interface IExpenseLineAddList
        ReadOnly Property Count As Integer
        Function Append() As IExpenseLineAdd
    End Interface

    ''' <summary>When any line is given, the lines not given are deleted.</summary>
    Public Interface IExpenseLineModList
        ReadOnly Property Count As Integer
        Function Append() As IExpenseLineMod
    End Interface

    Public Interface IBillAdd
        ReadOnly Property VendorRef As IQBBaseRef
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ExpenseLineAddList As IExpenseLineAddList
    End Interface

    Public Interface IBillMod
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property VendorRef As IQBBaseRef
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ExpenseLineModList As IExpenseLineModList
    End Interface

    ''' <summary>Amount, or Quantity x Rate when Amount is not set.</summary>
    Public Interface IInvoiceLineAdd
        ReadOnly Property ItemRef As IQBBaseRef
        ReadOnly Property Desc As IQBStringType
        ReadOnly Property Quantity As IQBQuantityType
        ReadOnly Property Rate As IQBAmountType
        ReadOnly Property Amount As IQBAmountType
        ReadOnly Property ServiceDate As IQBDateType
        ReadOnly Property ClassRef As IQBBaseRef
    End Interface

    Public Interface IInvoiceLineMod : Inherits IInvoiceLineAdd
        ReadOnly Property TxnLineID As IQBIDType
    End Interface

    Public Interface IORInvoiceLineAdd
        ReadOnly Property InvoiceLineAdd As IInvoiceLineAdd
    End Interface

    Public Interface IORInvoiceLineMod
        ReadOnly Property InvoiceLineMod As IInvoiceLineMod
    End Interface

    Public Interface IORInvoiceLineAddList
        ReadOnly Property Count As Integer
        Function Append() As IORInvoiceLineAdd
    End Interface

    Public Interface IORInvoiceLineModList
        ReadOnly Property Count As Integer
        Function Append() As IORInvoiceLineMod
    End Interface

    Public Interface IInvoiceAdd
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ORInvoiceLineAddList As IORInvoiceLineAddList
    End Interface

    Public Interface IInvoiceMod
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property ClassRef As IQBBaseRef
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ORInvoiceLineModList As IORInvoiceLineModList
    End Interface

    Public Interface IAppliedToTxnAdd
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property PaymentAmount As IQBAmountType
    End Interface

    Public Interface IAppliedToTxnAddList
        ReadOnly Property Count As Integer
        Function Append() As IAppliedToTxnAdd
    End Interface

    Public Interface IORApplyPayment
        ReadOnly Property AppliedToTxnAddList As IAppliedToTxnAddList
    End Interface

    ''' <summary>TotalAmount defaults to the sum of the applied amounts.</summary>
    Public Interface IReceivePaymentAdd
        ReadOnly Property CustomerRef As IQBBaseRef
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property TotalAmount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
        ReadOnly Property ORApplyPayment As IORApplyPayment
    End Interface

    Public Interface IReceivePaymentMod
        ReadOnly Property TxnID As IQBIDType
        ReadOnly Property EditSequence As IQBStringType
        ReadOnly Property TxnDate As IQBDateType
        ReadOnly Property RefNumber As IQBStringType
        ReadOnly Property TotalAmount As IQBAmountType
        ReadOnly Property Memo As IQBStringType
    End Interface

#End Region

End Namespace
