Imports QBFC5Lib
Imports PelviDor.QBVars

Namespace Global.AOQBClient2015

    ''' <summary>
    ''' The tables a get or send works on. The numbers follow the Index values of 001's
    ''' GetDataFromQB and SendDataToQB (its own enTables in mdlGProc).
    ''' </summary>
    Public Enum enTables
        enEmployees = 0
        enVendors = 1
        enClients = 2
        enProjects = 3
        enActivities = 4
        enExpenseCodes = 5
        enAccounts = 6
        enExpenseLog = 7
        enTimeEntries = 8
        enInvoices = 9
        enPayments = 10
        enVendorBill = 11
        enEstimates = 12
        enAll = 13
    End Enum

    ''' <summary>
    ''' 001's bridge to the accounting host. This part holds the settings that 001 sets, the
    ''' connection (clsLink's connect code and QBVars.QB) and the host lists that the settings
    ''' screen reads. The get and send members are the other part, in CAOQBBridge.Sync.vb.
    ''' </summary>
    Partial Public Class CAOQBBridge

        Private m_UseBQSTable As Boolean
        Private m_ConnectString As String = ""
        Private m_AppName As String = ""
        Private m_IsQBSingleMode As Boolean
        Private m_IsSilentMode As Boolean
        Private m_UsePreferencesBQ As Boolean
        Private m_Connected As Boolean
        Private m_NoRecsInQBTable As Boolean

#Region " Settings "

        ''' <summary>
        ''' True: the company file and the options come from AOSTable (GENERAL_QBDBPath, ...).
        ''' </summary>
        Public Property UseBQSTable() As Boolean
            Get
                Return m_UseBQSTable
            End Get
            Set(ByVal value As Boolean)
                m_UseBQSTable = value
            End Set
        End Property

        ''' <summary>
        ''' OLE DB connection string of the office database.
        ''' </summary>
        Public Property ConnectString() As String
            Get
                Return m_ConnectString
            End Get
            Set(ByVal value As String)
                m_ConnectString = value
            End Set
        End Property

        ''' <summary>
        ''' The office program's name, used for the host connection and in messages.
        ''' </summary>
        Public WriteOnly Property SetAppName() As String
            Set(ByVal value As String)
                m_AppName = value
            End Set
        End Property

        ''' <summary>
        ''' True opens the company file single-user; False takes it in whatever mode it is open.
        ''' </summary>
        Public Property IsQBSingleMode() As Boolean
            Get
                Return m_IsQBSingleMode
            End Get
            Set(ByVal value As Boolean)
                m_IsQBSingleMode = value
            End Set
        End Property

        ''' <summary>
        ''' True: no message boxes from the get and send members.
        ''' </summary>
        Public Property IsSilentMode() As Boolean
            Get
                Return m_IsSilentMode
            End Get
            Set(ByVal value As Boolean)
                m_IsSilentMode = value
            End Set
        End Property

        ''' <summary>
        ''' True: the stored preferences choose the records; False: only PassedID is sent.
        ''' </summary>
        Public Property UsePreferencesBQ() As Boolean
            Get
                Return m_UsePreferencesBQ
            End Get
            Set(ByVal value As Boolean)
                m_UsePreferencesBQ = value
            End Set
        End Property

#End Region

#Region " Connection "

        ''' <summary>
        ''' True opens the office database and a session on the company file (GENERAL_QBDBPath
        ''' when UseBQSTable, else the file open in the host) and finds the host's country and
        ''' version. A connected bridge returns True at once, so it may be called again and again.
        ''' False ends the session.
        ''' </summary>
        Public Function ConnectToQB(ByVal pConnect As Boolean) As Boolean
            If Not pConnect Then
                If m_Connected Then PelviDor.clsLink.funDisConnectQB()
                m_Connected = False
                Return True
            End If
            If m_Connected Then Return True

            PelviDor.clsLink.UseBQSTable = m_UseBQSTable
            If PelviDor.clsLink.funConnectBQ(m_ConnectString) Then
                m_Connected = PelviDor.clsLink.funConnectQB("", m_AppName, m_UseBQSTable, "", _
                    If(m_IsQBSingleMode, QBConnecitonMode.SingleUser, QBConnecitonMode.DontCare))
            End If
            Return m_Connected
        End Function

        ''' <summary>
        ''' The host's country ("US", "CA", "UK" or "AU"); "AU" reads every list as qbXML.
        ''' </summary>
        Public ReadOnly Property QBCountry2008() As String
            Get
                Return QB.Country
            End Get
        End Property

        Public ReadOnly Property QBCountry() As String
            Get
                Return QB.Country
            End Get
        End Property

        ''' <summary>
        ''' The host's major version, from a HostQuery; 0 when not connected.
        ''' </summary>
        Public ReadOnly Property QBHostVer() As Integer
            Get
                Dim objHostRet As IHostRet = funQueryHost("Host")
                If objHostRet Is Nothing Then Return 0
                Return CInt(objHostRet.MajorVersion.GetValue)
            End Get
        End Property

        ''' <summary>
        ''' Full path of the open company file; "" when not connected.
        ''' </summary>
        Public ReadOnly Property QBDB() As String
            Get
                If Not m_Connected Then Return ""
                Return QB.SessionManager.GetCurrentCompanyFileName()
            End Get
        End Property

#End Region

