Imports QBFC5Lib

''' <summary>
''' The accounting-host session and the qbXML version that every request set is created with.
''' </summary>
Public NotInheritable Class QBVars

    Public Enum QBConnecitonMode
        SingleUser
        MultiUser
        DontCare
    End Enum

    ''' <summary>
    ''' qbXML major versions: 1.x (2002), 2.x (2003), 3.x (2004 and later).
    ''' </summary>
    Public Enum ENUM_QBMajorVer As Short
        QBMJVer2002 = 1
        QBMJVer2003 = 2
        QBMJVer2004 = 3
    End Enum

    ''' <summary>
    ''' qbXML minor versions.
    ''' </summary>
    Public Enum ENUM_QBVer As Short
        QBVer0 = 0
        QBVer1 = 1
    End Enum

    Public NotInheritable Class QB
        Public Shared SessionManager As QBSessionManager
        Public Shared Country As String
        Public Shared MajorVer As ENUM_QBMajorVer
        Public Shared MinorVer As ENUM_QBVer
    End Class

End Class
