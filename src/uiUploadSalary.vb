' Reads salary rows from the first worksheet of a chosen Excel file, checks each row against
' employee data, and sends them to a salary web service on a background thread. The user picks a
' component through a selection dialog and a file through an open dialog, and either button can
' enable Upload. Upload_salary opens the workbook through Excel interop, saves a shared copy with
' "_bak" added to the name, and copies the header and cells into a DataTable. It then ends the
' Excel process by its window handle, validates the layout, sorts rows into found and not-found
' grids, and hands the table to clsThread_UploadDataSalary. That worker reports back through
' receiveThread, which sets the finish, worker and message fields that the form polls.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Imports System.IO

Public Class uiUploadSalary
    Inherits uiBase

    ''' <summary>
    ''' The upload starts only when uiposting_FormError returns False.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Upload.Click
        If uiposting_FormError() = True Then
            Exit Sub
        Else
            Upload_salary()
        End If
    End Sub


    'Initial
    Private Const mUiName As String = "Salary Upload"
    Private Const SHOW_SAVE_CONFIRMATION As Boolean = True

    'Workspace
    Private FILTER_QUERY_MODE As Boolean
    Private DATA_ISLOCKED As Boolean

    ''' <summary>
    ''' Full path of the Excel file picked in GetFile; Upload_salary refuses to run while it is
    ''' blank or only whitespace.
    ''' </summary>
    Private filesDirectory As String = ""
    Friend List_Criteria As String

    ''' <summary>
    ''' Set from the worker's report through receiveThread; any text left here after the wait is
    ''' shown as the upload error, with each "# " turned into a line break.
    ''' </summary>
    Dim message As String = ""
    Dim day_start As String
    Dim month_start As String
    Dim year_start As String
    Dim day_end As String
    Dim month_end As String
    Dim year_end As String

    Dim result_Start_date As String
    Dim result_End_date As String

    Dim DateStart As Date
    Dim DateEnd As Date

    ''' <summary>
    ''' Web service proxy; its Url is set from ServiceUrl when the form loads, and that Url is
    ''' passed on to the upload thread.
    ''' </summary>
    Friend wsDataset As New wsSalary.wsSalary


    ''' <summary>
    ''' Finds the process that owns the given window handle and kills it; Upload_salary uses it to
    ''' end the Excel instance it started. If no process owns the handle, the id comes back 0 and an
    ''' ArgumentException is thrown instead.
    ''' </summary>
    Public Shared Sub KillProcessByMainWindowHwnd(ByVal hWnd As Integer)

        Dim pid As UInt32


        '' Pass the zero-referenced HWND argument by reference and receive the process id.
        GetWindowThreadProcessId(CType(hWnd, IntPtr), pid)

        '' Verify that the process ID is valid.
        If pid = 0 Then
            Throw New ArgumentException("Process has not been found by the given main window handle.", "hWnd")
        Else
            '' Kill the process.
            Diagnostics.Process.GetProcessById(CInt(pid)).Kill()
        End If

    End Sub


    ''' <summary>
    ''' Passes both strings straight to the service's Getpayroll and returns its answer.
    ''' </summary>
    Private Function Getpayroll(ByVal tahun As String, ByVal bulan As String) As Boolean
        Return wsDataset.Getpayroll(tahun, bulan)
    End Function

    ''' <summary>
    ''' Win32 call from user32 that returns the thread id and writes the owning process id into
    ''' lpdwProcessId.
    ''' </summary>
    <DllImport("user32.dll")> _
    Public Shared Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef lpdwProcessId As UInt32) As UInt32
    End Function

    ''' <summary>
    ''' Runs the whole upload: read, validate, list, confirm, send. Each early exit before the grids
    ''' are filled puts the cursor back to an arrow first.
    ''' </summary>
    Private Function Upload_salary() As Boolean

        ''BUKA FILE

        Dim data_temp As DataSet
        Dim data_row As DataRow
        Dim dtEmployee As New DataTable
        Dim data_table As DataTable


        Dim component_id As String

        Dim nik As String
        Dim value As String
        Dim description As String

        Dim jumrow As Integer

        Dim numRows As Integer
        Dim numColumns As Integer


        Dim process As Integer
        Dim index As Integer

        'baru
        Dim ExcelObj As Microsoft.Office.Interop.Excel.Application
        Dim objWorkbook As Microsoft.Office.Interop.Excel.Workbook
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim iRow As Integer
        Dim iCol2 As Integer
        Dim i_col As Integer
        Dim rng As Microsoft.Office.Interop.Excel.Range

        Cursor = Cursors.WaitCursor

        index = 0
        dtEmployee = New DataTable
        data_table = New DataTable
        If filesDirectory.Trim = "" Then
            MessageBox.Show("Please Choose the excel files to be uploaded", "Confirmation")
            Me.Cursor = Cursors.Arrow
            Exit Function
        End If


        ' component_id stays empty and is passed that way to the thread; the chosen component's id
        ' goes through txt_component_id.Text instead.
        component_id = ""

        data_temp = New DataSet
        data_table = New DataTable

        Try
            ExcelObj = New Microsoft.Office.Interop.Excel.Application()
            ' Opened with updateLinks 0 and read-only False, so the sheet can be unprotected and
            ' saved.
            objWorkbook = ExcelObj.Workbooks.Open(filesDirectory, 0, False)

            objWorkbook.ReadOnlyRecommended = False

            ' Only the first worksheet is read.
            objSheet = objWorkbook.Worksheets(1)

            numColumns = objSheet.UsedRange.Columns.Count
            numRows = objSheet.UsedRange.Rows.Count
            objSheet.Unprotect()

            ' A copy is saved beside the source under the getfiles name, for example "pay.xls" to
            ' "pay_bak.xls", in shared access mode; from here the open workbook refers to that
            ' copy.
            objWorkbook.SaveAs(getfiles(filesDirectory), AccessMode:=Excel.XlSaveAsAccessMode.xlShared)


        Catch ex As Exception
            ' Without the sheet there is nothing to read, so the error is shown and the upload stops.
            If objSheet Is Nothing Then
                MessageBox.Show(ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Cursor = Cursors.Arrow
                Exit Function
            End If
        Finally

        End Try


        ' Row 1 supplies the column names and rows 2 onward the data, so a used range of 4 rows
        ' gives 3 data rows.
        i_col = objSheet.UsedRange.Cells.Columns.Count
        jumrow = objSheet.UsedRange.Cells.Rows.Count

        For iCol2 = 1 To i_col
            rng = objSheet.Cells(1, iCol2)
            ' Each header cell's displayed text becomes a String column name, which
            ' ValidateDatatable compares later.
            data_table.Columns.Add(rng.Text, System.Type.GetType("System.String"))
        Next

        For iRow = 2 To jumrow


            data_row = data_table.NewRow()

            For iCol2 = 1 To i_col
                rng = objSheet.Cells(iRow, iCol2)
                ' Cells are read by their displayed Text, so a number formatted with separators
                ' arrives with those separators as a string.
                data_row(iCol2 - 1) = rng.Text

            Next
            data_table.Rows.Add(data_row)
        Next


        Try

            Dim hWnd As Integer

            ' The handle of Excel's main window is taken so its process can be killed once reading
            ' is done; a failure here only shows a message, and the upload goes on with the rows
            ' already read.
            hWnd = ExcelObj.Application.Hwnd
            KillProcessByMainWindowHwnd(hWnd)
        Catch

            MessageBox.Show("Error in close Excell")

        End Try

        data_temp.Tables.Add(data_table)
        process = 0

        ' Exactly 3 columns are required, with nik and value as the first two; the third column's
        ' name is not checked.
        If ValidateDatatable(data_table) = False Then
            Me.Cursor = Cursors.Arrow
            Exit Function
        End If

        ' Only this file's rows are listed.
        DgvSalary.Rows.Clear()
        Dgvupload.Rows.Clear()

        Dim ii As Integer
        ' Every row counts in process; a 0 in "jumlah" sends the row to Dgvupload, otherwise it
        ' goes to DgvSalary.
        For ii = 0 To data_table.Rows.Count - 1
            index = index + 1
            ' The layout has been checked, so nik, value and description are read by position.
            nik = data_table.Rows(ii).Item(0).ToString()
            value = data_table.Rows(ii).Item(1).ToString()
            description = data_table.Rows(ii).Item(2).ToString()
            ' dtEmployee is filled by the stored query with nik as its parameter; only row 0 is
            ' read.
            DataFillFromCache(dtEmployee, "empEmployeeSalary_SelectEmployee", nik, "")
            If dtEmployee.Rows(0).Item("jumlah") = 0 Then
                MsgBox("Data karyawan dengan NIK No : " & nik & " tidak ada")
                process = process + 1
                ' Columns are set on each pass, so the grid has them before its first row is
                ' added.
                Dgvupload.ColumnCount = 2
                Dgvupload.Columns(0).Name = "NIK"
                Dgvupload.Columns(1).Name = "Value"
                Dim row4() As String = {nik, value}
                Dgvupload.Rows.Add(row4)
            Else
                process = process + 1
                DgvSalary.ColumnCount = 3
                DgvSalary.Columns(0).Name = "NIK"
                DgvSalary.Columns(1).Name = "Value"
                DgvSalary.Columns(2).Name = "description"

                Dim row() As String = {nik, value, description}
                DgvSalary.Rows.Add(row)
            End If

        Next

        DgvSalary.Visible = True
        Label3.Visible = False

        Me.Cursor = Cursors.Arrow
        Label3.Enabled = True

        Dim Count_upload As Integer
        Count_upload = Dgvupload.Rows.Count

        ' The grid keeps no blank new row (see Load), so this is the number of NIKs not found.
        If Not (Count_upload = 0) Then
            ' When any NIK was not found, the user can Cancel to stop before anything is sent; OK
            ' sends the full table, not-found rows included.
            Dim notif As DialogResult = MessageBox.Show("Terdapat data yang beda" & _
                                               CStr(Count_upload) & "", "Information", MessageBoxButtons.OKCancel)
            If notif = Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If
        End If

        ' The table is named "DataSalary" before the DataSet goes to the thread.
        data_temp.Tables(0).TableName = "DataSalary"

        Try
            fLoadingIndicator.Show()
            fLoadingIndicator.SetMessage("Loading Upload Data Salary")

            fLoadingIndicator.Refresh()

            ' The thread gets the DataSet, the service URL, this form for receiveThread, the
            ' component id from the text box, and the proxy and login settings.
            Dim ThdUploadsalary As New clsThread_UploadDataSalary(data_temp, wsDataset.Url, Me, txt_component_id.Text, component_id, proxy, proxyip, proxyport, UserNameweb, UserName, UserPassword)
            Dim objNewThread As New System.Threading.Thread(AddressOf ThdUploadsalary.StartThreadUploadData)

            objNewThread.IsBackground = True
            objNewThread.Start()

            ' The UI thread spins on DoEvents so the loading form keeps repainting until
            ' receiveThread sets finish to True or worker to False. Afterwards worker and finish
            ' go back to True and False so the next upload waits again.
            While worker
                Application.DoEvents()
                If finish = True Then
                    worker = False
                End If
            End While
            worker = True
            finish = False

            If message <> "" Then
                message = message.Replace("# ", vbNewLine)
                ' The message tells what failed, so it is shown in place of the finish notice.
                MessageBox.Show(message, "Error Upload")
            Else
                MessageBox.Show("Upload Data Salary is Finished", "Confirmation")
            End If

        Catch
            ' An exception while starting or waiting shows a general error; Finally hides the
            ' loading form in every case.
            MessageBox.Show("Error when upload data Salary", "Error Upload")
        Finally
            fLoadingIndicator.Hide()

        End Try
    End Function


    ''' <summary>
    ''' Returns True only when reading the current month and year throws, after showing the message;
    ''' otherwise False lets the upload go on. The values read are not used afterwards.
    ''' </summary>
    Private Function uiposting_FormError() As Boolean


        Dim TANGGAL As String
        Dim TAHUN As String


        Try

            TANGGAL = Date.Now.Month
            TAHUN = Year(Now())

        Catch ex As Exception
            MessageBox.Show(ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return True
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Opens component selection; Upload is enabled here only when a file path is already in
    ''' txt_file.
    ''' </summary>
    Private Sub btn_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Select.Click
        Load_Component()

        If txt_file.Text <> "" Then
            btn_Upload.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the selection dialog seeded with txt_Component's text. A non-Nothing result is a
    ''' Collection that fills both text boxes with component_id and component_name; Nothing leaves
    ''' them unchanged. Always returns True.
    ''' </summary>
    Public Overridable Function Load_Component() As Boolean

        Dim data_obj As Object
        Dim col As Collection
        Dim component_name As String
        Dim component_id As String

        data_obj = Open_Component(txt_Component.Text)
        If Not data_obj Is Nothing Then
            col = CType(data_obj, Collection)
            component_id = col.Item("component_id")
            component_name = col.Item("component_name")
            txt_component_id.Text = component_id
            txt_Component.Text = component_name
        End If

        Return True
    End Function


    ''' <summary>
    ''' The ByRef component_id goes to dlgSetDataRequirement before the dialog opens, and the result
    ''' is whatever OpenDialog returns.
    ''' </summary>
    Friend Function Open_Component( _
        ByRef component_id As String _
        ) As Object
        Dim tmp_component_id As String
        Dim dlg_ As New dlgSelect_Component
        tmp_component_id = component_id

        dlg_.ShowInTaskbar = False
        dlg_.StartPosition = FormStartPosition.CenterParent
        dlg_.MinimizeBox = False
        dlg_.MaximizeBox = False
        dlg_.dlgSetDataRequirement(component_id)

        Open_Component = dlg_.OpenDialog(Me, Me, "")
    End Function


    ''' <summary>
    ''' filesDirectory and txt_file change only when the user clicks OK, so a cancelled dialog keeps
    ''' the previous path.
    ''' </summary>
    Private Sub GetFile()
        Dim fileDlg As OpenFileDialog = New OpenFileDialog

        With fileDlg
            .Filter = "Excel files(*.xls)|*.xls|All files (*.*)|*.*"
            .FilterIndex = 1
            .Title = "Import Shift data from Excel file"
        End With

        ' Show the dialog and get result.
        If fileDlg.ShowDialog() = DialogResult.OK Then
            filesDirectory = fileDlg.FileName
            txt_file.Text = filesDirectory

        End If
    End Sub


    ''' <summary>
    ''' With AllowUserToAddRows off, Dgvupload's row count equals the number of not-found rows.
    ''' </summary>
    Private Sub uiUploadSalary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        wsDataset.Url = ServiceUrl
        btn_Upload.Enabled = False
        Dgvupload.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' The file dialog runs first; Upload is enabled here only when a component name is already
    ''' filled in.
    ''' </summary>
    Private Sub btn_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browse.Click
        GetFile()
        If txt_Component.Text = "" Then
            MsgBox("Data komponen harus diisi!")
            Exit Sub
        Else
            btn_Upload.Enabled = True
        End If

    End Sub

    Private Sub ftab_Upload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ftab_Upload.Click

    End Sub

    Private Function getfiles(ByVal filename As String) As String
        ' "_bak" goes before the file's extension, whatever it is. For example, "D:\pay\jan.xls"
        ' becomes "D:\pay\jan_bak.xls", and "jan.CSV" becomes "jan_bak.CSV".
        Return Path.Combine(Path.GetDirectoryName(filename), Path.GetFileNameWithoutExtension(filename) & "_bak" & Path.GetExtension(filename))
    End Function


    ''' <summary>
    ''' Checks, in order, the column count, the names of the first two columns (trimmed and
    ''' lowercased, so " NIK " passes), and that at least one data row exists. Each failure shows
    ''' its own message and returns False.
    ''' </summary>
    Private Function ValidateDatatable(ByVal dt As DataTable) As Boolean
        Dim mColumn As Integer = 3


        Dim i As Integer
        Dim ColName As String
        Dim ColName1 As String
        If dt.Columns.Count <> mColumn Then
            MessageBox.Show("Data Excel has incorrect format. " & vbNewLine & _
                            "Count of Column is not same with the correct format. " & vbNewLine & _
                            "Please Check again.")

            Return False
        End If

        For i = 0 To dt.Columns.Count - 1
            Select Case i
                Case 0
                    ColName = dt.Columns(i).ColumnName.Trim.ToLower
                    If ColName <> "nik" Then
                        MessageBox.Show("Data Excel has incorrect format. " & vbNewLine & _
                                        "Column " & CStr(i + 1) & " has not same name with the correct format. " & vbNewLine & _
                                        "Please check Again.")
                        Return False
                    End If
                Case 1
                    ColName1 = dt.Columns(i).ColumnName.Trim.ToLower
                    If ColName1 <> "value" Then
                        MessageBox.Show("Data Excel has incorrect format. " & vbNewLine & _
                                        "Column " & CStr(i + 1) & " has not same name with the correct format. " & vbNewLine & _
                                        "Please check Again.")
                        Return False
                    End If

            End Select
        Next

        If dt.Rows.Count <= 0 Then
            MessageBox.Show("No Data that will be uploaded. " & vbNewLine & _
                            "Please check Again.")

            Return False
        End If

        Return True

    End Function

    Dim mdataset As DataSet
    Dim worker As Boolean = True
    Dim finish As Boolean = False

    Public WithEvents fLoadingIndicator As New frmLoading
    Friend Page As Integer

    Dim objNewThread As System.Threading.Thread
    ''' <summary>
    ''' Called by the upload thread to report its result; it stores the DataSet and message and sets
    ''' the two flags that the waiting loop in Upload_salary polls.
    ''' </summary>
    Public Sub receiveThread(ByVal mds As DataSet, ByVal Msg As String, ByVal mfinish As Boolean, ByVal mworker As Boolean)
        mdataset = mds
        finish = mfinish
        worker = mworker
        message = Msg
    End Sub


    Dim tbl_Salary As Excel.DataTable
    Dim SheetName As String
End Class
