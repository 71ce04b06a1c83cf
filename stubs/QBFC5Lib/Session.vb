' Stand-in for the accounting host's SDK library: the session manager and the message sets. A
' session opens a company file (an XML file, see CompanyFile.vb); an empty path opens the file
' named by the environment variable QB_COMPANY_FILE. Each DoRequests reads the file, runs the
' requests in order and writes the file back when a request changed it.

Namespace QBFC5Lib

    Public Class QBSessionManager

        ' Error codes as the host reports them (the callers show a message per code).
        Friend Const ErrNoCompanyOpen As Integer = -2147220458
        Friend Const ErrWrongCompanyFile As Integer = -2147220474
        Friend Const ErrUnsupportedVersion As Integer = -2147220472

        Private m_Connected As Boolean
        Private m_File As String = ""

        ''' <summary>The version of this library.</summary>
        Public Sub GetVersion(ByRef majorVersion As Short, ByRef minorVersion As Short, ByRef releaseLevel As ENReleaseLevel, ByRef releaseNumber As Short)
            ' This stub always reports version 5.0, release level rlRelease, release number 0,
            ' whereas the real library reports the version that is actually installed.
            majorVersion = 5
            minorVersion = 0
            releaseLevel = ENReleaseLevel.rlRelease
            releaseNumber = 0
        End Sub

        Public Sub OpenConnection(ByVal appID As String, ByVal appName As String)
            ' appID and appName are ignored and the call cannot fail; it only sets the flag that
            ' BeginSession checks, while the real call connects to the running host and throws
            ' when it cannot.
            m_Connected = True
        End Sub

        Public Sub BeginSession(ByVal qbFile As String, ByVal openMode As ENOpenMode)
            If Not m_Connected Then Throw New COMException("OpenConnection has not been called.", ErrNoCompanyOpen)
            ' openMode is ignored here. An empty qbFile falls back to QB_COMPANY_FILE, whereas the
            ' real library takes an empty name to mean the company file already open in the host.
            Dim strPath As String = If(String.IsNullOrEmpty(qbFile), Environment.GetEnvironmentVariable("QB_COMPANY_FILE"), qbFile)
            If String.IsNullOrEmpty(strPath) Then Throw New COMException("No company file is open and QB_COMPANY_FILE is not set.", ErrNoCompanyOpen)
            strPath = IO.Path.GetFullPath(strPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
            CompanyFile.Open(strPath)
            m_File = strPath
        End Sub

        Public Sub EndSession()
            m_File = ""
        End Sub

        Public Sub CloseConnection()
            m_File = ""
            m_Connected = False
        End Sub

        ''' <summary>Full path of the open company file; "" when no session is open.</summary>
        Public Function GetCurrentCompanyFileName() As String
            Return m_File
        End Function

        Public Function CreateMsgSetRequest(ByVal country As String, ByVal majorVersion As Short, ByVal minorVersion As Short) As IMsgSetRequest
            Return New MsgSetRequest(country, majorVersion, minorVersion)
        End Function

        ''' <summary>Throws when no session is open or when the company file does not answer the
        ''' request set's country and qbXML version.</summary>
        Public Function DoRequests(ByVal request As IMsgSetRequest) As IMsgSetResponse
            If m_File = "" Then Throw New COMException("BeginSession has not been called.", ErrNoCompanyOpen)
            Dim rq As MsgSetRequest = CType(request, MsgSetRequest)
            Dim objFile As CompanyFile = CompanyFile.Open(m_File)
            If Not objFile.Supports(rq.Country, rq.Version) Then
                Throw New COMException(String.Format("The company file does not support qbXML {0} for country {1}.", rq.Version, rq.Country), ErrUnsupportedVersion)
            End If
            Dim msgs As New XElement("QBXMLMsgsRs")
            For Each e As XElement In rq.Requests
                Dim rs As XElement = objFile.Run(e)
                msgs.Add(rs)
                If rs.@statusSeverity = "Error" AndAlso rq.OnError = ENRqOnError.roeStop Then Exit For
            Next
            objFile.Save()
            Return New MsgSetResponse(msgs)
        End Function

    End Class

    Friend Class MsgSetRequest
        Implements IMsgSetRequest, IRqAttributes

        Friend ReadOnly Country As String
        Friend ReadOnly Version As String
        Friend ReadOnly Requests As New List(Of XElement)

        Friend Sub New(ByVal country As String, ByVal majorVersion As Short, ByVal minorVersion As Short)
            Me.Country = country
            Version = majorVersion & "." & minorVersion
        End Sub

        Public Property OnError As ENRqOnError = ENRqOnError.roeStop Implements IRqAttributes.OnError

        Public ReadOnly Property Attributes As IRqAttributes Implements IMsgSetRequest.Attributes
            Get
                Return Me
            End Get
        End Property

        ''' <summary>A query: &lt;EmployeeQueryRq&gt; with the filters as child elements.</summary>
        Private Function Query(ByVal kind As String) As QBQuery
            Dim e As New XElement(kind & "QueryRq")
            Requests.Add(e)
            Return New QBQuery(e)
        End Function

        ''' <summary>An add or mod: &lt;EmployeeAddRq&gt;&lt;EmployeeAdd&gt;fields&lt;/EmployeeAdd&gt;&lt;/EmployeeAddRq&gt;.</summary>
        Private Function Change(ByVal kind As String, ByVal op As String) As QBRecord
            Dim e As New XElement(kind & op)
            Requests.Add(New XElement(kind & op & "Rq", e))
            Return New QBRecord(e, True)
        End Function

        Public Function AppendHostQueryRq() As IHostQuery Implements IMsgSetRequest.AppendHostQueryRq
            Return Query("Host")
        End Function

        Public Function AppendEmployeeQueryRq() As IEmployeeQuery Implements IMsgSetRequest.AppendEmployeeQueryRq
            Return Query("Employee")
        End Function

        Public Function AppendCustomerQueryRq() As ICustomerQuery Implements IMsgSetRequest.AppendCustomerQueryRq
            Return Query("Customer")
        End Function

        Public Function AppendVendorQueryRq() As IVendorQuery Implements IMsgSetRequest.AppendVendorQueryRq
            Return Query("Vendor")
        End Function

        Public Function AppendItemServiceQueryRq() As IItemServiceQuery Implements IMsgSetRequest.AppendItemServiceQueryRq
            Return Query("ItemService")
        End Function

        Public Function AppendItemOtherChargeQueryRq() As IItemOtherChargeQuery Implements IMsgSetRequest.AppendItemOtherChargeQueryRq
            Return Query("ItemOtherCharge")
        End Function

        Public Function AppendAccountQueryRq() As IAccountQuery Implements IMsgSetRequest.AppendAccountQueryRq
            Return Query("Account")
        End Function

        Public Function AppendClassQueryRq() As IClassQuery Implements IMsgSetRequest.AppendClassQueryRq
            Return Query("Class")
        End Function

        Public Function AppendPayrollItemWageQueryRq() As IPayrollItemWageQuery Implements IMsgSetRequest.AppendPayrollItemWageQueryRq
            Return Query("PayrollItemWage")
        End Function

        Public Function AppendTimeTrackingQueryRq() As ITimeTrackingQuery Implements IMsgSetRequest.AppendTimeTrackingQueryRq
            Return Query("TimeTracking")
        End Function

        Public Function AppendInvoiceQueryRq() As IInvoiceQuery Implements IMsgSetRequest.AppendInvoiceQueryRq
            Return Query("Invoice")
        End Function

        Public Function AppendReceivePaymentQueryRq() As IReceivePaymentQuery Implements IMsgSetRequest.AppendReceivePaymentQueryRq
            Return Query("ReceivePayment")
        End Function

        Public Function AppendJournalEntryQueryRq() As IJournalEntryQuery Implements IMsgSetRequest.AppendJournalEntryQueryRq
            Return Query("JournalEntry")
        End Function

        Public Function AppendBillQueryRq() As IBillQuery Implements IMsgSetRequest.AppendBillQueryRq
            Return Query("Bill")
        End Function

        Public Function AppendCheckQueryRq() As ICheckQuery Implements IMsgSetRequest.AppendCheckQueryRq
            Return Query("Check")
        End Function

        Public Function AppendEmployeeAddRq() As IEmployeeAdd Implements IMsgSetRequest.AppendEmployeeAddRq
            Return Change("Employee", "Add")
        End Function

        Public Function AppendEmployeeModRq() As IEmployeeMod Implements IMsgSetRequest.AppendEmployeeModRq
            Return Change("Employee", "Mod")
        End Function

        Public Function AppendCustomerAddRq() As ICustomerAdd Implements IMsgSetRequest.AppendCustomerAddRq
            Return Change("Customer", "Add")
        End Function

        Public Function AppendCustomerModRq() As ICustomerMod Implements IMsgSetRequest.AppendCustomerModRq
            Return Change("Customer", "Mod")
        End Function

        Public Function AppendVendorAddRq() As IVendorAdd Implements IMsgSetRequest.AppendVendorAddRq
            Return Change("Vendor", "Add")
        End Function

        Public Function AppendVendorModRq() As IVendorMod Implements IMsgSetRequest.AppendVendorModRq
            Return Change("Vendor", "Mod")
        End Function

        Public Function AppendItemServiceAddRq() As IItemServiceAdd Implements IMsgSetRequest.AppendItemServiceAddRq
            Return Change("ItemService", "Add")
        End Function

        Public Function AppendItemServiceModRq() As IItemServiceMod Implements IMsgSetRequest.AppendItemServiceModRq
            Return Change("ItemService", "Mod")
        End Function

        Public Function AppendItemOtherChargeAddRq() As IItemOtherChargeAdd Implements IMsgSetRequest.AppendItemOtherChargeAddRq
            Return Change("ItemOtherCharge", "Add")
        End Function

        Public Function AppendItemOtherChargeModRq() As IItemOtherChargeMod Implements IMsgSetRequest.AppendItemOtherChargeModRq
            Return Change("ItemOtherCharge", "Mod")
        End Function

        Public Function AppendTimeTrackingAddRq() As ITimeTrackingAdd Implements IMsgSetRequest.AppendTimeTrackingAddRq
            Return Change("TimeTracking", "Add")
        End Function

        Public Function AppendTimeTrackingModRq() As ITimeTrackingMod Implements IMsgSetRequest.AppendTimeTrackingModRq
            Return Change("TimeTracking", "Mod")
        End Function

        Public Function AppendBillAddRq() As IBillAdd Implements IMsgSetRequest.AppendBillAddRq
            Return Change("Bill", "Add")
        End Function

        Public Function AppendBillModRq() As IBillMod Implements IMsgSetRequest.AppendBillModRq
            Return Change("Bill", "Mod")
        End Function

        Public Function AppendInvoiceAddRq() As IInvoiceAdd Implements IMsgSetRequest.AppendInvoiceAddRq
            Return Change("Invoice", "Add")
        End Function

        Public Function AppendInvoiceModRq() As IInvoiceMod Implements IMsgSetRequest.AppendInvoiceModRq
            Return Change("Invoice", "Mod")
        End Function

        Public Function AppendReceivePaymentAddRq() As IReceivePaymentAdd Implements IMsgSetRequest.AppendReceivePaymentAddRq
            Return Change("ReceivePayment", "Add")
        End Function

        Public Function AppendReceivePaymentModRq() As IReceivePaymentMod Implements IMsgSetRequest.AppendReceivePaymentModRq
            Return Change("ReceivePayment", "Mod")
        End Function
    End Class

    Friend Class MsgSetResponse
        Implements IMsgSetResponse, IResponseList

        Private ReadOnly Msgs As XElement

        Friend Sub New(ByVal msgs As XElement)
            Me.Msgs = msgs
        End Sub

        Public ReadOnly Property ResponseList As IResponseList Implements IMsgSetResponse.ResponseList
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Count As Integer Implements IResponseList.Count
            Get
                Return Msgs.Elements.Count
            End Get
        End Property

        Public Function GetAt(ByVal index As Integer) As IResponse Implements IResponseList.GetAt
            Return New Response(Msgs.Elements.ElementAt(index))
        End Function

        ''' <summary>The qbXML response text: &lt;QBXML&gt;&lt;QBXMLMsgsRs&gt;&lt;EmployeeQueryRs statusCode="0" ...&gt;&lt;EmployeeRet&gt;...</summary>
        Public Function ToXMLString() As String Implements IMsgSetResponse.ToXMLString
            Return "<?xml version=""1.0"" ?>" & vbCrLf & New XElement("QBXML", Msgs).ToString
        End Function

    End Class

    Friend Class Response
        Implements IResponse

        Private ReadOnly Rs As XElement

        Friend Sub New(ByVal rs As XElement)
            Me.Rs = rs
        End Sub

        Public ReadOnly Property StatusCode As Integer Implements IResponse.StatusCode
            Get
                Return CInt(Rs.@statusCode)
            End Get
        End Property

        Public ReadOnly Property StatusMessage As String Implements IResponse.StatusMessage
            Get
                Return Rs.@statusMessage
            End Get
        End Property

        Public ReadOnly Property Detail As Object Implements IResponse.Detail
            Get
                If StatusCode <> 0 Then Return Nothing
                Dim strName As String = Rs.Name.LocalName
                If strName = "HostQueryRs" Then Return New QBRecord(Rs.Element("HostRet"), False)
                If strName.EndsWith("QueryRs") Then Return New QBList(Rs, {strName.Replace("QueryRs", "Ret")}, False)
                Return New QBRecord(Rs.Elements.First, False)
            End Get
        End Property

    End Class

End Namespace
