' Shows error details in a modal dialog and, on Send, posts them as a form-urlencoded body to a
' server address held in a shared global. Callers use SendErrorsToBRINOMEX, which stores the
' fields and opens the dialog; Load then records the user's culture name. Send builds the body
' from these fields and closes the dialog whether the post succeeds or fails. Cancel closes
' without sending.
Imports Microsoft.VisualBasic 
Imports System.IO
Imports System.Net
Imports PelriRa.mdlGeneralModule
Imports System.Globalization

Public Class frmSendMessage

    Dim fs_ErrNumber As String
    Dim fs_ErrMessage As String
    Dim fs_ErrModule As String
    Dim fs_AppCode As String
    ''' <summary>
    ''' This default stays if the culture lookup fails.
    ''' </summary>
    Dim fs_CultureName As String = "en-US"

    ''' <summary>
    ''' This must be set before Send, since WebRequest.Create reads it.
    ''' </summary>
    Public WriteOnly Property SetBRINOMEXServerAddress() As String
        Set(value As String)
            gs_BRINOMEXServerAddress = value
        End Set
    End Property

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click

        Dim streamOut As StreamWriter = Nothing
        Dim httpReq As HttpWebRequest
        Dim httpResp As HttpWebResponse = Nothing
        Dim streamIn As StreamReader = Nothing
        Dim result As String = ""
        Dim data As String = ""

        data = "ModuleID=" & MyUrlEncode(fs_ErrModule)
        data = data & "&ErrorNo=" & MyUrlEncode(fs_ErrNumber)
        data = data & "&ErrorMessage=" & MyUrlEncode(fs_ErrMessage)
        data = data & "&ProdCode=" & MyUrlEncode(fs_AppCode)
        ' Culture names hold only letters, digits and hyphens, so this part is appended without
        ' encoding.
        data = data & "&CultureName=" & fs_CultureName

        httpReq = CType(WebRequest.Create(gs_BRINOMEXServerAddress), HttpWebRequest)
        httpReq.Method = WebRequestMethods.Http.Post
        httpReq.ContentLength = data.Length
        httpReq.ContentType = "application/x-www-form-urlencoded"

        Try
            streamOut = New StreamWriter(httpReq.GetRequestStream())
            streamOut.Write(data)
            streamOut.Close()
            httpResp = CType(httpReq.GetResponse(), HttpWebResponse)
            streamIn = New StreamReader(httpResp.GetResponseStream())
            result = streamIn.ReadToEnd()
            streamIn.Close()
        Catch Exp As Exception

        Finally
            ' Streams closed inside the Try are closed again here; the inner catch keeps cleanup
            ' errors from stopping the Close below.
            Try
                If streamIn IsNot Nothing Then streamIn.Close()
                If httpResp IsNot Nothing Then httpResp.Close()
                If streamOut IsNot Nothing Then streamOut.Close()
            Catch
            End Try
            ' Closing here ends the ShowDialog call in SendErrorsToBRINOMEX.
            Me.Close()
        End Try
    End Sub

    Public Sub SendErrorsToBRINOMEX(ByVal pErrorNo As String, ByVal pErrMessage As String, ByVal pErrModule As String, ByVal pAppCode As String, Optional ByVal pObjException As Exception = Nothing)
        Dim lsErrMsg As String
        lsErrMsg = ""
        If pObjException Is Nothing Then
            lsErrMsg = "Error Number :" & pErrorNo & vbCrLf
            lsErrMsg = lsErrMsg & "Error Message : " & pErrMessage & vbCrLf & vbCrLf
            lsErrMsg = lsErrMsg & "Error Module : " & pErrModule
            fs_ErrNumber = pErrorNo
            fs_ErrMessage = pErrMessage
            fs_ErrModule = pErrModule
            fs_AppCode = pAppCode
        Else
            lsErrMsg = "Error Number :" & pObjException.Message & vbCrLf
            lsErrMsg = lsErrMsg & "Error Message : " & pObjException.StackTrace & vbCrLf & vbCrLf
            lsErrMsg = lsErrMsg & "Error Module : " & pErrModule
            fs_ErrNumber = pObjException.Message
            fs_ErrMessage = pObjException.StackTrace
            fs_ErrModule = pErrModule
            fs_AppCode = pAppCode
        End If
        txtErrorMessage.Text = lsErrMsg
        ' This blocks until Send or Cancel closes the form, and Load runs only now, after the
        ' fields are set.
        Me.ShowDialog()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    'Get the user's culture info on Load of the window. This will be passed on to the BRINOMEX Server.
    Private Sub frmSendMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Get the Current culture info.
            fs_CultureName = CultureInfo.CurrentCulture.Name()
        Catch exp As Exception
        End Try
    End Sub
End Class
