' Stand-in for the payroll web service that the client's wsSalary calls (namespace
' http://tempuri.org/), with only the operations the client uses. Employees and pay components come
' from site/payroll.xml; what the uploads store is kept in site/App_Data/stored.xml, written after
' each upload.
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.Services

<WebService(Namespace:="http://tempuri.org/")>
Public Class wsSalary
    Inherits WebService

    Private Shared ReadOnly StoredFile As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "stored.xml")
    Private Shared ReadOnly Payroll As DataSet = ReadData(Path.Combine(HttpRuntime.AppDomainAppPath, "payroll.xml"))
    Private Shared ReadOnly Stored As DataSet = ReadStored()

    Private Shared Function ReadData(ByVal file As String) As DataSet
        Dim data As New DataSet("Payroll")
        data.ReadXml(file)
        Return data
    End Function

    ' What earlier uploads stored, or empty tables before the first upload.
    Private Shared Function ReadStored() As DataSet
        If File.Exists(StoredFile) Then Return ReadData(StoredFile)
        Dim data As New DataSet("Payroll")
        data.Tables.Add("Salary").Columns.Add("nik")
        data.Tables("Salary").Columns.Add("component_id")
        data.Tables("Salary").Columns.Add("amount", GetType(Decimal))
        data.Tables.Add("Bpjs").Columns.Add("nik")
        data.Tables("Bpjs").Columns.Add("amount", GetType(Decimal))
        Return data
    End Function

    <WebMethod()>
    Public Function DataFill(ByRef dataset As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal usernameweb As String, ByVal user_password As String) As Boolean
        dataset = New DataSet
        Select Case procedure
            Case "empEmployeeSalary_SelectEmployee"
                dataset.Tables.Add("Employee").Columns.Add("jumlah", GetType(Integer))
                dataset.Tables(0).Rows.Add(Find(Payroll.Tables("Employee"), "nik", criteria).Count)
            Case "empEmployeeSalary_SelectComponent"
                Dim components As DataTable = Payroll.Tables("Component").Clone()
                For Each row As DataRow In Payroll.Tables("Component").Rows
                    If row("component_name").ToString().IndexOf(criteria, StringComparison.OrdinalIgnoreCase) >= 0 Then components.ImportRow(row)
                Next
                dataset.Tables.Add(components)
            Case Else
                Return False
        End Select
        Return True
    End Function

    <WebMethod()>
    Public Function uiUploadsalary_Master(ByRef objdst As DataSet, ByVal component_id As String, ByVal username As String, ByRef Message As String) As Boolean
        Return Store(objdst, Stored.Tables("Salary"), component_id, Message)
    End Function

    <WebMethod()>
    Public Function uiUploadbpjs_Master(ByRef objdst As DataSet, ByVal component_id As String, ByVal username As String, ByRef Message As String) As Boolean
        Return Store(objdst, Stored.Tables("Bpjs"), Nothing, Message)
    End Function

    Private Shared Function Find(ByVal table As DataTable, ByVal column As String, ByVal value As String) As List(Of DataRow)
        Dim found As New List(Of DataRow)
        For Each row As DataRow In table.Rows
            If row(column).ToString() = value Then found.Add(row)
        Next
        Return found
    End Function

    ''' <summary>
    ''' Stores each row of DataSalary (nik, value, description) as the employee's amount in table,
    ''' for component_id when there is one. Rows with an unknown NIK or component, or a value that
    ''' can't be read, are refused. Message lists the refused rows, lines joined by "# ", and is empty
    ''' when every row was stored.
    ''' </summary>
    Private Shared Function Store(ByVal upload As DataSet, ByVal table As DataTable, ByVal component_id As String, ByRef Message As String) As Boolean
        Dim lines As New List(Of String)
        SyncLock Stored
            For Each row As DataRow In upload.Tables("DataSalary").Rows
                Dim nik As String = row("nik").ToString()
                Dim amount As Decimal
                Dim problem As String = ""
                If Find(Payroll.Tables("Employee"), "nik", nik).Count = 0 Then
                    problem = "unknown NIK"
                ElseIf component_id IsNot Nothing AndAlso Find(Payroll.Tables("Component"), "component_id", component_id).Count = 0 Then
                    problem = "unknown component " & component_id
                ElseIf Not Decimal.TryParse(row("value").ToString(), NumberStyles.Number, CultureInfo.InvariantCulture, amount) Then
                    problem = "unreadable value " & row("value").ToString()
                End If
                If problem <> "" Then
                    lines.Add("NIK " & nik & " refused: " & problem)
                    Continue For
                End If

                Dim saved As DataRow = Nothing
                For Each old As DataRow In Find(table, "nik", nik)
                    If component_id Is Nothing OrElse old("component_id").ToString() = component_id Then saved = old
                Next
                If saved Is Nothing Then
                    saved = table.NewRow()
                    saved("nik") = nik
                    If component_id IsNot Nothing Then saved("component_id") = component_id
                    table.Rows.Add(saved)
                End If
                saved("amount") = amount
            Next
            Directory.CreateDirectory(Path.GetDirectoryName(StoredFile))
            Stored.WriteXml(StoredFile, XmlWriteMode.WriteSchema)
        End SyncLock
        Message = String.Join("# ", lines)
        Return lines.Count = 0
    End Function
End Class
