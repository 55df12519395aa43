' Runs reads and deletes against the WebUser table through shared ADO.NET methods, and defines a
' typed DataTable, DataRow and event-args set for its six columns. The filter readers turn each
' SqlParameter name, minus its '@', into a bracketed column name, so callers must name parameters
' after columns. Every reader fills a plain DataSet with a table named "WebUser" and can run
' inside a caller's transaction. Deletes can use their own connection, the caller's open
' connection, or the caller's connection and transaction. Failures come back as
' ApplicationException with the original as InnerException, except thread aborts, which pass
' through unchanged.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbWebUser

#Region "Data Access"

	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
		Dim dsResult As DataSet
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			lstWhere = New List(Of String)
			strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
			For Each spParam In aspParams
				' The name serves both as the SQL placeholder and as the source of the column
				' name, so it needs the '@'. This throw is inside the Try, so the caller receives
				' it wrapped by the catch-all below.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' String values are matched with LIKE. Every other value type, such as Guid or
				' Boolean, is matched with equality.
				If TypeOf spParam.Value Is String Then
					' Trim removes '@' from both ends, so "@WebUserName" becomes [WebUserName].
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' Conditions are combined only with AND; there is no way to express OR here.
			If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")
			' Nothing skips this check. Any other value may hold only column names, each with an
			' optional ASC or DESC, so a value like "[WebUserName] DESC, WebUserID"
			' passes and one with quotes, semicolons, dashes or other words is rejected before the text is
			' joined into the SQL.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			' A whitespace-only or empty sort passes the regex but adds nothing, so the rows keep
			' the server's order.
			If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql = strSql & " ORDER BY " & strOrderBy
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' Five seconds. A slower query raises a SqlException, which the catch-all wraps.
				scCommand.CommandTimeout = 5
				' The caller's own SqlParameter objects are attached. ADO.NET rejects a parameter
				' that already belongs to another command's collection, so a second call needs
				' fresh instances.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dsResult = New DataSet()
					' Callers find the rows under the table name "WebUser".
					sdaAdapter.Fill(dsResult, "WebUser")
				End Using
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			' Rethrown as is, so the catch-all below does not wrap a thread abort in
			' ApplicationException.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException; only its message is added to the
			' text.
			Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try
		' The return is reached only after Fill succeeds, because every failure above leaves the
		' method by a throw.
		Return dsResult
	End Function

	''' <summary>
	''' Reads the rows whose WebUserID equals the given Guid. stTransaction may be Nothing, in which
	''' case the command runs outside any transaction.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidWebUserID As Guid) As DataSet
		Dim dsResult As DataSet
		Dim strSql As String
		Try
			strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.CommandTimeout = 5
				' AddWithValue infers a uniqueidentifier parameter from the Guid.
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dsResult = New DataSet()
					sdaAdapter.Fill(dsResult, "WebUser")
				End Using
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try
		Return dsResult
	End Function

	''' <summary>
	''' Runs the same query as GetDataSet; only the wrapped error message names a different method.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidWebUserID As Guid) As DataSet
		Dim dsResult As DataSet
		Dim strSql As String
		Try
			strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dsResult = New DataSet()
					sdaAdapter.Fill(dsResult, "WebUser")
				End Using
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try
		Return dsResult
	End Function

	''' <summary>
	''' Unlike GetRecordLike, every parameter is compared with '=', including strings, so a value
	''' with % matches only literally. With no parameters all rows are returned.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
		Dim dsResult As DataSet
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			lstWhere = New List(Of String)
			strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
			For Each spParam In aspParams
				' A name without '@' is rejected, and the rejection is then wrapped by the
				' catch-all.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dsResult = New DataSet()
					sdaAdapter.Fill(dsResult, "WebUser")
				End Using
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try
		Return dsResult
	End Function

	''' <summary>
	''' Has the same filter rules as GetDataSetLikeSort, with LIKE for string values and '='
	''' otherwise, but no sort.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
		Dim dsResult As DataSet
		Dim lstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			lstWhere = New List(Of String)
			strSql = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					dsResult = New DataSet()
					sdaAdapter.Fill(dsResult, "WebUser")
				End Using
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
		End Try
		Return dsResult
	End Function

	''' <summary>
	''' Opens a separate connection from modGlobals.g_strConnectionString and runs without a
	''' transaction, so the delete commits at once and is not rolled back with any caller's
	''' transaction.
	''' </summary>
	Friend Shared Sub Delete(ByVal guidWebUserID As Guid)
		Dim strSql As String
		Try
			strSql = "DELETE FROM [WebUser] WHERE [WebUserID] = @WebUserID"
			Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(strSql, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
					' The affected-row count is ignored, so an unknown ID deletes nothing and
					' raises no error.
					scCommand.ExecuteNonQuery()
				End Using
				' The Using block still disposes the connection if ExecuteNonQuery throws before
				' this Close.
				scConnection.Close()
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.Delete: Error deleting data from table ""WebUser"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' The connection must already be open for ExecuteNonQuery. If it has a pending transaction,
	''' SqlClient rejects this command because it is not enlisted, so use the overload that takes
	''' the transaction in that case.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidWebUserID As Guid)
		Try
			Dim strSql As String = "DELETE FROM [WebUser] WHERE [WebUserID] = @WebUserID"
			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
				scCommand.ExecuteNonQuery()
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.Delete: Error deleting data from table ""WebUser"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' The delete joins the caller's transaction and becomes permanent only when that transaction
	''' commits.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidWebUserID As Guid)
		Try
			Dim strSql As String = "DELETE FROM [WebUser] WHERE [WebUserID] = @WebUserID"
			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@WebUserID", guidWebUserID)
				scCommand.ExecuteNonQuery()
			End Using
		Catch exAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbWebUser.Delete: Error deleting data from table ""WebUser"": " & ex.Message, ex)
		End Try
	End Sub

#End Region

#Region "Data Table Class"

	''' <summary>
	''' Typed table whose rows are always clsDrWebUser. Its Changing, Changed, Deleting and Deleted
	''' events re-raise the base row events with a typed row.
	''' </summary>
	Friend Class clsDtWebUser

		Inherits TypedTableBase(Of clsDrWebUser)

#Region "Class Member Declarations"
		''' <summary>
		''' These column references are set by InitClass for a new table or by InitVars after
		''' cloning or deserializing. The row properties read through them.
		''' </summary>
		Private m_dcWebUserID As DataColumn
		Private m_dcWebUserName As DataColumn
		Private m_dcWebUserPasswordHash As DataColumn
		Private m_dcWebUserHome As DataColumn
		Private m_dcWebUserActive As DataColumn
		Private m_dcWebUserDescription As DataColumn

		Public Event WebUserRowChanging As WebUserRowChangeEventHandler
		Public Event WebUserRowChanged As WebUserRowChangeEventHandler
		Public Event WebUserRowDeleting As WebUserRowChangeEventHandler
		Public Event WebUserRowDeleted As WebUserRowChangeEventHandler

		Public Delegate Sub WebUserRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtWebUserRowChangeEventArgs)

#End Region

#Region "Constructors"
		''' <summary>
		''' InitClass runs between BeginInit and EndInit so the columns are added as one
		''' initialization.
		''' </summary>
		Public Sub New()
			Me.TableName = "WebUser"
			Me.BeginInit()
			InitClass()
			Me.EndInit()
		End Sub

		''' <summary>
		''' Copies only table-level settings, not columns. CaseSensitive, Locale and Namespace are
		''' copied only when they differ from the source's DataSet, so inherited values are not
		''' fixed. table.DataSet must not be Nothing, or the comparisons fail.
		''' </summary>
		Friend Sub New(ByVal table As DataTable)
			Me.TableName = table.TableName
			If table.CaseSensitive <> table.DataSet.CaseSensitive Then Me.CaseSensitive = table.CaseSensitive
			If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then Me.Locale = table.Locale
			If table.Namespace <> table.DataSet.Namespace Then Me.Namespace = table.Namespace
			Me.Prefix = table.Prefix
			Me.MinimumCapacity = table.MinimumCapacity
		End Sub

		''' <summary>
		''' The base constructor restores the columns from the serialized data; InitVars then
		''' rebinds the fields to them by name.
		''' </summary>
		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
			InitVars()
		End Sub

