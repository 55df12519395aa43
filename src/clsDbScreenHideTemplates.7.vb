' Reads and deletes rows of the ScreenHideTemplates table through ADO.NET, and defines a typed
' DataTable, a typed DataRow and row-change event arguments for the same three columns. The read
' methods build a parameterized SELECT and run it on the caller's connection and transaction with
' a five-second timeout. They fill a new plain DataSet under the table name ScreenHideTemplates,
' not the typed table. The delete overloads differ only in who owns the connection and the
' transaction. Every database method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that names the method and keeps the inner exception.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbScreenHideTemplates

    ''' <summary>
    ''' Returns a DataSet whose ScreenHideTemplates table holds the row with the given ID, or no
    ''' rows when none matches. If the connection is closed, Fill opens it and closes it again.
    ''' stTransaction may be Nothing when the connection has no pending transaction.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTemplateID As System.Guid) As DataSet
        Dim dsResult As DataSet
        Try
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' CommandTimeout is in seconds, so a query blocked for more than five seconds, for
                ' example behind another transaction's lock, fails and reaches the caller as the
                ' wrapped ApplicationException below.
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the value, so the Guid is sent as
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "ScreenHideTemplates")
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            ' Rethrown bare so that a thread abort is not turned into a data error by the general
            ' handler below.
            Throw
        Catch ex As Exception
            ' The inner exception's message is appended to this one, and the original exception
            ' stays reachable through InnerException.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
        ' Reached only after Fill succeeded, because every failure above leaves by throwing, so
        ' dsResult is assigned here.
        Return dsResult
    End Function

    ''' <summary>
    ''' Runs the same query and returns the same result shape as GetDataSet; only the method name in
    ''' the error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTemplateID As System.Guid) As DataSet
        Dim dsResult As DataSet
        Try
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "ScreenHideTemplates")
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsResult As DataSet
        Try
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading @ is rejected before any SQL runs, and the exception
                ' thrown here is caught by the general handler below and wrapped a second time.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ from both ends of the name, which is then written into the SQL
                ' text in brackets. A name that is not a column of this table therefore fails only
                ' when the command executes.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The caller's own parameter objects, with their values and types, are attached,
                ' so the placeholders written above bind to them by name.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "ScreenHideTemplates")
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsResult As DataSet
        Try
            Dim lstWhere As New List(Of String)
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType, so a string with no wildcard still goes through LIKE.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSql = strSql & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "ScreenHideTemplates")
                End Using
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    ''' <summary>
    ''' Deletes on a connection of its own, built from modGlobals.g_strConnectionString and outside
    ''' any caller transaction, so the delete takes effect as soon as the statement completes. An ID
    ''' that matches no row is not an error, because the affected-row count from ExecuteNonQuery is
    ''' discarded.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidTemplateID As System.Guid)
        Try
            Dim strSql As String = "DELETE FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
            Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Delete: Error deleting data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The caller's connection must already be open, because ExecuteNonQuery does not open it. No
    ''' transaction is set on the command, so ADO.NET refuses this call while the connection has a
    ''' pending local transaction; the overload that takes stTransaction covers that case.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidTemplateID As System.Guid)
        Try
            Dim strSql As String = "DELETE FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                scCommand.ExecuteNonQuery()
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Delete: Error deleting data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs inside the caller's transaction, so the row is removed only if the caller later
    ''' commits, and a rollback restores it. The transaction must belong to scConnection.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTemplateID As System.Guid)
        Try
            Dim strSql As String = "DELETE FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                scCommand.ExecuteNonQuery()
            End Using
        Catch exAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.Delete: Error deleting data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Typed DataTable for ScreenHideTemplates. It keeps one field per column so that rows read
    ''' values through DataColumn references instead of name lookups. It makes NewRow produce
    ''' clsDrScreenHideTemplates and re-raises each row change as a typed event.
    ''' </summary>
    Friend Class clsDtScreenHideTemplates
        Inherits Global.System.Data.TypedTableBase(Of clsDrScreenHideTemplates)

        ''' <summary>
        ''' Set by InitClass when the table builds its own columns and by InitVars when the columns
        ''' already exist. The typed row properties read through these fields, so a field left
        ''' Nothing breaks them.
        ''' </summary>
        Private m_dcTemplateID As Global.System.Data.DataColumn
        Private m_dcTemplateName As Global.System.Data.DataColumn
        Private m_dcTemplateSortOrder As Global.System.Data.DataColumn

        ''' <summary>
        ''' BeginInit and EndInit keep the table in initialization mode while InitClass adds the
        ''' schema.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "ScreenHideTemplates"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub
        ''' <summary>
        ''' Copies only table settings: CaseSensitive, Locale and Namespace are copied only where
        ''' the source differs from its DataSet. No columns are created and the column fields stay
        ''' Nothing here. table.DataSet is read, so the source table must belong to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars then
        ''' binds the column fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub
        Public ReadOnly Property TemplateIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTemplateID
            End Get
        End Property
        Public ReadOnly Property TemplateNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTemplateName
            End Get
        End Property
        Public ReadOnly Property TemplateSortOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTemplateSortOrder
            End Get
        End Property
        ''' <summary>
        ''' Same value as Rows.Count, which includes rows marked Deleted until AcceptChanges removes
        ''' them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        ''' <summary>
        ''' The index is into Rows and starts at 0. The cast succeeds because NewRowFromBuilder
        ''' makes every row of this table a clsDrScreenHideTemplates.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrScreenHideTemplates
            Get
                Return CType(Me.Rows(index), clsDrScreenHideTemplates)
            End Get
        End Property
        ''' <summary>
        ''' Raised from the OnRow overrides below, after the base DataTable events, with the row
        ''' already cast to the typed class.
        ''' </summary>
        Public Event ScreenHideTemplatesRowChanging As ScreenHideTemplatesRowChangeEventHandler
        Public Event ScreenHideTemplatesRowChanged As ScreenHideTemplatesRowChangeEventHandler
        Public Event ScreenHideTemplatesRowDeleting As ScreenHideTemplatesRowChangeEventHandler
        Public Event ScreenHideTemplatesRowDeleted As ScreenHideTemplatesRowChangeEventHandler
        Public Overloads Sub AddScreenHideTemplatesRow(ByVal row As clsDrScreenHideTemplates)
            Me.Rows.Add(row)
        End Sub
        ''' <summary>
        ''' The array order must match the column order created in InitClass: ID, then name, then
        ''' sort order. Rows.Add then raises the changing and changed events.
        ''' </summary>
        Public Overloads Function AddScreenHideTemplatesRow(ByVal TemplateID As System.Guid, ByVal TemplateName As String, ByVal TemplateSortOrder As Integer) As clsDrScreenHideTemplates
            Dim rowclsDrScreenHideTemplates As clsDrScreenHideTemplates = CType(Me.NewRow, clsDrScreenHideTemplates)
            Dim columnValuesArray() As Object = New Object() {TemplateID, TemplateName, TemplateSortOrder}
            rowclsDrScreenHideTemplates.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrScreenHideTemplates)
            Return rowclsDrScreenHideTemplates
        End Function
        ''' <summary>
        ''' MyBase.Clone builds the new table through CreateInstance. InitVars then binds the
        ''' clone's column fields by name to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtScreenHideTemplates = CType(MyBase.Clone, clsDtScreenHideTemplates)
            cln.InitVars()
            Return cln
        End Function
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtScreenHideTemplates()
        End Function
        ''' <summary>
        ''' Looks the columns up by name. A name that is not present yields Nothing, which later
        ''' breaks the typed row properties.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTemplateID = MyBase.Columns("TemplateID")
            Me.m_dcTemplateName = MyBase.Columns("TemplateName")
            Me.m_dcTemplateSortOrder = MyBase.Columns("TemplateSortOrder")
        End Sub
        ''' <summary>
        ''' Defines a Guid ID, a String name and an Integer sort order, all rejecting DBNull, in the
        ''' order that AddScreenHideTemplatesRow relies on.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTemplateID = New Global.System.Data.DataColumn("TemplateID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTemplateID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTemplateID)
            Me.m_dcTemplateName = New Global.System.Data.DataColumn("TemplateName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTemplateName.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTemplateName)
            Me.m_dcTemplateSortOrder = New Global.System.Data.DataColumn("TemplateSortOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTemplateSortOrder.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTemplateSortOrder)
        End Sub
        Public Function NewScreenHideTemplatesRow() As clsDrScreenHideTemplates
            Return CType(Me.NewRow, clsDrScreenHideTemplates)
        End Function
        ''' <summary>
        ''' This override makes NewRow create clsDrScreenHideTemplates instances, and the casts in
        ''' Item, NewScreenHideTemplatesRow and AddScreenHideTemplatesRow depend on it.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrScreenHideTemplates(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrScreenHideTemplates)
        End Function
        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers see the change before the
        ''' typed event fires.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ScreenHideTemplatesRowChanged(Me, New clsDtScreenHideTemplatesRowChangeEventArgs(CType(e.Row, clsDrScreenHideTemplates), e.Action))
        End Sub
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ScreenHideTemplatesRowChanging(Me, New clsDtScreenHideTemplatesRowChangeEventArgs(CType(e.Row, clsDrScreenHideTemplates), e.Action))
        End Sub
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ScreenHideTemplatesRowDeleted(Me, New clsDtScreenHideTemplatesRowChangeEventArgs(CType(e.Row, clsDrScreenHideTemplates), e.Action))
        End Sub
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ScreenHideTemplatesRowDeleting(Me, New clsDtScreenHideTemplatesRowChangeEventArgs(CType(e.Row, clsDrScreenHideTemplates), e.Action))
        End Sub
        ''' <summary>
        ''' Rows.Remove detaches the row at once instead of marking it Deleted, so a later adapter
        ''' update does not see a deletion.
        ''' </summary>
        Public Sub RemoveScreenHideTemplatesRow(ByVal row As clsDrScreenHideTemplates)
            Me.Rows.Remove(row)
        End Sub
        Public Delegate Sub ScreenHideTemplatesRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtScreenHideTemplatesRowChangeEventArgs)
    End Class

    ''' <summary>
    ''' Typed row whose properties read and write through the owning table's column fields.
    ''' </summary>
    Friend Class clsDrScreenHideTemplates
        Inherits Global.System.Data.DataRow

        Private m_dtScreenHideTemplates As clsDtScreenHideTemplates

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table when the row is built. The cast fails if the row builder
            ' comes from a table of another type.
            Me.m_dtScreenHideTemplates = CType(Me.Table, clsDtScreenHideTemplates)
        End Sub
        Public Property TemplateID() As System.Guid
            Get
                ' Reading a row in the Deleted state throws from the base indexer before CType
                ' runs.
                Return CType(Me(Me.m_dtScreenHideTemplates.TemplateIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                ' Assigning through the indexer raises the table's column-change and row-change
                ' events.
                Me(Me.m_dtScreenHideTemplates.TemplateIDColumn) = value
            End Set
        End Property
        Public Property TemplateName() As String
            Get
                Return CType(Me(Me.m_dtScreenHideTemplates.TemplateNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtScreenHideTemplates.TemplateNameColumn) = value
            End Set
        End Property
        Public Property TemplateSortOrder() As Integer
            Get
                Return CType(Me(Me.m_dtScreenHideTemplates.TemplateSortOrderColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtScreenHideTemplates.TemplateSortOrderColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the typed row and its DataRowAction for the typed table events. Both are set once in
    ''' the constructor and exposed read-only.
    ''' </summary>
    Friend Class clsDtScreenHideTemplatesRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrScreenHideTemplates
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDrScreenHideTemplates, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        Public ReadOnly Property Row() As clsDrScreenHideTemplates
            Get
                Return Me.eventRow
            End Get
        End Property
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
