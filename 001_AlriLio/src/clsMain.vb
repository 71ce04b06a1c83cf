''' <summary>
''' Created by Main for the SyncSettings command: opens the settings screen on the given
''' OLE DB connection string and returns when the screen is closed.
''' </summary>
Public Class clsMain

    Private m_ConnectionString As String = ""

    Public Property ConnectionString() As String
        Get
            Return m_ConnectionString
        End Get
        Set(ByVal value As String)
            m_ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' frmSettings and the helpers it calls read g_strConnectString, so it is set here first.
    ''' </summary>
    Public Sub ShowSyncSetting()
        g_strConnectString = m_ConnectionString
        Dim frm As New frmSettings
        frm.ShowDialog()
        frm.Dispose()
    End Sub

End Class
