' Stand-in for the Crystal Reports report engine (namespace CrystalDecisions.CrystalReports.Engine):
' the report document, the typed-report base class and the report's sections. It renders nothing
' and reads no .rpt layout; it keeps the data handed to it for the viewer stand-in to show.
Imports System.ComponentModel

Namespace CrystalDecisions.CrystalReports.Engine

	''' <summary>
	''' A report: the name of its layout file and the data set as its source.
	''' </summary>
	Public Class ReportDocument
		Inherits Component

		Private m_strFileName As String = ""
		Private m_objDataSource As Object
		Private ReadOnly m_rdDefinition As New ReportDefinition

		''' <summary>
		''' The layout file named by the last Load. The stand-in keeps the name only.
		''' </summary>
		Public ReadOnly Property FileName() As String
			Get
				Return m_strFileName
			End Get
		End Property

		Public ReadOnly Property ReportDefinition() As ReportDefinition
			Get
				Return m_rdDefinition
			End Get
		End Property

		''' <summary>
		''' The data set, table or list last passed to SetDataSource, or Nothing.
		''' </summary>
		Public ReadOnly Property DataSource() As Object
			Get
				Return m_objDataSource
			End Get
		End Property

		Public Sub Load(ByVal strFileName As String)
			m_strFileName = strFileName
		End Sub

		Public Sub SetDataSource(ByVal objDataSource As Object)
			m_objDataSource = objDataSource
		End Sub

	End Class

	''' <summary>
	''' Base of the strongly typed report classes, which name their embedded layout.
	''' </summary>
	Public Class ReportClass
		Inherits ReportDocument

		Private m_strResourceName As String = ""
		Private m_strFullResourceName As String = ""
		Private m_blnNewGenerator As Boolean

		Public Overridable Property ResourceName() As String
			Get
				Return m_strResourceName
			End Get
			Set(ByVal value As String)
				m_strResourceName = value
			End Set
		End Property

		Public Overridable Property FullResourceName() As String
			Get
				Return m_strFullResourceName
			End Get
			Set(ByVal value As String)
				m_strFullResourceName = value
			End Set
		End Property

		Public Overridable Property NewGenerator() As Boolean
			Get
				Return m_blnNewGenerator
			End Get
			Set(ByVal value As Boolean)
				m_blnNewGenerator = value
			End Set
		End Property

	End Class

	''' <summary>
	''' The layout of a report. Without a layout file it has no sections.
	''' </summary>
	Public Class ReportDefinition
		Private ReadOnly m_secSections As New Sections

		Public ReadOnly Property Sections() As Sections
			Get
				Return m_secSections
			End Get
		End Property
	End Class

	Public Class Sections
		Inherits ObjectModel.Collection(Of Section)
	End Class

	Public Class Section
	End Class

End Namespace