#Region " Host lists "

        ''' <summary>
        ''' After a list member returned Nothing: True when the host has no such records, False
        ''' when the query failed.
        ''' </summary>
        Public ReadOnly Property NoRecsInQBTable() As Boolean
            Get
                Return m_NoRecsInQBTable
            End Get
        End Property

        ''' <summary>
        ''' Sends one query to the host. pKind is the list's qbXML name (Employee, Customer,
        ''' Vendor, ItemService, ItemOtherCharge, Invoice, Account, Class, PayrollItemWage or
        ''' Host); pActiveOnly limits the lists that 002 filters to active records, else all are
        ''' given. Returns the response's ret list, or with pAsXML the whole qbXML response text.
        ''' Nothing when not connected or when the host gives no records (see NoRecsInQBTable).
        ''' </summary>
        Friend Function funQueryHost(ByVal pKind As String, Optional ByVal pActiveOnly As Boolean = False, Optional ByVal pAsXML As Boolean = False) As Object
            m_NoRecsInQBTable = False
            If Not m_Connected Then Return Nothing
            Try
                Dim rqSet As IMsgSetRequest = QB.SessionManager.CreateMsgSetRequest(QB.Country, QB.MajorVer, QB.MinorVer)
                Dim enStatus As ENActiveStatus = If(pActiveOnly, ENActiveStatus.asActiveOnly, ENActiveStatus.asAll)
                Select Case pKind
                    Case "Employee" : rqSet.AppendEmployeeQueryRq().ORListQuery.ListFilter.ActiveStatus.SetValue(enStatus)
                    Case "Customer" : rqSet.AppendCustomerQueryRq().ORCustomerListQuery.CustomerListFilter.ActiveStatus.SetValue(enStatus)
                    Case "Vendor" : rqSet.AppendVendorQueryRq().ORVendorListQuery.VendorListFilter.ActiveStatus.SetValue(enStatus)
                    Case "ItemService" : rqSet.AppendItemServiceQueryRq().ORListQuery.ListFilter.ActiveStatus.SetValue(enStatus)
                    Case "ItemOtherCharge" : rqSet.AppendItemOtherChargeQueryRq().ORListQuery.ListFilter.ActiveStatus.SetValue(enStatus)
                    Case "Invoice" : rqSet.AppendInvoiceQueryRq()
                    Case "Account" : rqSet.AppendAccountQueryRq()
                    Case "Class" : rqSet.AppendClassQueryRq()
                    Case "PayrollItemWage" : rqSet.AppendPayrollItemWageQueryRq()
                    Case "Host" : rqSet.AppendHostQueryRq()
                End Select
                Dim rsSet As IMsgSetResponse = QB.SessionManager.DoRequests(rqSet)
                If pAsXML Then Return rsSet.ToXMLString()
                Dim objRet As IResponse = rsSet.ResponseList.GetAt(0)
                m_NoRecsInQBTable = (objRet.StatusCode = 1)
                If objRet.StatusCode = 0 Then Return objRet.Detail
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        Public Function GetEmployees(ByVal pActiveOnly As Boolean) As IEmployeeRetList
            Return funQueryHost("Employee", pActiveOnly)
        End Function

        ''' <summary>
        ''' Customers and their jobs (Sublevel above 0).
        ''' </summary>
        Public Function GetCustomers(ByVal pActiveOnly As Boolean) As ICustomerRetList
            Return funQueryHost("Customer", pActiveOnly)
        End Function

        Public Function GetInvoices() As IInvoiceRetList
            Return funQueryHost("Invoice")
        End Function

        ''' <summary>
        ''' Service items, which job codes are sent as.
        ''' </summary>
        Public Function GetActivities(ByVal pActiveOnly As Boolean) As IItemServiceRetList
            Return funQueryHost("ItemService", pActiveOnly)
        End Function

        ''' <summary>
        ''' Other-charge items, which account codes are sent as.
        ''' </summary>
        Public Function GetExpCodes(ByVal pActiveOnly As Boolean) As IItemOtherChargeRetList
            Return funQueryHost("ItemOtherCharge", pActiveOnly)
        End Function

        Public Function GetVendors(ByVal pActiveOnly As Boolean) As IVendorRetList
            Return funQueryHost("Vendor", pActiveOnly)
        End Function

        Public Function GetAccounts() As IAccountRetList
            Return funQueryHost("Account")
        End Function

        Public Function GetClassItems() As IClassRetList
            Return funQueryHost("Class")
        End Function

        Public Function GetPayrollItems() As IPayrollItemWageRetList
            Return funQueryHost("PayrollItemWage")
        End Function

        ''' <summary>
        ''' The qbXML response text of an employee query, or of a vendor query with pVendors.
        ''' </summary>
        Public Function GetEmployeesUsingXML(ByVal pActiveOnly As Boolean, ByVal pVendors As Boolean) As String
            Return funQueryHost(If(pVendors, "Vendor", "Employee"), pActiveOnly, True)
        End Function

        Public Function GetCustomersUsingXML(ByVal pActiveOnly As Boolean) As String
            Return funQueryHost("Customer", pActiveOnly, True)
        End Function

        Public Function GetActivitiesUsingXML(ByVal pActiveOnly As Boolean) As String
            Return funQueryHost("ItemService", pActiveOnly, True)
        End Function

        Public Function GetExpCodesUsingXML(ByVal pActiveOnly As Boolean) As String
            Return funQueryHost("ItemOtherCharge", pActiveOnly, True)
        End Function

        Public Function GetAccountsUsingXML() As String
            Return funQueryHost("Account", , True)
        End Function

        Public Function GetClassItemsUsingXML() As String
            Return funQueryHost("Class", , True)
        End Function

        Public Function GetPayrollItemsUsingXML() As String
            Return funQueryHost("PayrollItemWage", , True)
        End Function

#End Region

    End Class

End Namespace
