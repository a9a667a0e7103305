' Stand-in for Microsoft Excel's COM interop (Microsoft.Office.Interop.Excel), which this machine
' can't have: only the members the upload screens use. It reads the chosen file for real through
' ExcelDataReader (.xls and .xlsx, and .csv through its CSV reader) and has no window.
Imports System.Globalization
Imports System.IO
Imports ExcelDataReader

Public Enum XlSaveAsAccessMode
    xlNoChange = 1
    xlShared = 2
    xlExclusive = 3
End Enum

Public Interface DataTable
End Interface

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks

    Public ReadOnly Property Application As Application
        Get
            Return Me
        End Get
    End Property

    ' No window, so no handle.
    Public ReadOnly Property Hwnd As Integer
        Get
            Return 0
        End Get
    End Property
End Class

Public Class Workbooks
    ''' <summary>
    ''' UpdateLinks and ReadOnly are ignored here, unlike Excel, which acts on both.
    ''' </summary>
    Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
        Return New Workbook(Filename)
    End Function
End Class

Public Class Workbook
    Private mFileName As String
    Public Property ReadOnlyRecommended As Boolean
    Public ReadOnly Property Worksheets As New Sheets

    Friend Sub New(ByVal Filename As String)
        mFileName = Path.GetFullPath(Filename)
        Using stream As FileStream = File.Open(mFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using reader As IExcelDataReader = If(Path.GetExtension(mFileName).ToLower = ".csv", _
                    ExcelReaderFactory.CreateCsvReader(stream), ExcelReaderFactory.CreateReader(stream))
                Do
                    Dim sheet As New Worksheet
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As String
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = Shown(reader.GetValue(i), reader.GetNumberFormatString(i))
                        Next
                        sheet.Rows.Add(row)
                    End While
                    Worksheets.Items.Add(sheet)
                Loop While reader.NextResult()
            End Using
        End Using
    End Sub

    ' The value as Excel shows it, its number format applied.
    Private Shared Function Shown(ByVal value As Object, ByVal format As String) As String
        If value Is Nothing Then Return ""
        If format IsNot Nothing Then
            Dim numberFormat As New ExcelNumberFormat.NumberFormat(format)
            If numberFormat.IsValid Then Return numberFormat.Format(value, CultureInfo.CurrentCulture)
        End If
        Return Convert.ToString(value, CultureInfo.CurrentCulture)
    End Function

    ' Nothing in the workbook is changed here, so its file is written again under the new name.
    ' There is no converter, so another file format is refused, and no sharing to set up.
    Public Sub SaveAs(ByVal Filename As Object, Optional ByVal FileFormat As Object = Nothing, Optional ByVal AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange)
        If FileFormat IsNot Nothing Then Throw New NotSupportedException("The stand-in writes a workbook only in its own format.")
        Dim target As String = Path.GetFullPath(Filename)
        If target <> mFileName Then File.Copy(mFileName, target, True)
        mFileName = target
    End Sub
End Class

Public Class Sheets
    Friend ReadOnly Items As New List(Of Worksheet)

    Default Public ReadOnly Property Item(ByVal Index As Object) As Object
        Get
            ' Only a 1-based number works here. Excel also takes a sheet's name, which CInt cannot
            ' turn into an index.
            Return Items(CInt(Index) - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    Friend ReadOnly Rows As New List(Of String())

    ' A1 to the last row and column that hold a value.
    Public ReadOnly Property UsedRange As Range
        Get
            Dim lastRow, lastColumn As Integer
            For r As Integer = 0 To Rows.Count - 1
                For c As Integer = 0 To Rows(r).Length - 1
                    If Rows(r)(c) <> "" Then
                        lastRow = r + 1
                        lastColumn = Math.Max(lastColumn, c + 1)
                    End If
                Next
            Next
            ' This range always starts at A1 and counts only cells with text, unlike Excel, whose
            ' used range starts at the first used cell and also takes in cells that hold only
            ' formatting.
            Return New Range(Me, 1, 1, lastRow, lastColumn)
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, 1048576, 16384)
        End Get
    End Property

    ' The stand-in keeps no protection, so there is nothing to lift.
    Public Sub Unprotect(Optional ByVal Password As Object = Nothing)
    End Sub

    Friend Function Text(ByVal row As Integer, ByVal column As Integer) As String
        If row > Rows.Count OrElse column > Rows(row - 1).Length Then Return ""
        Return Rows(row - 1)(column - 1)
    End Function
End Class

Public Class Range
    Private ReadOnly mSheet As Worksheet
    Private ReadOnly mRow, mColumn, mRowCount, mColumnCount As Integer
    Private mCounted As String = "Cells"

    Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
        mSheet = sheet
        mRow = row
        mColumn = column
        mRowCount = rowCount
        mColumnCount = columnCount
    End Sub

    Private Function Counting(ByVal what As String) As Range
        Dim view As New Range(mSheet, mRow, mColumn, mRowCount, mColumnCount)
        view.mCounted = what
        Return view
    End Function

    Public ReadOnly Property Rows As Range
        Get
            Return Counting("Rows")
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return Counting("Columns")
        End Get
    End Property

    Public ReadOnly Property Cells As Range
        Get
            Return Counting("Cells")
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Select Case mCounted
                Case "Rows" : Return mRowCount
                Case "Columns" : Return mColumnCount
                Case Else : Return mRowCount * mColumnCount
            End Select
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
        Get
            Return New Range(mSheet, mRow + CInt(RowIndex) - 1, mColumn + CInt(ColumnIndex) - 1, 1, 1)
        End Get
    End Property

    Public ReadOnly Property Text As Object
        Get
            ' For a range of more than one cell this gives the top-left cell's text, unlike Excel,
            ' which gives Null when the cells show different text.
            Return mSheet.Text(mRow, mColumn)
        End Get
    End Property
End Class
