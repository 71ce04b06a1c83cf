' Stand-in for the accounting host's SDK library: the one record model behind every record
' interface. A record is an XElement (<Employee><ListID>..</ListID><Name>..</Name>..</Employee>);
' each member reads or writes one child element. In a returned record a missing element gives
' Nothing; in a request (Add or Mod) the element is made on first use.
Namespace QBFC5Lib

    Friend Class QBRecord
        Implements IQBBaseRef, IHostRet, IEmployeeRet, ICustomerRet, IVendorRet, IORSalesPurchase,
            ISalesOrPurchase, ISalesAndPurchase, IItemServiceRet, IItemOtherChargeRet, IAccountRet, IClassRet,
            IPayrollItemWageRet, ITimeTrackingRet, IInvoiceRet, IORInvoiceLineRet, IInvoiceLineRet,
            ILinkedTxn, IReceivePaymentRet, IAppliedToTxnRet, IJournalEntryRet, IORJournalLine,
            IJournalLineRet, IBillRet, ICheckRet, IExpenseLineRet, IEmployeeAdd, IEmployeeMod, ICustomerAdd,
            ICustomerMod, IVendorAdd, IVendorMod, IItemServiceAdd, IItemServiceMod, IItemOtherChargeAdd,
            IItemOtherChargeMod, ITimeTrackingAdd, ITimeTrackingMod, IExpenseLineAdd, IExpenseLineMod,
            IBillAdd, IBillMod, IInvoiceLineAdd, IInvoiceLineMod, IORInvoiceLineAdd, IORInvoiceLineMod,
            IInvoiceAdd, IInvoiceMod, IAppliedToTxnAdd, IORApplyPayment, IReceivePaymentAdd,
            IReceivePaymentMod

        Friend ReadOnly El As XElement
        Friend ReadOnly IsRequest As Boolean

        Friend Sub New(ByVal el As XElement, ByVal isRequest As Boolean)
            Me.El = el
            Me.IsRequest = isRequest
        End Sub

        Private Function Child(ByVal name As String) As XElement
            Dim e As XElement = El.Element(name)
            ' Merely reading a field of a request through any accessor adds an empty child element
            ' to that request, even when no value is ever set on it; the real library puts into a
            ' request only the fields that were given a value.
            If e Is Nothing AndAlso IsRequest Then
                e = New XElement(name)
                El.Add(e)
            End If
            Return e
        End Function

        Private Function Str(ByVal name As String) As QBString
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBString(e))
        End Function

        Private Function Bool(ByVal name As String) As QBBool
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBBool(e))
        End Function

        Private Function Int(ByVal name As String) As QBInt
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBInt(e))
        End Function

        Private Function Number(ByVal name As String) As QBNumber
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBNumber(e))
        End Function

        Private Function Dates(ByVal name As String) As QBDate
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBDate(e))
        End Function

        Private Function Dur(ByVal name As String) As QBDuration
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBDuration(e))
        End Function

        Private Function Enu(ByVal name As String) As QBEnum
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBEnum(e))
        End Function

        ''' <summary>A reference or a group of fields (SalesAndPurchase).</summary>
        Private Function Rec(ByVal name As String) As QBRecord
            Dim e As XElement = Child(name)
            Return If(e Is Nothing, Nothing, New QBRecord(e, IsRequest))
        End Function

        ''' <summary>This record when it is of the kind asked for (a debit or a credit line).</summary>
        Private Function Only(ByVal name As String) As QBRecord
            Return If(El.Name.LocalName = name, Me, Nothing)
        End Function

        ''' <summary>The repeated child elements of these names; in a returned record Nothing when none.</summary>
        Private Function Items(ByVal ParamArray names() As String) As QBList
            Dim l As New QBList(El, names, IsRequest)
            Return If(l.Count = 0 AndAlso Not IsRequest, Nothing, l)
        End Function

        Public ReadOnly Property ListID As IQBIDType Implements IQBBaseRef.ListID, IEmployeeRet.ListID,
                ICustomerRet.ListID, IVendorRet.ListID, IItemServiceRet.ListID, IItemOtherChargeRet.ListID,
                IAccountRet.ListID, IClassRet.ListID, IPayrollItemWageRet.ListID, IEmployeeMod.ListID,
                ICustomerMod.ListID, IVendorMod.ListID, IItemServiceMod.ListID, IItemOtherChargeMod.ListID
            Get
                Return Str("ListID")
            End Get
        End Property

        Public ReadOnly Property FullName As IQBStringType Implements IQBBaseRef.FullName, ICustomerRet.FullName,
                IItemServiceRet.FullName, IItemOtherChargeRet.FullName, IAccountRet.FullName, IClassRet.FullName
            Get
                Return Str("FullName")
            End Get
        End Property

        Public ReadOnly Property ProductName As IQBStringType Implements IHostRet.ProductName
            Get
                Return Str("ProductName")
            End Get
        End Property

        Public ReadOnly Property MajorVersion As IQBStringType Implements IHostRet.MajorVersion
            Get
                Return Str("MajorVersion")
            End Get
        End Property

        Public ReadOnly Property MinorVersion As IQBStringType Implements IHostRet.MinorVersion
            Get
                Return Str("MinorVersion")
            End Get
        End Property

        Public ReadOnly Property Country As IQBStringType Implements IHostRet.Country
            Get
                Return Str("Country")
            End Get
        End Property

        Public ReadOnly Property SupportedQBXMLVersionList As IBSTRList Implements IHostRet.SupportedQBXMLVersionList
            Get
                Return Items("SupportedQBXMLVersion")
            End Get
        End Property

        Public ReadOnly Property TimeCreated As IQBDateTimeType Implements IEmployeeRet.TimeCreated,
                ICustomerRet.TimeCreated, IVendorRet.TimeCreated, IItemServiceRet.TimeCreated,
                IItemOtherChargeRet.TimeCreated, IAccountRet.TimeCreated, IClassRet.TimeCreated,
                IPayrollItemWageRet.TimeCreated, ITimeTrackingRet.TimeCreated, IInvoiceRet.TimeCreated,
                IReceivePaymentRet.TimeCreated, IJournalEntryRet.TimeCreated, IBillRet.TimeCreated,
                ICheckRet.TimeCreated
            Get
                Return Dates("TimeCreated")
            End Get
        End Property

        Public ReadOnly Property TimeModified As IQBDateTimeType Implements IEmployeeRet.TimeModified,
                ICustomerRet.TimeModified, IVendorRet.TimeModified, IItemServiceRet.TimeModified,
                IItemOtherChargeRet.TimeModified, IAccountRet.TimeModified, IClassRet.TimeModified,
                IPayrollItemWageRet.TimeModified, ITimeTrackingRet.TimeModified, IInvoiceRet.TimeModified,
                IReceivePaymentRet.TimeModified, IJournalEntryRet.TimeModified, IBillRet.TimeModified,
                ICheckRet.TimeModified
            Get
                Return Dates("TimeModified")
            End Get
        End Property

        Public ReadOnly Property EditSequence As IQBStringType Implements IEmployeeRet.EditSequence,
                ICustomerRet.EditSequence, IVendorRet.EditSequence, IItemServiceRet.EditSequence,
                IItemOtherChargeRet.EditSequence, IAccountRet.EditSequence, IClassRet.EditSequence,
                IPayrollItemWageRet.EditSequence, ITimeTrackingRet.EditSequence, IInvoiceRet.EditSequence,
                IReceivePaymentRet.EditSequence, IJournalEntryRet.EditSequence, IBillRet.EditSequence,
                ICheckRet.EditSequence, IEmployeeMod.EditSequence, ICustomerMod.EditSequence,
                IVendorMod.EditSequence, IItemServiceMod.EditSequence, IItemOtherChargeMod.EditSequence,
                ITimeTrackingMod.EditSequence, IBillMod.EditSequence, IInvoiceMod.EditSequence,
                IReceivePaymentMod.EditSequence
            Get
                Return Str("EditSequence")
            End Get
        End Property

        Public ReadOnly Property Name As IQBStringType Implements IEmployeeRet.Name, ICustomerRet.Name,
                IVendorRet.Name, IItemServiceRet.Name, IItemOtherChargeRet.Name, IAccountRet.Name, IClassRet.Name,
                IPayrollItemWageRet.Name, ICustomerAdd.Name, IVendorAdd.Name, IItemServiceAdd.Name,
                IItemOtherChargeAdd.Name
            Get
                Return Str("Name")
            End Get
        End Property

        Public ReadOnly Property IsActive As IQBBoolType Implements IEmployeeRet.IsActive, ICustomerRet.IsActive,
                IVendorRet.IsActive, IItemServiceRet.IsActive, IItemOtherChargeRet.IsActive, IAccountRet.IsActive,
                IClassRet.IsActive, IPayrollItemWageRet.IsActive, IEmployeeAdd.IsActive, ICustomerAdd.IsActive,
                IVendorAdd.IsActive, IItemServiceAdd.IsActive, IItemOtherChargeAdd.IsActive
            Get
                Return Bool("IsActive")
            End Get
        End Property

        Public ReadOnly Property FirstName As IQBStringType Implements IEmployeeRet.FirstName,
                ICustomerRet.FirstName, IVendorRet.FirstName, IEmployeeAdd.FirstName, ICustomerAdd.FirstName,
                IVendorAdd.FirstName
            Get
                Return Str("FirstName")
            End Get
        End Property

        Public ReadOnly Property MiddleName As IQBStringType Implements IEmployeeRet.MiddleName,
                ICustomerRet.MiddleName, IVendorRet.MiddleName, IEmployeeAdd.MiddleName, ICustomerAdd.MiddleName,
                IVendorAdd.MiddleName
            Get
                Return Str("MiddleName")
            End Get
        End Property

        Public ReadOnly Property LastName As IQBStringType Implements IEmployeeRet.LastName,
                ICustomerRet.LastName, IVendorRet.LastName, IEmployeeAdd.LastName, ICustomerAdd.LastName,
                IVendorAdd.LastName
            Get
                Return Str("LastName")
            End Get
        End Property

        Public ReadOnly Property ParentRef As IQBBaseRef Implements ICustomerRet.ParentRef, IAccountRet.ParentRef,
                IClassRet.ParentRef, ICustomerAdd.ParentRef
            Get
                Return Rec("ParentRef")
            End Get
        End Property

        Public ReadOnly Property Sublevel As IQBIntType Implements ICustomerRet.Sublevel, IAccountRet.Sublevel,
                IClassRet.Sublevel
            Get
                Return Int("Sublevel")
            End Get
        End Property

        Public ReadOnly Property CompanyName As IQBStringType Implements ICustomerRet.CompanyName,
                IVendorRet.CompanyName, ICustomerAdd.CompanyName, IVendorAdd.CompanyName
            Get
                Return Str("CompanyName")
            End Get
        End Property

        Public ReadOnly Property JobDesc As IQBStringType Implements ICustomerRet.JobDesc, ICustomerAdd.JobDesc
            Get
                Return Str("JobDesc")
            End Get
        End Property

        Public ReadOnly Property SalesOrPurchase As ISalesOrPurchase Implements IORSalesPurchase.SalesOrPurchase
            Get
                Return Rec("SalesOrPurchase")
            End Get
        End Property

        Public ReadOnly Property SalesAndPurchase As ISalesAndPurchase Implements IORSalesPurchase.SalesAndPurchase
            Get
                Return Rec("SalesAndPurchase")
            End Get
        End Property

        Public ReadOnly Property Desc As IQBStringType Implements ISalesOrPurchase.Desc, IInvoiceLineRet.Desc,
                IInvoiceLineAdd.Desc
            Get
                Return Str("Desc")
            End Get
        End Property

        Public ReadOnly Property AccountRef As IQBBaseRef Implements ISalesOrPurchase.AccountRef,
                IJournalLineRet.AccountRef, ICheckRet.AccountRef, IExpenseLineRet.AccountRef,
                IExpenseLineAdd.AccountRef
            Get
                Return Rec("AccountRef")
            End Get
        End Property

        Public ReadOnly Property SalesDesc As IQBStringType Implements ISalesAndPurchase.SalesDesc
            Get
                Return Str("SalesDesc")
            End Get
        End Property

        Public ReadOnly Property IncomeAccountRef As IQBBaseRef Implements ISalesAndPurchase.IncomeAccountRef
            Get
                Return Rec("IncomeAccountRef")
            End Get
        End Property

        Public ReadOnly Property PurchaseDesc As IQBStringType Implements ISalesAndPurchase.PurchaseDesc
            Get
                Return Str("PurchaseDesc")
            End Get
        End Property

        Public ReadOnly Property ExpenseAccountRef As IQBBaseRef Implements ISalesAndPurchase.ExpenseAccountRef,
                IPayrollItemWageRet.ExpenseAccountRef
            Get
                Return Rec("ExpenseAccountRef")
            End Get
        End Property

        Public ReadOnly Property ORSalesPurchase As IORSalesPurchase Implements IItemServiceRet.ORSalesPurchase,
                IItemOtherChargeRet.ORSalesPurchase, IItemServiceAdd.ORSalesPurchase,
                IItemOtherChargeAdd.ORSalesPurchase
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property AccountType As IQBENType Implements IAccountRet.AccountType
            Get
                Return Enu("AccountType")
            End Get
        End Property

        Public ReadOnly Property WageType As IQBENType Implements IPayrollItemWageRet.WageType
            Get
                Return Enu("WageType")
            End Get
        End Property

        Public ReadOnly Property TxnID As IQBIDType Implements ITimeTrackingRet.TxnID, IInvoiceRet.TxnID,
                ILinkedTxn.TxnID, IReceivePaymentRet.TxnID, IAppliedToTxnRet.TxnID, IJournalEntryRet.TxnID,
                IBillRet.TxnID, ICheckRet.TxnID, ITimeTrackingMod.TxnID, IBillMod.TxnID, IInvoiceMod.TxnID,
                IAppliedToTxnAdd.TxnID, IReceivePaymentMod.TxnID
            Get
                Return Str("TxnID")
            End Get
        End Property

        Public ReadOnly Property TxnDate As IQBDateType Implements ITimeTrackingRet.TxnDate, IInvoiceRet.TxnDate,
                ILinkedTxn.TxnDate, IReceivePaymentRet.TxnDate, IAppliedToTxnRet.TxnDate,
                IJournalEntryRet.TxnDate, IBillRet.TxnDate, ICheckRet.TxnDate, ITimeTrackingAdd.TxnDate,
                IBillAdd.TxnDate, IBillMod.TxnDate, IInvoiceAdd.TxnDate, IInvoiceMod.TxnDate,
                IReceivePaymentAdd.TxnDate, IReceivePaymentMod.TxnDate
            Get
                Return Dates("TxnDate")
            End Get
        End Property

        Public ReadOnly Property EntityRef As IQBBaseRef Implements ITimeTrackingRet.EntityRef,
                IJournalLineRet.EntityRef, ITimeTrackingAdd.EntityRef
            Get
                Return Rec("EntityRef")
            End Get
        End Property

        Public ReadOnly Property CustomerRef As IQBBaseRef Implements ITimeTrackingRet.CustomerRef,
                IInvoiceRet.CustomerRef, IReceivePaymentRet.CustomerRef, IExpenseLineRet.CustomerRef,
                ITimeTrackingAdd.CustomerRef, IExpenseLineAdd.CustomerRef, IInvoiceAdd.CustomerRef,
                IInvoiceMod.CustomerRef, IReceivePaymentAdd.CustomerRef
            Get
                Return Rec("CustomerRef")
            End Get
        End Property

        Public ReadOnly Property ItemServiceRef As IQBBaseRef Implements ITimeTrackingRet.ItemServiceRef,
                ITimeTrackingAdd.ItemServiceRef
            Get
                Return Rec("ItemServiceRef")
            End Get
        End Property

        Public ReadOnly Property Duration As IQBDurationType Implements ITimeTrackingRet.Duration,
                ITimeTrackingAdd.Duration
            Get
                Return Dur("Duration")
            End Get
        End Property

        Public ReadOnly Property ClassRef As IQBBaseRef Implements ITimeTrackingRet.ClassRef,
                IInvoiceRet.ClassRef, IInvoiceLineRet.ClassRef, IJournalLineRet.ClassRef,
                IExpenseLineRet.ClassRef, ITimeTrackingAdd.ClassRef, IExpenseLineAdd.ClassRef,
                IInvoiceLineAdd.ClassRef, IInvoiceAdd.ClassRef, IInvoiceMod.ClassRef
            Get
                Return Rec("ClassRef")
            End Get
        End Property

        Public ReadOnly Property PayrollItemWageRef As IQBBaseRef Implements ITimeTrackingRet.PayrollItemWageRef,
                ITimeTrackingAdd.PayrollItemWageRef
            Get
                Return Rec("PayrollItemWageRef")
            End Get
        End Property

        Public ReadOnly Property Notes As IQBStringType Implements ITimeTrackingRet.Notes, ITimeTrackingAdd.Notes
            Get
                Return Str("Notes")
            End Get
        End Property

        Public ReadOnly Property RefNumber As IQBStringType Implements IInvoiceRet.RefNumber,
                ILinkedTxn.RefNumber, IReceivePaymentRet.RefNumber, IAppliedToTxnRet.RefNumber,
                IJournalEntryRet.RefNumber, IBillRet.RefNumber, ICheckRet.RefNumber, IBillAdd.RefNumber,
                IBillMod.RefNumber, IInvoiceAdd.RefNumber, IInvoiceMod.RefNumber, IReceivePaymentAdd.RefNumber,
                IReceivePaymentMod.RefNumber
            Get
                Return Str("RefNumber")
            End Get
        End Property

        Public ReadOnly Property Memo As IQBStringType Implements IInvoiceRet.Memo, IReceivePaymentRet.Memo,
                IJournalEntryRet.Memo, IJournalLineRet.Memo, IBillRet.Memo, ICheckRet.Memo, IExpenseLineRet.Memo,
                IExpenseLineAdd.Memo, IBillAdd.Memo, IBillMod.Memo, IInvoiceAdd.Memo, IInvoiceMod.Memo,
                IReceivePaymentAdd.Memo, IReceivePaymentMod.Memo
            Get
                Return Str("Memo")
            End Get
        End Property

        Public ReadOnly Property Subtotal As IQBAmountType Implements IInvoiceRet.Subtotal
            Get
                Return Number("Subtotal")
            End Get
        End Property

        Public ReadOnly Property AppliedAmount As IQBAmountType Implements IInvoiceRet.AppliedAmount
            Get
                Return Number("AppliedAmount")
            End Get
        End Property

        Public ReadOnly Property BalanceRemaining As IQBAmountType Implements IInvoiceRet.BalanceRemaining,
                IAppliedToTxnRet.BalanceRemaining
            Get
                Return Number("BalanceRemaining")
            End Get
        End Property

        Public ReadOnly Property IsPaid As IQBBoolType Implements IInvoiceRet.IsPaid, IBillRet.IsPaid
            Get
                Return Bool("IsPaid")
            End Get
        End Property

        Public ReadOnly Property LinkedTxnList As ILinkedTxnList Implements IInvoiceRet.LinkedTxnList
            Get
                Return Items("LinkedTxn")
            End Get
        End Property

        Public ReadOnly Property ORInvoiceLineRetList As IORInvoiceLineRetList Implements IInvoiceRet.ORInvoiceLineRetList
            Get
                ' Only InvoiceLineRet children are gathered here, so a returned invoice's line
                ' groups never show up in this list, whereas the real library's list also holds
                ' InvoiceLineGroupRet entries.
                Return Items("InvoiceLineRet")
            End Get
        End Property

        Public ReadOnly Property InvoiceLineRet As IInvoiceLineRet Implements IORInvoiceLineRet.InvoiceLineRet
            Get
                Return Only("InvoiceLineRet")
            End Get
        End Property

        Public ReadOnly Property TxnLineID As IQBIDType Implements IInvoiceLineRet.TxnLineID,
                IJournalLineRet.TxnLineID, IExpenseLineRet.TxnLineID, IExpenseLineMod.TxnLineID,
                IInvoiceLineMod.TxnLineID
            Get
                Return Str("TxnLineID")
            End Get
        End Property

        Public ReadOnly Property ItemRef As IQBBaseRef Implements IInvoiceLineRet.ItemRef, IInvoiceLineAdd.ItemRef
            Get
                Return Rec("ItemRef")
            End Get
        End Property

        Public ReadOnly Property Quantity As IQBQuantityType Implements IInvoiceLineRet.Quantity,
                IInvoiceLineAdd.Quantity
            Get
                Return Number("Quantity")
            End Get
        End Property

        Public ReadOnly Property Rate As IQBAmountType Implements IInvoiceLineRet.Rate, IInvoiceLineAdd.Rate
            Get
                Return Number("Rate")
            End Get
        End Property

        Public ReadOnly Property Amount As IQBAmountType Implements IInvoiceLineRet.Amount, ILinkedTxn.Amount,
                IAppliedToTxnRet.Amount, IJournalLineRet.Amount, ICheckRet.Amount, IExpenseLineRet.Amount,
                IExpenseLineAdd.Amount, IInvoiceLineAdd.Amount
            Get
                Return Number("Amount")
            End Get
        End Property

        Public ReadOnly Property ServiceDate As IQBDateType Implements IInvoiceLineRet.ServiceDate,
                IInvoiceLineAdd.ServiceDate
            Get
                Return Dates("ServiceDate")
            End Get
        End Property

        Public ReadOnly Property TxnType As IQBENType Implements ILinkedTxn.TxnType, IAppliedToTxnRet.TxnType
            Get
                Return Enu("TxnType")
            End Get
        End Property

        Public ReadOnly Property LinkType As IQBENType Implements ILinkedTxn.LinkType
            Get
                Return Enu("LinkType")
            End Get
        End Property

        Public ReadOnly Property TotalAmount As IQBAmountType Implements IReceivePaymentRet.TotalAmount,
                IReceivePaymentAdd.TotalAmount, IReceivePaymentMod.TotalAmount
            Get
                Return Number("TotalAmount")
            End Get
        End Property

        Public ReadOnly Property UnusedPayment As IQBAmountType Implements IReceivePaymentRet.UnusedPayment
            Get
                Return Number("UnusedPayment")
            End Get
        End Property

        Public ReadOnly Property AppliedToTxnRetList As IAppliedToTxnRetList Implements IReceivePaymentRet.AppliedToTxnRetList
            Get
                Return Items("AppliedToTxnRet")
            End Get
        End Property

        Public ReadOnly Property ORJournalLineList As IORJournalLineList Implements IJournalEntryRet.ORJournalLineList
            Get
                Return Items("JournalDebitLine", "JournalCreditLine")
            End Get
        End Property

        Public ReadOnly Property JournalDebitLine As IJournalLineRet Implements IORJournalLine.JournalDebitLine
            Get
                Return Only("JournalDebitLine")
            End Get
        End Property

        Public ReadOnly Property JournalCreditLine As IJournalLineRet Implements IORJournalLine.JournalCreditLine
            Get
                Return Only("JournalCreditLine")
            End Get
        End Property

        Public ReadOnly Property VendorRef As IQBBaseRef Implements IBillRet.VendorRef, IBillAdd.VendorRef,
                IBillMod.VendorRef
            Get
                Return Rec("VendorRef")
            End Get
        End Property

        Public ReadOnly Property AmountDue As IQBAmountType Implements IBillRet.AmountDue
            Get
                Return Number("AmountDue")
            End Get
        End Property

        Public ReadOnly Property ExpenseLineRetList As IExpenseLineRetList Implements IBillRet.ExpenseLineRetList,
                ICheckRet.ExpenseLineRetList
            Get
                Return Items("ExpenseLineRet")
            End Get
        End Property

        Public ReadOnly Property PayeeEntityRef As IQBBaseRef Implements ICheckRet.PayeeEntityRef
            Get
                Return Rec("PayeeEntityRef")
            End Get
        End Property

        Public ReadOnly Property ExpenseLineAddList As IExpenseLineAddList Implements IBillAdd.ExpenseLineAddList
            Get
                Return Items("ExpenseLineAdd")
            End Get
        End Property

        Public ReadOnly Property ExpenseLineModList As IExpenseLineModList Implements IBillMod.ExpenseLineModList
            Get
                Return Items("ExpenseLineMod")
            End Get
        End Property

        Public ReadOnly Property InvoiceLineAdd As IInvoiceLineAdd Implements IORInvoiceLineAdd.InvoiceLineAdd
            Get
                Return Only("InvoiceLineAdd")
            End Get
        End Property

        Public ReadOnly Property InvoiceLineMod As IInvoiceLineMod Implements IORInvoiceLineMod.InvoiceLineMod
            Get
                Return Only("InvoiceLineMod")
            End Get
        End Property

        Public ReadOnly Property ORInvoiceLineAddList As IORInvoiceLineAddList Implements IInvoiceAdd.ORInvoiceLineAddList
            Get
                Return Items("InvoiceLineAdd")
            End Get
        End Property

        Public ReadOnly Property ORInvoiceLineModList As IORInvoiceLineModList Implements IInvoiceMod.ORInvoiceLineModList
            Get
                Return Items("InvoiceLineMod")
            End Get
        End Property

        Public ReadOnly Property PaymentAmount As IQBAmountType Implements IAppliedToTxnAdd.PaymentAmount
            Get
                Return Number("PaymentAmount")
            End Get
        End Property

        Public ReadOnly Property AppliedToTxnAddList As IAppliedToTxnAddList Implements IORApplyPayment.AppliedToTxnAddList
            Get
                Return Items("AppliedToTxnAdd")
            End Get
        End Property

        Public ReadOnly Property ORApplyPayment As IORApplyPayment Implements IReceivePaymentAdd.ORApplyPayment
            Get
                Return Me
            End Get
        End Property

    End Class

End Namespace
