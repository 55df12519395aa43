' Stand-in for the Crystal Reports Windows Forms viewer (namespace CrystalDecisions.Windows.Forms).
' It does not render a layout: it shows the first table of the report's data source in a
' read-only grid, one row per data row, in the table's default view order.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

	Public Class CrystalReportViewer
		Inherits System.Windows.Forms.UserControl

		Private ReadOnly m_dgvData As New System.Windows.Forms.DataGridView
		Private m_objReportSource As Object

		Public Sub New()
			m_dgvData.Dock = System.Windows.Forms.DockStyle.Fill
			m_dgvData.ReadOnly = True
			m_dgvData.AllowUserToAddRows = False
			m_dgvData.AllowUserToDeleteRows = False
			m_dgvData.RowHeadersVisible = False
			m_dgvData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
			Controls.Add(m_dgvData)
		End Sub

		''' <summary>
		''' A ReportDocument whose data source is a DataSet (first table shown) or a DataTable.
		''' </summary>
		Public Property ReportSource() As Object
			Get
				Return m_objReportSource
			End Get
			Set(ByVal value As Object)
				m_objReportSource = value
				Dim objData As Object = Nothing
				If TypeOf value Is ReportDocument Then objData = DirectCast(value, ReportDocument).DataSource
				If TypeOf objData Is DataSet Then objData = DirectCast(objData, DataSet).Tables(0)
				m_dgvData.DataSource = objData
			End Set
		End Property

	End Class

End Namespace
