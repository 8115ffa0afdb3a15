' Stand-in for the GemBox.Spreadsheet library: the members Fat-T calls, handing the reading and
' writing of .xls (Excel 97-2003, BIFF8) files on to NPOI's HSSF classes.
Imports System.IO
Imports NPOI.HSSF.Model
Imports NPOI.HSSF.UserModel
Imports NPOI.SS
Imports NPOI.SS.Formula
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace GemBox.Spreadsheet

	Public Enum XlsOptions
		' NPOI keeps every record it reads, so this is the only choice.
		PreserveAll
	End Enum

	Public NotInheritable Class SpreadsheetInfo
		' The key is accepted and not used.
		Public Shared Sub SetLicense(ByVal key As String)
		End Sub
	End Class

	Public Class ExcelFile
		Friend Workbook As HSSFWorkbook = New HSSFWorkbook()
		' One derived style per (base style, number format), so formatting many cells does not
		' run into the file format's limit of about 4000 styles.
		Private styles As New Dictionary(Of String, ICellStyle)

		' A file that is not an OLE2 document raises NPOI's NotOLE2FileException, whose message
		' names "OLE2".
		Public Sub LoadXls(ByVal path As String, Optional ByVal options As XlsOptions = XlsOptions.PreserveAll)
			Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
				Workbook = New HSSFWorkbook(fs)
			End Using
			styles.Clear()
		End Sub

		Public Sub SaveXls(ByVal path As String)
			Using fs As New FileStream(path, FileMode.Create, FileAccess.Write)
				Workbook.Write(fs)
			End Using
		End Sub

		Public ReadOnly Property Worksheets As ExcelWorksheetCollection
			Get
				Return New ExcelWorksheetCollection(Me)
			End Get
		End Property

		Friend Function StyleWith(ByVal baseStyle As ICellStyle, ByVal format As String) As ICellStyle
			Dim key As String = baseStyle.Index & "|" & format
			If Not styles.ContainsKey(key) Then
				Dim s As ICellStyle = Workbook.CreateCellStyle()
				s.CloneStyleFrom(baseStyle)
				s.DataFormat = Workbook.CreateDataFormat().GetFormat(format)
				styles(key) = s
			End If
			Return styles(key)
		End Function
	End Class

	Public Class ExcelWorksheetCollection
		Private file As ExcelFile

		Friend Sub New(ByVal file As ExcelFile)
			Me.file = file
		End Sub

		Default Public ReadOnly Property Item(ByVal index As Integer) As ExcelWorksheet
			Get
				Return New ExcelWorksheet(file, file.Workbook.GetSheetAt(index))
			End Get
		End Property
	End Class

	Public Class ExcelWorksheet
		Friend File As ExcelFile
		Friend Sheet As ISheet

		Friend Sub New(ByVal file As ExcelFile, ByVal sheet As ISheet)
			Me.File = file
			Me.Sheet = sheet
		End Sub

		Public ReadOnly Property Cells As CellRange
			Get
				Return New CellRange(Me)
			End Get
		End Property

		Public ReadOnly Property Columns As ExcelColumnCollection
			Get
				Return New ExcelColumnCollection(Me)
			End Get
		End Property

		' Moves every cell, column width and formula reference from column first on by n columns
		' (n > 0 to the right, n < 0 to the left, over the columns it overwrites).
		Friend Sub ShiftColumns(ByVal first As Integer, ByVal n As Integer)
			Dim lastCol As Integer = first
			For r As Integer = Sheet.FirstRowNum To Sheet.LastRowNum
				Dim row As IRow = Sheet.GetRow(r)
				If row Is Nothing Then Continue For
				lastCol = Math.Max(lastCol, row.LastCellNum - 1)
				If n < 0 Then
					For c As Integer = first + n To first - 1
						If row.GetCell(c) IsNot Nothing Then row.RemoveCell(row.GetCell(c))
					Next
				End If
				Dim c0 As Integer = IIf(n > 0, row.LastCellNum - 1, first)
				Dim c1 As Integer = IIf(n > 0, first, row.LastCellNum - 1)
				For c As Integer = c0 To c1 Step IIf(n > 0, -1, 1)
					Dim cell As ICell = row.GetCell(c)
					If cell IsNot Nothing Then MoveCell(row, cell, c + n)
				Next
			Next
			Dim maxCol As Integer = SpreadsheetVersion.EXCEL97.LastColumnIndex
			If n > 0 Then
				For c As Integer = Math.Min(lastCol, maxCol - n) To first Step -1
					Sheet.SetColumnWidth(c + n, Sheet.GetColumnWidth(c))
				Next
				For c As Integer = first To first + n - 1
					Sheet.SetColumnWidth(c, Sheet.DefaultColumnWidth * 256)
				Next
			Else
				For c As Integer = first To maxCol
					Sheet.SetColumnWidth(c + n, Sheet.GetColumnWidth(c))
				Next
			End If

			' References to the moved columns follow them; those to deleted columns become #REF!.
			' Deleting the last column moves nothing.
			If first > maxCol Then Return
			Dim wb As HSSFWorkbook = File.Workbook
			Dim sheetIndex As Integer = wb.GetSheetIndex(Sheet)
			Dim shifter As FormulaShifter = FormulaShifter.CreateForColumnShift(0, Sheet.SheetName, first, maxCol, n, SpreadsheetVersion.EXCEL97)
			For Each row As IRow In Sheet
				For Each cell As ICell In row
					If cell.CellType <> CellType.Formula Then Continue For
					Dim ptgs = HSSFFormulaParser.Parse(cell.CellFormula, wb, FormulaType.Cell, sheetIndex)
					If shifter.AdjustFormula(ptgs, 0) Then cell.CellFormula = HSSFFormulaParser.ToFormulaString(wb, ptgs)
				Next
			Next
		End Sub

		' A copy and not HSSFRow.MoveCell, which leaves the sheet's cell records under the old
		' column, so that setting a formula on the moved cell fails with "cell column is out of range".
		Private Shared Sub MoveCell(ByVal row As IRow, ByVal cell As ICell, ByVal column As Integer)
			Dim copy As ICell = row.CreateCell(column, cell.CellType)
			copy.CellStyle = cell.CellStyle
			Select Case cell.CellType
				Case CellType.Formula : copy.SetCellFormula(cell.CellFormula)
				Case CellType.Numeric : copy.SetCellValue(cell.NumericCellValue)
				Case CellType.String : copy.SetCellValue(cell.RichStringCellValue)
				Case CellType.Boolean : copy.SetCellValue(cell.BooleanCellValue)
				Case CellType.Error : copy.SetCellErrorValue(cell.ErrorCellValue)
			End Select
			row.RemoveCell(cell)
		End Sub
	End Class

	Public Class CellRange
		Private ws As ExcelWorksheet

		Friend Sub New(ByVal ws As ExcelWorksheet)
			Me.ws = ws
		End Sub

		' Zero-based row and column.
		Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As ExcelCell
			Get
				Return New ExcelCell(ws, row, column)
			End Get
		End Property

		' An A1-style name, e.g. "AB12".
		Default Public ReadOnly Property Item(ByVal name As String) As ExcelCell
			Get
				Dim ref As New CellReference(name)
				Return New ExcelCell(ws, ref.Row, ref.Col)
			End Get
		End Property
	End Class

	Public Class ExcelCell
		Friend Ws As ExcelWorksheet
		Private row As Integer
		Private column As Integer

		Friend Sub New(ByVal ws As ExcelWorksheet, ByVal row As Integer, ByVal column As Integer)
			Me.Ws = ws
			Me.row = row
			Me.column = column
		End Sub

		Private Function Find() As ICell
			Dim r As IRow = Ws.Sheet.GetRow(row)
			If r Is Nothing Then Return Nothing
			Return r.GetCell(column)
		End Function

		Friend Function GetOrCreate() As ICell
			Dim r As IRow = Ws.Sheet.GetRow(row)
			If r Is Nothing Then r = Ws.Sheet.CreateRow(row)
			Dim c As ICell = r.GetCell(column)
			If c Is Nothing Then c = r.CreateCell(column)
			Return c
		End Function

		' A Double for numbers, a String for text, a Boolean, or Nothing for an empty cell. A
		' formula gives its last computed result.
		Public Property Value As Object
			Get
				Dim c As ICell = Find()
				If c Is Nothing Then Return Nothing
				Dim t As CellType = c.CellType
				If t = CellType.Formula Then t = c.CachedFormulaResultType
				Select Case t
					Case CellType.Numeric : Return c.NumericCellValue
					Case CellType.String : Return c.StringCellValue
					Case CellType.Boolean : Return c.BooleanCellValue
					Case Else : Return Nothing
				End Select
			End Get
			Set(ByVal value As Object)
				Dim c As ICell = GetOrCreate()
				If c.CellType = CellType.Formula Then c.RemoveFormula()
				If value Is Nothing Then
					c.SetBlank()
				ElseIf TypeOf value Is String Then
					c.SetCellValue(CStr(value))
				ElseIf TypeOf value Is Date Then
					c.SetCellValue(CDate(value))
				ElseIf TypeOf value Is Boolean Then
					c.SetCellValue(CBool(value))
				ElseIf IsNumeric(value) Then
					c.SetCellValue(CDbl(value))
				Else
					c.SetCellValue(value.ToString())
				End If
			End Set
		End Property

		' Written without the leading "=".
		Public WriteOnly Property Formula As String
			Set(ByVal value As String)
				GetOrCreate().SetCellFormula(value.TrimStart("="c))
				Ws.Sheet.ForceFormulaRecalculation = True
			End Set
		End Property

		Public ReadOnly Property Style As CellStyle
			Get
				Return New CellStyle(Me)
			End Get
		End Property
	End Class

	Public Class CellStyle
		Private cell As ExcelCell

		Friend Sub New(ByVal cell As ExcelCell)
			Me.cell = cell
		End Sub

		Public WriteOnly Property NumberFormat As String
			Set(ByVal value As String)
				Dim c As ICell = cell.GetOrCreate()
				c.CellStyle = cell.Ws.File.StyleWith(c.CellStyle, value)
			End Set
		End Property
	End Class

	Public Class ExcelColumnCollection
		Private ws As ExcelWorksheet

		Friend Sub New(ByVal ws As ExcelWorksheet)
			Me.ws = ws
		End Sub

		Default Public ReadOnly Property Item(ByVal index As Integer) As ExcelColumn
			Get
				Return New ExcelColumn(ws, index)
			End Get
		End Property

		' A column letter, "A" to "IV".
		Default Public ReadOnly Property Item(ByVal name As String) As ExcelColumn
			Get
				Return New ExcelColumn(ws, CellReference.ConvertColStringToIndex(name))
			End Get
		End Property
	End Class

	Public Class ExcelColumn
		Private ws As ExcelWorksheet
		Private index As Integer

		Friend Sub New(ByVal ws As ExcelWorksheet, ByVal index As Integer)
			Me.ws = ws
			Me.index = index
		End Sub

		' Inserts count empty columns before this one; it and the ones after move right.
		Public Sub InsertEmpty(ByVal count As Integer)
			ws.ShiftColumns(index, count)
		End Sub

		' Removes this column; the ones after move left.
		Public Sub Delete()
			ws.ShiftColumns(index + 1, -1)
		End Sub

		Public Sub AutoFit()
			ws.Sheet.AutoSizeColumn(index)
		End Sub
	End Class

End Namespace
