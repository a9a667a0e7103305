''' <summary>
''' The base form of the upload screens: their settings tables, what a signed-in session holds and
''' the service lookups they share. There is no sign-in here, so the session comes from the
''' application's settings.
''' </summary>
Public Class uiBase
    Inherits Form

    Friend tbl_MstSetting As New DataTable
    Friend tbl_MstSettingProgram As New DataTable

    Friend ServiceUrl As String = My.Settings.RALVIVIK_wsSalary_wsSalary
    Friend proxy As Boolean = My.Settings.proxy
    Friend proxyip As String = My.Settings.proxyip
    Friend proxyport As Integer = My.Settings.proxyport
    Friend UserName As String = My.Settings.UserName
    Friend UserNameweb As String = My.Settings.UserNameweb
    Friend UserPassword As String = My.Settings.UserPassword

    Private DataFillCache As New Dictionary(Of String, DataSet)

    Public Sub New()
        ClientSize = New Size(760, 555)
    End Sub

    ''' <summary>
    ''' Leaves in table just the rows of the service's DataFill answer for procedure and criteria.
    ''' Each procedure and criteria is asked of the service once; later calls are answered from
    ''' memory.
    ''' </summary>
    Friend Sub DataFillFromCache(ByVal table As DataTable, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String)
        Dim key As String = procedure & vbTab & criteria & vbTab & channel_id
        Dim answer As DataSet = Nothing
        If Not DataFillCache.TryGetValue(key, answer) Then
            Dim ws As New wsSalary.wsSalary
            ws.Url = ServiceUrl
            If proxy Then ws.Proxy = New System.Net.WebProxy(proxyip, proxyport)
            answer = New DataSet
            ws.DataFill(answer, procedure, criteria, channel_id, UserName, UserNameweb, UserPassword)
            DataFillCache(key) = answer
        End If
        table.Reset()
        If answer IsNot Nothing AndAlso answer.Tables.Count > 0 Then table.Load(answer.Tables(0).CreateDataReader())
    End Sub
End Class