#End Region

#Region "Class Property Declarations"
		Public ReadOnly Property WebUserIDColumn As DataColumn
			Get
				Return m_dcWebUserID
			End Get
		End Property

		Public ReadOnly Property WebUserNameColumn As DataColumn
			Get
				Return m_dcWebUserName
			End Get
		End Property

		Public ReadOnly Property WebUserPasswordHashColumn As DataColumn
			Get
				Return m_dcWebUserPasswordHash
			End Get
		End Property

		Public ReadOnly Property WebUserHomeColumn As DataColumn
			Get
				Return m_dcWebUserHome
			End Get
		End Property

		Public ReadOnly Property WebUserActiveColumn As DataColumn
			Get
				Return m_dcWebUserActive
			End Get
		End Property

		Public ReadOnly Property WebUserDescriptionColumn As DataColumn
			Get
				Return m_dcWebUserDescription
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		''' <summary>
		''' The cast holds for rows made by this table, since NewRowFromBuilder creates only
		''' clsDrWebUser. An index outside 0 to Count - 1 throws.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrWebUser
			Get
				Return CType(Me.Rows(index), clsDrWebUser)
			End Get
		End Property

#End Region

#Region "Class Methods"
		Public Sub AddWebUserRow(ByVal row As clsDrWebUser)
			Me.Rows.Add(row)
		End Sub

		''' <summary>
		''' The array order must match the column order set in InitClass: ID, name, password hash,
		''' home, active, description. A Nothing string gives DBNull, which the non-null columns
		''' reject when the row is added.
		''' </summary>
		Public Function AddWebUserRow(ByVal WebUserID As Guid, ByVal WebUserName As String, ByVal WebUserPasswordHash As String, ByVal WebUserHome As String, ByVal WebUserActive As Boolean, ByVal WebUserDescription As String) As clsDrWebUser
			Dim aoValues() As Object
			Dim drWebUser As clsDrWebUser = CType(Me.NewRow(), clsDrWebUser)
			aoValues = New Object() {WebUserID, WebUserName, WebUserPasswordHash, WebUserHome, WebUserActive, WebUserDescription}
			drWebUser.ItemArray = aoValues
			Me.Rows.Add(drWebUser)
			Return drWebUser
		End Function

		''' <summary>
		''' The base Clone builds the copy through CreateInstance and copies the columns. InitVars
		''' is needed so the copy's fields point at its own columns instead of staying Nothing.
		''' </summary>
		Public Overrides Function Clone() As DataTable
			Dim dtClone As clsDtWebUser = CType(MyBase.Clone(), clsDtWebUser)
			dtClone.InitVars()
			Return dtClone
		End Function

		''' <summary>
		''' Lets the base Clone and Copy produce a clsDtWebUser rather than a plain DataTable.
		''' </summary>
		Protected Overrides Function CreateInstance() As DataTable
			Return New clsDtWebUser()
		End Function

		''' <summary>
		''' Looks each column up by name. A column that is absent leaves its field Nothing.
		''' </summary>
		Friend Sub InitVars()
			m_dcWebUserID = Me.Columns("WebUserID")
			m_dcWebUserName = Me.Columns("WebUserName")
			m_dcWebUserPasswordHash = Me.Columns("WebUserPasswordHash")
			m_dcWebUserHome = Me.Columns("WebUserHome")
			m_dcWebUserActive = Me.Columns("WebUserActive")
			m_dcWebUserDescription = Me.Columns("WebUserDescription")
		End Sub

		''' <summary>
		''' The order in which columns are added here fixes the ItemArray order. Every column
		''' disallows DBNull.
		''' </summary>
		Private Sub InitClass()
			m_dcWebUserID = New DataColumn("WebUserID", GetType(Guid), Nothing, MappingType.Element)
			m_dcWebUserID.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserID)
			m_dcWebUserName = New DataColumn("WebUserName", GetType(String), Nothing, MappingType.Element)
			m_dcWebUserName.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserName)
			m_dcWebUserPasswordHash = New DataColumn("WebUserPasswordHash", GetType(String), Nothing, MappingType.Element)
			m_dcWebUserPasswordHash.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserPasswordHash)
			m_dcWebUserHome = New DataColumn("WebUserHome", GetType(String), Nothing, MappingType.Element)
			m_dcWebUserHome.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserHome)
			m_dcWebUserActive = New DataColumn("WebUserActive", GetType(Boolean), Nothing, MappingType.Element)
			m_dcWebUserActive.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserActive)
			m_dcWebUserDescription = New DataColumn("WebUserDescription", GetType(String), Nothing, MappingType.Element)
			m_dcWebUserDescription.AllowDBNull = False
			Me.Columns.Add(m_dcWebUserDescription)
		End Sub

		''' <summary>
		''' The new row is detached and must be added with AddWebUserRow before it becomes part of
		''' the table.
		''' </summary>
		Public Function NewWebUserRow() As clsDrWebUser
			Return CType(Me.NewRow(), clsDrWebUser)
		End Function

		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New clsDrWebUser(builder)
		End Function

		Protected Overrides Function GetRowType() As Type
			Return GetType(clsDrWebUser)
		End Function

		''' <summary>
		''' The base handler runs first, then the typed event. The same pattern is used in all four
		''' overrides.
		''' </summary>
		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			RaiseEvent WebUserRowChanged(Me, New clsDtWebUserRowChangeEventArgs(CType(e.Row, clsDrWebUser), e.Action))
		End Sub

		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			RaiseEvent WebUserRowChanging(Me, New clsDtWebUserRowChangeEventArgs(CType(e.Row, clsDrWebUser), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			RaiseEvent WebUserRowDeleted(Me, New clsDtWebUserRowChangeEventArgs(CType(e.Row, clsDrWebUser), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			RaiseEvent WebUserRowDeleting(Me, New clsDtWebUserRowChangeEventArgs(CType(e.Row, clsDrWebUser), e.Action))
		End Sub

		''' <summary>
		''' Removes the row from the collection entirely, rather than marking it deleted for a later
		''' update.
		''' </summary>
		Public Sub RemoveWebUserRow(ByVal row As clsDrWebUser)
			Me.Rows.Remove(row)
		End Sub

#End Region

	End Class

#End Region

#Region "Data Row Class"

	''' <summary>
	''' Typed row that reads and writes its values through the owning table's column fields.
	''' </summary>
	Friend Class clsDrWebUser

		Inherits DataRow

#Region "Class Member Declarations"
		Private m_dtWebUser As clsDtWebUser

#End Region

#Region "Constructors"
		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			' The owning table is cached once, since each property needs its column objects.
			m_dtWebUser = CType(Me.Table, clsDtWebUser)
		End Sub

#End Region

#Region "Class Property Declarations"
		''' <summary>
		''' A detached new row holds DBNull until set, so reading any property first throws an
		''' InvalidCastException from the CType/CStr/CBool conversion.
		''' </summary>
		Public Property WebUserID As Guid
			Get
				Return CType(Me(m_dtWebUser.WebUserIDColumn), Guid)
			End Get
			Set(ByVal value As Guid)
				Me(m_dtWebUser.WebUserIDColumn) = value
			End Set
		End Property

		Public Property WebUserName As String
			Get
				Return CStr(Me(m_dtWebUser.WebUserNameColumn))
			End Get
			Set(ByVal value As String)
				Me(m_dtWebUser.WebUserNameColumn) = value
			End Set
		End Property

		Public Property WebUserPasswordHash As String
			Get
				Return CStr(Me(m_dtWebUser.WebUserPasswordHashColumn))
			End Get
			Set(ByVal value As String)
				Me(m_dtWebUser.WebUserPasswordHashColumn) = value
			End Set
		End Property

		Public Property WebUserHome As String
			Get
				Return CStr(Me(m_dtWebUser.WebUserHomeColumn))
			End Get
			Set(ByVal value As String)
				Me(m_dtWebUser.WebUserHomeColumn) = value
			End Set
		End Property

		Public Property WebUserActive As Boolean
			Get
				Return CBool(Me(m_dtWebUser.WebUserActiveColumn))
			End Get
			Set(ByVal value As Boolean)
				Me(m_dtWebUser.WebUserActiveColumn) = value
			End Set
		End Property

		Public Property WebUserDescription As String
			Get
				Return CStr(Me(m_dtWebUser.WebUserDescriptionColumn))
			End Get
			Set(ByVal value As String)
				Me(m_dtWebUser.WebUserDescriptionColumn) = value
			End Set
		End Property

#End Region

	End Class

#End Region

#Region "Row Change Class"

	''' <summary>
	''' Carries the typed row and the DataRowAction for the four events of clsDtWebUser.
	''' </summary>
	Friend Class clsDtWebUserRowChangeEventArgs

		Inherits EventArgs

#Region "Class Member Declarations"
		Private eventRow As clsDrWebUser
		Private eventAction As DataRowAction


#End Region

#Region "Constructors"
		Public Sub New(ByVal row As clsDrWebUser, ByVal action As DataRowAction)
			eventRow = row
			eventAction = action
		End Sub

#End Region


#Region "Class Property Declarations"
		Public ReadOnly Property Row As clsDrWebUser
			Get
				Return eventRow
			End Get
		End Property

		Public ReadOnly Property Action As DataRowAction
			Get
				Return eventAction
			End Get
		End Property

#End Region

	End Class

#End Region

End Class
