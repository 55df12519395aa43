' Stands in for Infragistics.Excel (Workbook, Worksheet, WorksheetRow, WorksheetCell): reads the
' cell values of an .xls or .xlsx file through the NuGet package ExcelDataReader, sheet by sheet.

Namespace Infragistics.Excel

	''' <summary>
	''' The worksheets of a spreadsheet file.
	''' </summary>
	Public Class Workbook
		Private ReadOnly m_lstWorksheets As New List(Of Worksheet)

		Public ReadOnly Property Worksheets As System.Collections.ObjectModel.ReadOnlyCollection(Of Worksheet)
			Get
				Return m_lstWorksheets.AsReadOnly()
			End Get
		End Property

		''' <summary>
		''' Reads every sheet's cell values from an .xls or .xlsx file. The flag is accepted and
		''' not used.
		''' </summary>
		Public Shared Function Load(ByVal strFileName As String, ByVal blnFlag As Boolean) As Workbook
			Dim wbBook As New Workbook()
			Using stmFile As New IO.FileStream(strFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
				Using rdrExcel As ExcelDataReader.IExcelDataReader = ExcelDataReader.ExcelReaderFactory.CreateReader(stmFile)
					Do
						Dim wsSheet As New Worksheet(rdrExcel.Name)
						Dim intRow As Integer = 0
						While rdrExcel.Read()
							Dim arrValues(rdrExcel.FieldCount - 1) As Object
							For intCol As Integer = 0 To rdrExcel.FieldCount - 1
								Dim objValue As Object = rdrExcel.GetValue(intCol)
								If objValue IsNot DBNull.Value Then arrValues(intCol) = objValue
							Next
							If arrValues.Any(Function(v) v IsNot Nothing) Then wsSheet.Rows.Add(New WorksheetRow(intRow, arrValues))
							intRow += 1
						End While
						wbBook.m_lstWorksheets.Add(wsSheet)
					Loop While rdrExcel.NextResult()
				End Using
			End Using
			Return wbBook
		End Function
	End Class

	''' <summary>
	''' One sheet: its name and rows.
	''' </summary>
	Public Class Worksheet
		Private ReadOnly m_strName As String
		Private ReadOnly m_colRows As New WorksheetRowCollection()

		Friend Sub New(ByVal strName As String)
			m_strName = strName
		End Sub

		Public ReadOnly Property Name As String
			Get
				Return m_strName
			End Get
		End Property

		Public ReadOnly Property Rows As WorksheetRowCollection
			Get
				Return m_colRows
			End Get
		End Property
	End Class

	''' <summary>
	''' The rows of a sheet: enumerating gives the rows holding values, in order; Rows(i) gives
	''' the row at zero-based index i (an empty row where the sheet has none).
	''' </summary>
	Public Class WorksheetRowCollection
		Implements IEnumerable(Of WorksheetRow)

		Private ReadOnly m_lstRows As New List(Of WorksheetRow)

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As WorksheetRow
			Get
				Dim wrRow As WorksheetRow = m_lstRows.FirstOrDefault(Function(r) r.Index = intIndex)
				If wrRow Is Nothing Then wrRow = New WorksheetRow(intIndex, New Object() {})
				Return wrRow
			End Get
		End Property

		Friend Sub Add(ByVal wrRow As WorksheetRow)
			m_lstRows.Add(wrRow)
		End Sub

		Public Function GetEnumerator() As IEnumerator(Of WorksheetRow) Implements IEnumerable(Of WorksheetRow).GetEnumerator
			Return m_lstRows.GetEnumerator()
		End Function

		Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
			Return GetEnumerator()
		End Function
	End Class

	''' <summary>
	''' One row: its zero-based index and its cells.
	''' </summary>
	Public Class WorksheetRow
		Private ReadOnly m_intIndex As Integer
		Private ReadOnly m_colCells As WorksheetCellCollection

		Friend Sub New(ByVal intIndex As Integer, ByVal arrValues() As Object)
			m_intIndex = intIndex
			m_colCells = New WorksheetCellCollection(arrValues)
		End Sub

		Public ReadOnly Property Index As Integer
			Get
				Return m_intIndex
			End Get
		End Property

		Public ReadOnly Property Cells As WorksheetCellCollection
			Get
				Return m_colCells
			End Get
		End Property
	End Class

	''' <summary>The cells of a row by zero-based column index.</summary>
	Public Class WorksheetCellCollection
		Private ReadOnly m_arrValues() As Object

		Friend Sub New(ByVal arrValues() As Object)
			m_arrValues = arrValues
		End Sub

		Default Public ReadOnly Property Item(ByVal intIndex As Integer) As WorksheetCell
			Get
				Return New WorksheetCell(If(intIndex < m_arrValues.Length, m_arrValues(intIndex), Nothing))
			End Get
		End Property
	End Class

	''' <summary>One cell's value (Nothing when empty).</summary>
	Public Class WorksheetCell
		Private ReadOnly m_objValue As Object

		Friend Sub New(ByVal objValue As Object)
			m_objValue = objValue
		End Sub

		Public ReadOnly Property Value As Object
			Get
				Return m_objValue
			End Get
		End Property
	End Class

End Namespace
