' A stand-in for Excel's COM automation (Excel itself cannot be had here). It hands on to NPOI,
' which reads and writes real .xls (HSSF) and .xlsx (XSSF) files, and has only the members the
' program calls. Having no window, a workbook that has been saved under a name with SaveAs is
' written to that file again each time a cell value is set; one never SaveAs'ed is not written.

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlCellType
        xlCellTypeLastCell = 11
    End Enum

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As Workbooks
        Friend Selected As Range

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        ' The cell last chosen with Select.
        Public ReadOnly Property ActiveCell As Range
            Get
                Return Selected
            End Get
        End Property

        Public Sub Quit()
            Selected = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly app As Application

        Friend Sub New(app As Application)
            Me.app = app
        End Sub

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            ' The file is read into memory and let go, so that SaveAs may write over it.
            Using fs As New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)
                Return New Workbook(app, NPOI.SS.UserModel.WorkbookFactory.Create(fs))
            End Using
        End Function

        ' A new workbook of one empty sheet, in Excel's default (.xlsx) form.
        Public Function Add() As Workbook
            Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
            book.CreateSheet("Sheet1")
            Return New Workbook(app, book)
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Application As Application
        Private book As NPOI.SS.UserModel.IWorkbook
        Friend SavedName As String

        Friend Sub New(app As Application, book As NPOI.SS.UserModel.IWorkbook)
            Application = app
            Me.book = book
        End Sub

        ' A number picks the sheet by its place (from 1), a string by its name.
        Public ReadOnly Property Worksheets(Index As Object) As Worksheet
            Get
                Dim sheet As NPOI.SS.UserModel.ISheet
                If TypeOf Index Is String Then
                    sheet = book.GetSheet(Index)
                    If sheet Is Nothing Then Throw New ArgumentException("No worksheet named " & Index)
                Else
                    sheet = book.GetSheetAt(CInt(Index) - 1)
                End If
                Return New Worksheet(Me, sheet)
            End Get
        End Property

        ' Called after each cell change: writes the workbook to the name it was saved under, if any.
        Friend Sub Save()
            If SavedName Is Nothing Then Return
            Using fs As New System.IO.FileStream(SavedName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                book.Write(fs)
            End Using
        End Sub

        ' Whatever is to be kept has already been written by Save.
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            book = Nothing
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Workbook As Workbook
        Friend ReadOnly Sheet As NPOI.SS.UserModel.ISheet

        Friend Sub New(wb As Workbook, sheet As NPOI.SS.UserModel.ISheet)
            Workbook = wb
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        ' Makes the sheet the workbook's active one, which a cell must be on to be selected.
        Public Sub Activate()
            Sheet.Workbook.SetActiveSheet(Sheet.Workbook.GetSheetIndex(Sheet))
        End Sub

        ' Saves the whole workbook under the name, as Excel does.
        Public Sub SaveAs(Filename As String)
            Workbook.SavedName = Filename
            Workbook.Save()
        End Sub
    End Class

    ' One cell (row and column from 1), or all the cells of a sheet (row and column 0).
    Public Class Range
        Private ReadOnly ws As Worksheet
        Public ReadOnly Property Row As Integer
        Private ReadOnly col As Integer

        Friend Sub New(ws As Worksheet, row As Integer, col As Integer)
            Me.ws = ws
            Me.Row = row
            Me.col = col
        End Sub

        Default Public ReadOnly Property Item(RowIndex As Object, ColumnIndex As Object) As Range
            Get
                Return New Range(ws, CInt(RowIndex), CInt(ColumnIndex))
            End Get
        End Property

        ' The last cell of the used range: its last row and last column (1, 1 for an empty sheet).
        Public Function SpecialCells(Type As XlCellType) As Range
            Dim lastCol As Integer = 1
            For Each sheetRow As NPOI.SS.UserModel.IRow In ws.Sheet
                If sheetRow.LastCellNum > lastCol Then lastCol = sheetRow.LastCellNum
            Next
            Return New Range(ws, ws.Sheet.LastRowNum + 1, lastCol)
        End Function

        ' As in Excel, a cell of a sheet other than the active one cannot be selected.
        Public Sub [Select]()
            If ws.Sheet.Workbook.ActiveSheetIndex <> ws.Sheet.Workbook.GetSheetIndex(ws.Sheet) Then
                Throw New System.Runtime.InteropServices.COMException("Range クラスの Select メソッドが失敗しました。")
            End If
            ws.Workbook.Application.Selected = Me
        End Sub

        Public Property Value As Object
            Get
                Dim sheetRow As NPOI.SS.UserModel.IRow = ws.Sheet.GetRow(Row - 1)
                Dim cell As NPOI.SS.UserModel.ICell = If(sheetRow Is Nothing, Nothing, sheetRow.GetCell(col - 1))
                If cell Is Nothing Then Return Nothing
                Dim kind As NPOI.SS.UserModel.CellType = cell.CellType
                If kind = NPOI.SS.UserModel.CellType.Formula Then kind = cell.CachedFormulaResultType
                Select Case kind
                    Case NPOI.SS.UserModel.CellType.Numeric : Return cell.NumericCellValue
                    Case NPOI.SS.UserModel.CellType.String : Return cell.StringCellValue
                    Case NPOI.SS.UserModel.CellType.Boolean : Return cell.BooleanCellValue
                    Case Else : Return Nothing
                End Select
            End Get
            Set(value As Object)
                Dim sheetRow As NPOI.SS.UserModel.IRow = ws.Sheet.GetRow(Row - 1)
                ' As in Excel, "" leaves the cell empty.
                If "".Equals(value) Then value = Nothing
                If sheetRow Is Nothing Then
                    If value Is Nothing Then Return
                    sheetRow = ws.Sheet.CreateRow(Row - 1)
                End If
                Dim cell As NPOI.SS.UserModel.ICell = sheetRow.GetCell(col - 1)
                If cell Is Nothing Then
                    If value Is Nothing Then Return
                    cell = sheetRow.CreateCell(col - 1)
                End If
                ' A value put in replaces a formula; Nothing clears the cell but keeps its format.
                cell.SetCellType(NPOI.SS.UserModel.CellType.Blank)
                If TypeOf value Is String Then
                    cell.SetCellValue(CStr(value))
                ElseIf TypeOf value Is Boolean Then
                    cell.SetCellValue(CBool(value))
                ElseIf value IsNot Nothing Then
                    cell.SetCellValue(CDbl(value))
                End If
                ws.Workbook.Save()
            End Set
        End Property
    End Class

End Namespace
