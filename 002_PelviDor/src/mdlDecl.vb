''' <summary>
''' Declarations shared by the link screen: the data modules, the settings the host passes through
''' clsLink, the one database connection, and the tables behind the three grids. A Module, so that
''' its members are reached unqualified from every file of the project.
''' </summary>
Friend Module mdlDecl

    Public gs_AppName As String = "AO"

    ''' <summary>
    ''' Help opens this; the host passes it as clsLink.HelpFile.
    ''' </summary>
    Public ReadOnly Property gs_HelpURL As String
        Get
            Return [Global].HelpFile
        End Get
    End Property

    Public Enum DataModule
        Activity
        Client
        Employee
        Expense
        Invoice
        Payment
        Project
        TimeEntry
        Vendor
    End Enum

    Public NotInheritable Class [Global]
        Public Shared Provider As String
        Public Shared Database As String
        Public Shared HelpFile As String
        Public Shared HelpIndex As Integer
        Public Shared UseBQSTable As Boolean
        Public Shared SettingPath As String
        Public Shared Connection As System.Data.OleDb.OleDbConnection
        Public Shared ColorScheme As String
        Public Shared DecimalPlaces As Byte
        Public Shared NumberFormat As String
        Public Shared CurrencyFormat As String
    End Class

    ''' <summary>
    ''' Matched pairs, shown in the Matched grid.
    ''' </summary>
    Public NotInheritable Class LinkedTables
        Public Shared Activity, Client, Employee, Expense, Invoice, Payment, Project, TimeEntry, Vendor As DataTable
    End Class

    ''' <summary>
    ''' Unmatched office rows.
    ''' </summary>
    Public NotInheritable Class AOTables
        Public Shared Activity, Client, Employee, Expense, Invoice, Payment, Project, TimeEntry, Vendor As DataTable
    End Class

    ''' <summary>
    ''' Unmatched accounting-host records.
    ''' </summary>
    Public NotInheritable Class QBTables
        Public Shared Activity, Client, Employee, Expense, Invoice, Payment, Project, TimeEntry, Vendor As DataTable
    End Class

    ''' <summary>
    ''' The one progress window that clsProgress shows, updates and closes.
    ''' </summary>
    Public NotInheritable Class ProgressBox
        Public Shared IsCreated As Boolean
        Public Shared Form As frmProgress
    End Class

End Module
