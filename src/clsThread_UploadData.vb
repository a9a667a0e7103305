''' <summary>
''' Runs a screen's upload on a worker thread: the service's answer, or the error's message, goes
''' to the screen's receiveThread, so the screen's wait loop always ends.
''' </summary>
Public Class clsThread_UploadDataSalary
    ''' <summary>
    ''' These fields are Protected so the BPJS subclass's Upload can send the same dataset,
    ''' component id, user name and message. mMessage goes to the service with the data and is then
    ''' handed to the screen, so whatever the call leaves in it is what the screen receives.
    ''' </summary>
    Protected mDataset As DataSet
    Protected mComponentId, mMessage, mUserName As String
    Private mUrl, mProxyIp, mUserNameweb, mUserPassword As String
    Private mProxy As Boolean
    Private mProxyPort As Integer
    ''' <summary>
    ''' The screen is typed Object, so receiveThread is called late-bound: any screen with a
    ''' receiveThread taking a DataSet, a String and two Booleans will do.
    ''' </summary>
    Private mScreen As Object

    Public Sub New(ByVal ds As DataSet, ByVal url As String, ByVal screen As Object, ByVal component_id As String, ByVal message As String, ByVal proxy As Boolean, ByVal proxyip As String, ByVal proxyport As Integer, ByVal UserNameweb As String, ByVal UserName As String, ByVal UserPassword As String)
        mDataset = ds
        mUrl = url
        mScreen = screen
        mComponentId = component_id
        mMessage = message
        mProxy = proxy
        mProxyIp = proxyip
        mProxyPort = proxyport
        mUserNameweb = UserNameweb
        mUserName = UserName
        mUserPassword = UserPassword
    End Sub

    ''' <summary>
    ''' Builds a fresh service client for each run and points it at mUrl. It goes through the proxy
    ''' only when mProxy is set. Upload picks the operation, and then the screen gets the result.
    ''' </summary>
    Public Sub StartThreadUploadData()
        Try
            Dim ws As New wsSalary.wsSalary
            ws.Url = mUrl
            If mProxy Then ws.Proxy = New System.Net.WebProxy(mProxyIp, mProxyPort)
            Upload(ws)
            mScreen.receiveThread(mDataset, mMessage, True, False)
        Catch ex As Exception
            ' Failure sends back the same two flags as success, so the screen tells the two apart
            ' only by the text it gets.
            mScreen.receiveThread(mDataset, ex.Message, True, False)
        End Try
    End Sub

    ''' <summary>
    ''' This is the one step the subclass replaces: salary goes to uiUploadsalary_Master and BPJS to
    ''' uiUploadbpjs_Master, with the same arguments.
    ''' </summary>
    Protected Overridable Sub Upload(ByVal ws As wsSalary.wsSalary)
        ws.uiUploadsalary_Master(mDataset, mComponentId, mUserName, mMessage)
    End Sub
End Class

Public Class clsThread_UploadDatabpjs
    Inherits clsThread_UploadDataSalary

    Public Sub New(ByVal ds As DataSet, ByVal url As String, ByVal screen As Object, ByVal component_id As String, ByVal message As String, ByVal proxy As Boolean, ByVal proxyip As String, ByVal proxyport As Integer, ByVal UserNameweb As String, ByVal UserName As String, ByVal UserPassword As String)
        MyBase.New(ds, url, screen, component_id, message, proxy, proxyip, proxyport, UserNameweb, UserName, UserPassword)
    End Sub

    Protected Overrides Sub Upload(ByVal ws As wsSalary.wsSalary)
        ws.uiUploadbpjs_Master(mDataset, mComponentId, mUserName, mMessage)
    End Sub
End Class
