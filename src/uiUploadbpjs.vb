' Reads the first worksheet of a chosen Excel workbook through Excel automation into a DataTable,
' using row 1 as column names and the displayed text of every later row as data. Once the layout
' passes ValidateDatatable, each NIK is looked up and the row goes to DgvSalary if the employee
' exists or to Dgvupload if not, and the user may cancel when some are missing. The DataSet is
' then handed to clsThread_UploadDatabpjs on a background thread. The UI thread pumps messages
' until receiveThread sets the shared worker and finish flags, then shows either the worker's
' message or a finish notice.
Imports System.IO
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Threading


''' <summary>
''' This screen reads the first sheet of an Excel file, checks the layout, splits the NIKs into
''' found and missing grids, then uploads on a background thread.
''' </summary>
Public Class uiUploadbpjs
    Inherits uiBase

    Private Const mUiName As String = "BPJS Upload"

    Private Const SHOW_SAVE_CONFIRMATION As Boolean = True

    Private FILTER_QUERY_MODE As Boolean
    Private DATA_ISLOCKED As Boolean

    Private filesDirectory As String = ""

    Friend List_Criteria As String

    Private message As String = ""

    Private day_start As String
    Private month_start As String
    Private year_start As String

    Private day_end As String
    Private month_end As String
    Private year_end As String

    Private result_Start_date As String
    Private result_End_date As String
    Private DateStart As Date
    Private DateEnd As Date
    ''' <summary>
    ''' Its Url is set from ServiceUrl in Load and passed to the upload thread, so Load must run
    ''' before an upload.
    ''' </summary>
    Friend wsDataset As New VALLETIX.wsSalary.wsSalary
    Public WithEvents fLoadingIndicator As New frmLoading
    Friend Page As Int32

    ''' <summary>
    ''' Used by KillProcessByMainWindowHwnd to turn Excel's window handle into the id of the process
    ''' that owns it.
    ''' </summary>
    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As UInteger) As UInteger

    Private objNewThread As Thread

    ''' <summary>
    ''' The worker reports back through receiveThread, which writes mdataset, message, finish and
    ''' worker; the wait loop in Upload_salary reads the last two.
    ''' </summary>
    Private mdataset As DataSet
    '--- Infomasi yang diberikan ke worker ----------------------------------
    Private worker As Boolean = True
    Private finish As Boolean = False

    Private tbl_Salary As excel.DataTable

    Private SheetName As String

    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Upload.Click
        Upload_salary()

    End Sub

    Private Function Upload_salary() As Boolean
        Dim i As Integer
        Dim totalrecord As Integer = 0
        Dim lastCol As Integer
        Dim lastRow As Integer
        Dim dtEmployee As New DataTable
        Dim nilai As String


        Me.Cursor = Cursors.WaitCursor


        ' filesDirectory stays empty until GetFile gets an OK from the dialog, so browsing and
        ' cancelling still ends here.
        If filesDirectory.Trim = "" Then
            MessageBox.Show("Please Choose the excel files to be uploaded", "Confirmation")
            Me.Cursor = Cursors.Arrow
            Exit Function

        End If

        Dim xlApp As excel.Application
        Dim Wbk As excel.Workbook
        Dim Sheet As excel.Worksheet

        Dim dt_NIK, dt_desc As String
        Dim myDataSet As New DataSet
        Dim myDataTable As New DataTable
        Dim myRange As excel.Range
        Dim m_row As Integer
        Try
            xlApp = New excel.Application
            Wbk = xlApp.Workbooks.Open(filesDirectory)
            Wbk.ReadOnlyRecommended = False
            Sheet = DirectCast(Wbk.Worksheets(1), excel.Worksheet)

            lastCol = Sheet.UsedRange.Columns.Count
            lastRow = Sheet.UsedRange.Rows.Count

            ' Unprotect runs with no password, and SaveAs writes the workbook under the "_bak"
            ' name from getfiles; the reads below come from the same open workbook.
            Sheet.Unprotect()
            Wbk.SaveAs(getfiles(filesDirectory))

        Catch ex As Exception
            ' Without the sheet there is nothing to read, so the error is shown and the upload stops.
            If Sheet Is Nothing Then
                MessageBox.Show(ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Cursor = Cursors.Arrow
                Exit Function
            End If
        Finally

        End Try

        ' Reaching this point with Sheet set means that any error raised by Unprotect or SaveAs
        ' was dropped and reading goes on.
        Dim col As Integer
        ' Cells are addressed from A1 while the counts come from UsedRange, so the table must
        ' start at A1; data placed in B1:D5 gives three columns, but columns A to C are read.
        Dim col_count As Integer = Sheet.UsedRange.Cells.Columns.Count
        Dim row_count As Integer = Sheet.UsedRange.Cells.Rows.Count

        For col = 1 To col_count
            myRange = Sheet.Cells(1, col)
            ' Each header's text becomes a column name, so the header names must differ, because a
            ' DataTable rejects a duplicate column name.
            myDataTable.Columns.Add(CStr(myRange.Text), Type.GetType("System.String"))
        Next

        ' Range.Text gives the text as the cell displays it, so a number keeps its formatting; a
        ' sheet with only a header row yields no rows, which ValidateDatatable then rejects.
        For m_row = 2 To row_count
            Dim m_col As Int32
            Dim col_row As DataRow = myDataTable.NewRow()

            For m_col = 1 To col_count
                myRange = Sheet.Cells(m_row, m_col)
                col_row(m_col - 1) = myRange.Text
            Next
            myDataTable.Rows.Add(col_row)
        Next


        Try


            ' Excel is ended by killing its process, which is why every cell is read first; a
            ' failure here only shows a message, and the upload goes on.
            KillProcessByMainWindowHwnd(xlApp.Application.Hwnd)
        Catch
            MessageBox.Show("Error in close Excell")
        End Try


        myDataSet.Tables.Add(myDataTable)

        Dim count As Integer
        count = 0

        ' The layout must be exactly three columns, the first two named nik and value in any case
        ' and with any surrounding spaces, with at least one data row.
        If ValidateDatatable(myDataTable) = False Then
            Me.Cursor = Cursors.Arrow
            Exit Function
        End If

        ' Only this file's rows are listed.
        DgvSalary.Rows.Clear()
        Dgvupload.Rows.Clear()

        For i = 0 To myDataTable.Rows.Count - 1
            totalrecord = totalrecord + 1
            ' The layout has been checked, so nik, value and description are read by position.
            dt_NIK = myDataTable.Rows(i).Item(0).ToString
            nilai = myDataTable.Rows(i).Item(1).ToString
            dt_desc = myDataTable.Rows(i).Item(2).ToString

            ' The lookup result is read from its first row only: a "jumlah" of 0 marks the NIK as
            ' missing, and anything else counts as found.
            DataFillFromCache(dtEmployee, "empEmployeeSalary_SelectEmployee", dt_NIK, "")


            If dtEmployee.Rows(0).Item("jumlah") = 0 Then
                ' One message box appears for each missing NIK before the summary prompt below.
                MsgBox("Data karyawan dengan NIK No : " & dt_NIK & " tidak ada")
                count = count + 1

                ' The columns are set again for every row; once the count is already 2 this
                ' changes only the names.
                Dgvupload.ColumnCount = 2
                Dgvupload.Columns(0).Name = "NIK"
                Dgvupload.Columns(1).Name = "Value"

                Dim row As String()
                row = New String() {dt_NIK, nilai}
                Dgvupload.Rows.Add(row)

            Else
                count = count + 1
                DgvSalary.ColumnCount = 3
                DgvSalary.Columns(0).Name = "NIK"
                DgvSalary.Columns(1).Name = "Value"
                DgvSalary.Columns(2).Name = "description"

                Dim row As String()
                row = New String() {dt_NIK, nilai, dt_desc}
                DgvSalary.Rows.Add(row)

            End If


        Next
        DgvSalary.Visible = True
        Label3.Visible = False

        Me.Cursor = Cursors.Arrow


        Label3.Enabled = True



        Dim Count_upload As Integer
        Count_upload = Dgvupload.Rows.Count

        ' Dgvupload lists only the NIKs not found and keeps no blank new row (see Load), so this is
        ' their number.
        If Count_upload <> 0 Then
            Dim result_quest As DialogResult

            result_quest = MessageBox.Show("Terdapat data yang beda" & Count_upload & "", "Information", MessageBoxButtons.OKCancel)
            ' Cancel stops before any upload, and the two grids keep showing the split.
            If result_quest = DialogResult.Cancel Then Exit Function


        End If


        myDataSet.Tables(0).TableName = "DataSalary"

        Dim Text_Progress As String = ""
        Try
            Me.fLoadingIndicator.Show()
            Me.fLoadingIndicator.SetMessage("Loading Upload Data BPJS")
            Me.fLoadingIndicator.Refresh()
            '===== Begin Keterangan =============================================


            Dim clsThreadUploadData As New clsThread_UploadDatabpjs(myDataSet, wsDataset.Url, Me, Me.txt_component_id.Text, Text_Progress, proxy, proxyip, proxyport, UserNameweb, UserName, UserPassword)
            Dim m_thread As New Thread(AddressOf clsThreadUploadData.StartThreadUploadData)
            m_thread.IsBackground = True
            m_thread.Start()
            '===== End Keterangan   =============================================


            While worker = True
                Application.DoEvents()
                If finish = True Then
                    worker = False
                End If
            End While

            ' The flags go back to their starting values so that the next upload waits again.
            worker = True
            finish = False

            If message <> "" Then
                ' The worker separates its lines with "# "; for example "row 1 failed# row 2
                ' failed" is shown on two lines.
                message = message.Replace("# ", vbCrLf)
                ' The message tells what failed, so it is shown in place of the finish notice.
                MessageBox.Show(message, "Error Upload")
            Else
                MessageBox.Show("Upload Data BPJS is Finished", "Confirmation")
            End If
        Catch

            ' This covers failures in showing the indicator or in creating and starting the
            ' thread; Finally hides the indicator in every case.
            MessageBox.Show("Error when upload data BPJS", "Error Upload")
        Finally

            Me.fLoadingIndicator.Hide()

        End Try


    End Function


    ''' <summary>
    ''' By its constants it returns True for a failure and False for a pass. The body only reads the
    ''' current month and year into locals, so the failure return is reached only if that throws.
    ''' </summary>
    Private Function uiposting_FormError() As Boolean
        Dim tempMsg As String
        Dim temp As Boolean

        Const VALIDATION_NOT_PASSED As Boolean = True
        Const VALIDATION_PASSED As Boolean = False

        Try
            tempMsg = ""
            temp = False
            Dim tMonth As String
            Dim tYear As String
            tMonth = System.DateTime.Now.Month
            tYear = Year(Now)


        Catch ex As Exception
            MessageBox.Show(ex.Message, mUiName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return VALIDATION_NOT_PASSED
        End Try

        Return VALIDATION_PASSED
    End Function

    Private Sub btn_Select_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Select.Click

        ' The upload button is enabled here only when a file path is already shown.
        Load_Component()
        If txt_file.Text <> "" Then
            btn_Upload.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' The current text of txt_Component is the key for the dialog. On a selection, both text boxes
    ''' are overwritten with the chosen id and name; when the dialog returns Nothing, they stay as
    ''' they were. The result is always True.
    ''' </summary>
    Public Overridable Function Load_Component() As Boolean
        Dim myCollection As Collection
        Dim obj As Object


        obj = Open_Component(txt_Component.Text)

        If Not obj Is Nothing Then

            myCollection = CType(obj, Collection)
            Dim A As String = CStr(myCollection.Item("component_id"))
            Dim B As String = CStr(myCollection.Item("component_name"))

            txt_component_id.Text = A
            txt_Component.Text = B

        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns whatever the dialog's OpenDialog returns; Load_Component expects Nothing or a
    ''' Collection with the keys component_id and component_name.
    ''' </summary>
    Friend Function Open_Component(ByRef component_id As String) As Object
        Dim dlgComponent As New dlgSelect_Component
        Dim myKeyCode As String
        Dim retCollection As Object

        myKeyCode = component_id
        With dlgComponent
            .ShowInTaskbar = False
            .StartPosition = FormStartPosition.CenterParent
            .MinimizeBox = False
            .MaximizeBox = False
            Call .dlgSetDataRequirement(component_id)
            retCollection = .OpenDialog(Me, Me, "")
        End With
        Open_Component = retCollection
    End Function

    Private Sub GetFile()
        Dim BukaFileDialog As New OpenFileDialog()
        With BukaFileDialog
            .Filter = "Excel files(*.xls)|*.xls|All files (*.*)|*.*"
            .FilterIndex = 1
            .Title = "Import Shift data from Excel file"
        End With
        ' Any result other than OK keeps the previous path and text.
        If BukaFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.filesDirectory = BukaFileDialog.FileName
            Me.txt_file.Text = Me.filesDirectory
        End If
    End Sub

    Private Sub uiUploadSalary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The upload button starts disabled until a file is browsed for or a component is chosen
        ' with a file path present.
        Me.wsDataset.Url = ServiceUrl
        btn_Upload.Enabled = False
        Dgvupload.AllowUserToAddRows = False

    End Sub

    Private Sub btn_browse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_browse.Click
        GetFile()
        ' The button is enabled even when the dialog was cancelled; Upload_salary's empty-path
        ' check handles that case.
        btn_Upload.Enabled = True

    End Sub

    Private Sub ftab_Upload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftab_Upload.Click

    End Sub

    ''' <summary>
    ''' "_bak" goes before the file's extension, whatever it is; folder names are kept. For
    ''' example, "D:\bpjs\jan.xls" becomes "D:\bpjs\jan_bak.xls", and "jan.CSV" becomes "jan_bak.CSV".
    ''' </summary>
    Private Function getfiles(ByVal filename As String) As String
        Return Path.Combine(Path.GetDirectoryName(filename), Path.GetFileNameWithoutExtension(filename) & "_bak" & Path.GetExtension(filename))

    End Function

    ''' <summary>
    ''' Checks run in this order: column count, the names of the first two columns, then the row
    ''' count. The third column's name is not checked, so any header is accepted there.
    ''' </summary>
    Private Function ValidateDatatable(ByVal dt As DataTable) As Boolean
        Dim CountColumn As Integer = 3
        If dt.Columns.Count <> CountColumn Then
            MessageBox.Show("Data Excel has incorrect format. " + vbCrLf + _
            "Count of Column is not same with the correct format. " + vbCrLf + _
            "Please Check again.")

            Return False
        Else
            For i As Integer = 0 To dt.Columns.Count - 1
                Dim name1, name2 As String
                Select Case i
                    Case 0
                        name1 = dt.Columns(i).ColumnName.Trim.ToLower
                        If name1 <> "nik" Then
                            MessageBox.Show("Data Excel has incorrect format. " + vbCrLf + _
                                      "Column " + CStr(i + 1) + " has not same name with the correct format. " + vbCrLf + _
                                      "Please check Again.")

                            Return False
                        End If


                    Case 1
                        name2 = dt.Columns(i).ColumnName.Trim.ToLower
                        If name2 <> "value" Then
                            MessageBox.Show("Data Excel has incorrect format. " + vbCrLf + _
                                      "Column " + CStr(i + 1) + " has not same name with the correct format. " + vbCrLf + _
                                      "Please check Again.")

                            Return False
                        End If

                    Case Else

                End Select
            Next
            If dt.Rows.Count <= 0 Then
                MessageBox.Show("No Data that will be uploaded. " + vbCrLf + _
                      "Please check Again.")

                Return False
            End If

            Return True
        End If

    End Function

    ''' <summary>
    ''' Excel reports Hwnd as an Integer, which is widened to IntPtr here. A handle that resolves to
    ''' no process gives id 0 and an ArgumentException, which Upload_salary catches and reports.
    ''' </summary>
    Public Shared Sub KillProcessByMainWindowHwnd(ByVal hWnd As Integer)

        Dim processId As UInteger

        GetWindowThreadProcessId(CType(hWnd, IntPtr), processId)

        If processId = 0 Then
            Throw New ArgumentException("Process has not been found by the given main window handle.", "hWnd")
        End If

        Process.GetProcessById(processId).Kill()
    End Sub
    '--- prosedur ini dipanggil dari obyek thread setelah proses selesai ------------------------------------------------
    Public Sub receiveThread(ByVal mds As System.Data.DataSet, ByVal Msg As String, ByVal mfinish As Boolean, ByVal mworker As Boolean)

        ' The wait loop and the result message in Upload_salary read these four values set by the
        ' worker.
        mdataset = mds
        finish = mfinish
        worker = mworker
        message = Msg

    End Sub

    Private Function Getpayroll(ByVal tahun As String, ByVal bulan As String) As Boolean
        ' Passes the year first and then the month to the web service method.
        Return wsDataset.Getpayroll(tahun, bulan)
    End Function

End Class
