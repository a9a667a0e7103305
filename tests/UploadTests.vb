Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>
''' The jobs of both screens, opened as the start opens them, against the payroll service
''' stand-in that the test run starts.
''' </summary>
<TestFixture, Apartment(ApartmentState.STA)>
Public Class UploadTests
    ''' <summary>
    ''' Each test gets its own Modals and a fresh temporary Folder. Screen is the one screen Open
    ''' showed, and teardown closes it.
    ''' </summary>
    Private Modals As Modals
    Private Screen As Form
    Private Folder As String

    <SetUp>
    Public Sub OpenModals()
        Modals = New Modals
        ' A random folder name keeps the tests' sheets and the _bak copies the screens make next
        ' to them apart from every other run.
        Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
    End Sub

    <TearDown>
    Public Sub CloseAll()
        Modals.Dispose()
        If Screen IsNot Nothing Then Screen.Close()
        ' Deleting recursively also removes the backup copies the uploads leave beside the sheet.
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' This goes through Start.CreateScreen, the same choice Main makes: no argument or any first
    ''' argument other than bpjs gives the salary screen. The result is returned as Object so a test
    ''' can assign it straight to the typed screen it expects.
    ''' </summary>
    Private Function Open(ByVal ParamArray args() As String) As Object
        Screen = Start.CreateScreen(args)
        Screen.Show()
        Return Screen
    End Function

    ' A control of the open screen, by name.
    Private Function Control(ByVal name As String) As Object
        ' The search goes into nested controls. A name that matches nothing throws, which fails
        ' the test.
        Return Screen.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Every call writes the same sheet.csv, so a later call replaces the earlier sheet. The .csv
    ''' extension makes the workbook reader parse it as CSV.
    ''' </summary>
    Private Function Sheet(ByVal ParamArray lines() As String) As String
        Dim file As String = Path.Combine(Folder, "sheet.csv")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ' Clicks Browse, answering the file dialog with file (Nothing cancels it).
    Private Sub Browse(ByVal file As String)
        ' The handler has to be in place before the click, because the click does not return until
        ' the modal file dialog closes, and Modals answers it from its timer inside that modal
        ' loop.
        Modals.Dialog = Sub(box) Modals.ChooseFile(box, file)
        Control("btn_browse").PerformClick()
    End Sub

    ' Clicks Select and picks component (by name) with button; returns the names listed.
    Private Function SelectComponent(ByVal component As String, ByVal button As String) As List(Of String)
        Dim listed As New List(Of String)
        ' Each listed name is recorded, plus a "selected: " entry for a row that is already
        ' selected when reached. Setting CurrentCell moves the selection, so this record is only
        ' faithful for rows before the one picked, as in the tests here, where the preselected row
        ' always comes first.
        Modals.Dialog = Sub(box)
                            Dim grid As DataGridView = CType(box, dlgSelect_Component).dgvComponent
                            For Each row As DataGridViewRow In grid.Rows
                                listed.Add(row.Cells("component_name").Value)
                                If row.Selected Then listed.Add("selected: " & row.Cells("component_name").Value)
                                If row.Cells("component_name").Value = component Then grid.CurrentCell = row.Cells(0)
                            Next
                            Modals.Click(box, button)
                        End Sub
        Control("btn_Select").PerformClick()
        Return listed
    End Function

    Private Function ServiceMessage() As String
        ' This reads the screen's private field named message by reflection. A screen without that
        ' field makes GetField return Nothing and this call fail.
        Return Screen.GetType().GetField("message", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Screen)
    End Function

    ''' <summary>
    ''' This reads the service's stored.xml straight from disk, four folders above the test
    ''' directory. It gives Nothing when the file is missing or no row matches, and the amount
    ''' otherwise as stored, for example 5000000 without separators.
    ''' </summary>
    Private Shared Function Stored(ByVal table As String, ByVal nik As String, Optional ByVal component As String = Nothing) As String
        Dim data As New DataSet
        Dim file As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "stubs", "PayrollService", "site", "App_Data", "stored.xml")
        If Not IO.File.Exists(file) Then Return Nothing
        data.ReadXml(file)
        For Each row As DataRow In data.Tables(table).Rows
            If row("nik") = nik AndAlso (component Is Nothing OrElse row("component_id") = component) Then Return row("amount").ToString()
        Next
        Return Nothing
    End Function

    Private Function Rows(ByVal grid As DataGridView) As List(Of String)
        ' The grid's blank new-row line is skipped. Each row becomes its first two cells joined by
        ' "=", for example 1001=5,000,000.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value & "=" & r.Cells(1).Value)).ToList()
    End Function

    <Test>
    Public Sub Start_OpensSalaryUploadWithUploadDisabled()
        Dim salary As uiUploadSalary = Open()
        ' A fresh salary screen has no component and no file, so Upload starts disabled.
        Assert.That(salary.btn_Upload.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub Select_ListsTheComponents_OkFillsThem_CancelKeepsThem()
        Dim salary As uiUploadSalary = Open()
        Browse(Sheet("nik,value,description"))

        ' Before any choice the first row, Gaji Pokok, is the selected one. Picking Tunjangan
        ' Jabatan with OK fills the name and its id TJ, and with a file already chosen Upload
        ' becomes enabled.
        Assert.That(SelectComponent("Tunjangan Jabatan", "OK"), [Is].EqualTo({"Gaji Pokok", "selected: Gaji Pokok", "Tunjangan Jabatan", "Lembur"}))
        Assert.That({salary.txt_Component.Text, salary.txt_component_id.Text}, [Is].EqualTo({"Tunjangan Jabatan", "TJ"}))
        Assert.That(salary.btn_Upload.Enabled, [Is].True)

        ' Reopening the list preselects the earlier choice, and Cancel leaves both fields as they
        ' were.
        Assert.That(SelectComponent("Lembur", "Cancel"), Has.Member("selected: Tunjangan Jabatan"))
        Assert.That({salary.txt_Component.Text, salary.txt_component_id.Text}, [Is].EqualTo({"Tunjangan Jabatan", "TJ"}))
    End Sub

    <Test>
    Public Sub Browse_NeedsAComponent_ThenShowsTheFileAndEnablesUpload()
        Dim salary As uiUploadSalary = Open()
        Dim file As String = Sheet("nik,value,description")
        Browse(file)
        ' Browsing before a component is chosen is refused with this one message box, and Upload
        ' stays disabled.
        Assert.That(Modals.Seen, [Is].EqualTo({"Data komponen harus diisi!"}))
        Assert.That(salary.btn_Upload.Enabled, [Is].False)

        SelectComponent("Gaji Pokok", "OK")
        Browse(file)
        Assert.That(salary.txt_file.Text, [Is].EqualTo(file))
        Assert.That(salary.btn_Upload.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub SalaryUpload_SplitsFoundAndMissing_AndStoresTheKnownRows()
        Dim salary As uiUploadSalary = Open()
        ' The upper-case extension checks that the file is still read as a workbook and that its
        ' backup keeps the same extension, salary_bak.XLSX.
        Dim file As String = Path.Combine(Folder, "salary.XLSX")
        IO.File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "data", "salary.xlsx"), file)
        SelectComponent("Tunjangan Jabatan", "OK")
        Browse(file)
        salary.btn_Upload.PerformClick()

        ' These are the boxes in the order they appear: the last one is the service's refusal of
        ' NIK 9999, which comes back through the upload thread's message.
        Assert.That(Modals.Seen, [Is].EqualTo({"Error in close Excell", "Data karyawan dengan NIK No : 9999 tidak ada", "Terdapat data yang beda1", "NIK 9999 refused: unknown NIK"}))
        Assert.That(Rows(salary.DgvSalary), [Is].EqualTo({"1001=5,000,000", "1002=750,000"}))
        Assert.That(Rows(salary.Dgvupload), [Is].EqualTo({"9999=1,000,000"}))
        Assert.That(IO.File.Exists(Path.Combine(Folder, "salary_bak.XLSX")), [Is].True)
        ' The known NIKs are stored under TJ as plain decimals, while the grid shows them grouped.
        ' The unknown 9999 is never stored.
        Assert.That({Stored("Salary", "1001", "TJ"), Stored("Salary", "1002", "TJ"), Stored("Salary", "9999", "TJ")}, [Is].EqualTo({"5000000", "750000", Nothing}))
    End Sub

    <Test>
    Public Sub SalaryUpload_WithNoFileChosen_AsksForOne()
        Dim salary As uiUploadSalary = Open()
        SelectComponent("Gaji Pokok", "OK")
        ' Cancelling the file dialog leaves no file chosen, so Upload only asks for one.
        Browse(Nothing)
        salary.btn_Upload.PerformClick()
        Assert.That(Modals.Seen, [Is].EqualTo({"Please Choose the excel files to be uploaded"}))
    End Sub

    <Test>
    Public Sub DifferenceQuestion_Cancel_StopsBeforeTheUpload()
        Dim salary As uiUploadSalary = Open()
        ' stored.xml outlives each run, so the earlier value is read first. The new value is built
        ' from the clock's ticks so it differs from whatever an earlier run stored.
        Dim before As String = Stored("Salary", "1003", "LB")
        ' Only the difference question is answered with Cancel; every other box gets OK.
        Modals.Answer = Function(text) If(text.StartsWith("Terdapat"), "Cancel", "OK")
        SelectComponent("Lembur", "OK")
        Browse(Sheet("nik,value,description", "1003,""" & Date.Now.Ticks & """,x", "8888,1,y"))
        salary.btn_Upload.PerformClick()

        Assert.That(Modals.Seen.Last(), [Is].EqualTo("Terdapat data yang beda1"))
        Assert.That(Stored("Salary", "1003", "LB"), [Is].EqualTo(before))
    End Sub

    ''' <summary>
    ''' Each case gives the screen, a header line and the refusal expected. An empty header stands
    ''' for a sheet with only the right header and no data rows, which is refused as having no data.
    ''' </summary>
    <TestCase("", "nik,value,description,extra", "Count of Column is not same")>
    <TestCase("", "value,nik,description", "Column 1 has not same name")>
    <TestCase("", "nik,description,value", "Column 2 has not same name")>
    <TestCase("", "nomor,value,description", "Column 1 has not same name")>
    <TestCase("", "", "No Data that will be uploaded")>
    <TestCase("bpjs", "nik,value,description,extra", "Count of Column is not same")>
    <TestCase("bpjs", "value,nik,description", "Column 1 has not same name")>
    <TestCase("bpjs", "nik,description,value", "Column 2 has not same name")>
    <TestCase("bpjs", "nik,nilai,description", "Column 2 has not same name")>
    <TestCase("bpjs", "", "No Data that will be uploaded")>
    Public Sub LayoutCheck_RefusesTheSheetBeforeAnyUpload(ByVal screenArgument As String, ByVal header As String, ByVal refusal As String)
        Open(screenArgument)
        ' Only the salary screen needs a component before Browse is allowed.
        If screenArgument = "" Then SelectComponent("Gaji Pokok", "OK")
        Browse(If(header = "", Sheet("nik,value,description"), Sheet(header, "1001,1,x")))
        Control("btn_Upload").PerformClick()

        Assert.That(Modals.Seen.Last(), Does.Contain(refusal))
        ' No Finished box means the upload never reached its end.
        Assert.That(Modals.Seen, Has.None.Contains("Finished"))
    End Sub

    <Test>
    Public Sub StartWithBpjs_OpensBpjsUpload_BrowseEnablesUpload()
        Dim bpjs As uiUploadbpjs = Open("bpjs")
        Assert.That(bpjs.btn_Upload.Enabled, [Is].False)
        Browse(Sheet("nik,value,description"))
        Assert.That(bpjs.btn_Upload.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub BpjsUpload_StoresTheKnownRowsAsBpjsAmounts()
        Dim bpjs As uiUploadbpjs = Open("bpjs")
        ' Taking the ticks modulo 1000000 keeps the amount between 0 and 999999. It is written
        ' grouped and quoted so a grouping comma stays inside the CSV field, for example
        ' "123,456", and is expected back stored as 123456.
        Dim amount As Long = Date.Now.Ticks Mod 1000000
        Browse(Sheet("nik,value,keterangan", "1002,""" & amount.ToString("#,##0") & """,BPJS"))
        bpjs.btn_Upload.PerformClick()

        ' The first box is skipped, whatever it says; only the closing message is checked.
        Assert.That(Modals.Seen.Skip(1), [Is].EqualTo({"Upload Data BPJS is Finished"}))
        Assert.That(Stored("Bpjs", "1002"), [Is].EqualTo(amount.ToString()))
        ' The backup copy is named by putting _bak before the extension, in the sheet's own
        ' folder.
        Assert.That(IO.File.Exists(Path.Combine(Folder, "sheet_bak.csv")), [Is].True)
    End Sub

    <TestCase("")>
    <TestCase("bpjs")>
    Public Sub Upload_OfAFileThatIsNoWorkbook_ShowsTheErrorAndStops(ByVal screenArgument As String)
        Open(screenArgument)
        If screenArgument = "" Then SelectComponent("Gaji Pokok", "OK")
        Dim file As String = Path.Combine(Folder, "notes.xls")
        ' This is an .xls file holding plain text, so reading it as a workbook fails. The one box
        ' expected is that error, and no Finished box follows.
        IO.File.WriteAllText(file, "no workbook")
        Browse(file)
        Control("btn_Upload").PerformClick()

        Assert.That(Modals.Seen.Count, [Is].EqualTo(1))
        Assert.That(Modals.Seen, Has.None.Contains("Finished"))
    End Sub

    <Test>
    Public Sub Upload_WhenTheServiceFails_EndsTheWaitAndShowsTheError()
        Dim bpjs As uiUploadbpjs = Open("bpjs")
        ' The screen's service client is pointed at port 1 on localhost, where the test expects
        ' nothing to answer, so the upload thread ends in its error path.
        bpjs.wsDataset.Url = "http://localhost:1/wsSalary.asmx"
        Browse(Sheet("nik,value,description", "1001,1,x"))
        bpjs.btn_Upload.PerformClick()

        Assert.That(ServiceMessage(), [Is].Not.Empty)
        ' The last box must show exactly the error text that the upload thread handed back to the
        ' screen's message field.
        Assert.That(Modals.Seen.Last(), [Is].EqualTo(ServiceMessage()))
    End Sub
End Class
