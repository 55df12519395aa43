' Gives shared data access to the pConfigurations table, plus a typed DataTable and DataRow pair
' for its three string columns. Delete has three overloads: one opens its own connection from
' g_strConnectionString, one runs on a caller's open connection, and one enlists in a caller's
' transaction. SetValue and GetValue write and read the value column by key, each on a fresh
' connection. Every database method rethrows ThreadAbortException unchanged and wraps any other
' failure in an ApplicationException that names the method. The nested table class either builds
' its columns in InitClass or rebinds them in InitVars, the row class reads cells through its
' owning table, and row notifications are re-raised as typed events.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpConfigurations

#Region " Methods "

    ''' <summary>
    ''' Opens and closes its own connection, so each call is a separate unit of work. A key that
    ''' matches no row deletes nothing and raises no error, because the affected-row count from
    ''' ExecuteNonQuery is discarded.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal strpConfigurationKey As String)

        'Deletes the specified record.

        Dim strSQLDELETE As String

        Try

            strSQLDELETE = "DELETE FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            'Configure the connection object.
            Using cnDB As New SqlConnection(g_strConnectionString)
                ' The connection must be open before ExecuteNonQuery runs; the Using block
                ' disposes it even if the command throws.
                cnDB.Open()

                'Configure the command object.
                Using cmDB As New SqlCommand(strSQLDELETE, cnDB)
                    ' A five-second timeout means a delete that waits longer, for example on row
                    ' locks, fails with a SqlException, which the Catch below wraps.
                    cmDB.CommandTimeout = 5

                    'Populate the parameters.
                    cmDB.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                    'Execute the command.
                    cmDB.ExecuteNonQuery()

                End Using
                ' Runs only when the delete succeeds; on failure, disposal at End Using closes the
                ' connection instead.
                cnDB.Close()

            End Using

        Catch Ex1 As Threading.ThreadAbortException

            ' Rethrowing here keeps a thread abort from being wrapped by the general Catch below,
            ' so callers see the original exception type.
            Throw

        Catch Ex2 As Exception
            ' The original exception is kept as InnerException and its Message is appended, so
            ' callers that catch ApplicationException can still reach the SQL error details.
            Throw New ApplicationException("clsDbpConfigurations.Delete: Error deleting data from table ""pConfigurations"": " & Ex2.Message, Ex2)
        End Try

    End Sub

    ''' <summary>
    ''' The caller owns scConnection: it must already be open, and this overload neither opens nor
    ''' closes it, so several statements can share one connection. The command is not given a
    ''' transaction, so on a connection with a pending local transaction SqlClient refuses to
    ''' execute it; use the overload below in that case.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String)

        'Deletes the specified record.

        Dim strSQLDELETE As String

        Try

            strSQLDELETE = "DELETE FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            'Configure the command object.
            Using cmDB As New SqlCommand(strSQLDELETE, scConnection)
                cmDB.CommandTimeout = 5

                'Populate the parameters.
                cmDB.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                'Execute the command.
                cmDB.ExecuteNonQuery()

            End Using

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex2 As Exception
            Throw New ApplicationException("clsDbpConfigurations.Delete: Error deleting data from table ""pConfigurations"": " & Ex2.Message, Ex2)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the delete inside the caller's transaction on the caller's connection. Whether the row
    ''' is finally removed depends on the caller's Commit or Rollback.
    ''' </summary>
    Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strpConfigurationKey As String)

        'Deletes the specified record.

        Dim strSQLDELETE As String

        Try

            strSQLDELETE = "DELETE FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            'Configure the command object.
            Using cmDB As New SqlCommand(strSQLDELETE, scConnection, stTransaction)
                cmDB.CommandTimeout = 5

                'Populate the parameters.
                cmDB.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                'Execute the command.
                cmDB.ExecuteNonQuery()

            End Using

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex2 As Exception
            Throw New ApplicationException("clsDbpConfigurations.Delete: Error deleting data from table ""pConfigurations"": " & Ex2.Message, Ex2)
        End Try

    End Sub

#End Region

#Region " Custom Methods "


    ''' <summary>
    ''' Only updates a row that already exists: if the key is absent, nothing is inserted and no
    ''' error is raised. It shares the error wrapping used by Delete.
    ''' </summary>
    Friend Shared Sub SetValue(ByVal strKey As String, ByVal strValue As String)

        'Updates a value in the pConfigurations table.
        Dim strUPDATESQL As String

        Try

            strUPDATESQL = "UPDATE [pConfigurations]" & _
                " SET [pConfigurationValue] =" & _
                " @pConfigurationValue" & _
                " WHERE [pConfigurationKey] =" & _
                " @pConfigurationKey"
            'Configure the connection object.
            Using cnDB As New SqlConnection(g_strConnectionString)
                cnDB.Open()

                'Configure the command object.
                Using cmDB As New SqlCommand(strUPDATESQL, cnDB)
                    ' One second, shorter than the five used by the deletes, so a blocked update
                    ' fails quickly.
                    cmDB.CommandTimeout = 1

                    'Populate the parameters.
                    cmDB.Parameters.AddWithValue("@pConfigurationKey", strKey)
                    ' The parameters are added in a different order from their use in the SQL;
                    ' SqlClient binds them by name, so the order does not matter.
                    cmDB.Parameters.AddWithValue("@pConfigurationValue", strValue)
                    'Execute the command.
                    cmDB.ExecuteNonQuery()

                End Using
                cnDB.Close()

            End Using

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex2 As Exception
            Throw New ApplicationException("clsDbpConfigurations.SetValue: Error updating record in table ""pConfigurations"": " & Ex2.Message, Ex2)
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing both when no row has the key, because ExecuteScalar then returns Nothing,
    ''' and when the stored value is DBNull, so a caller cannot tell these apart. If several rows
    ''' match, ExecuteScalar yields the first column of the first row.
    ''' </summary>
    Friend Shared Function GetValue(ByVal strKey As String) As String

        'Grabs a value from the pConfigurations table.
        Dim dtrResult As DataRow = Nothing
        ' Assigned only inside the Try; the Return below is reached only when no exception
        ' escaped, so it always holds the query result there.
        Dim objValue As Object
        Dim strSQLSELECT As String

        Try

            strSQLSELECT = "SELECT [pConfigurationValue]" & _
                " FROM [pConfigurations]" & _
                " WHERE [pConfigurationKey] = @pConfigurationKey"

            'Configure the connection object.
            Using cnDB As New SqlConnection(g_strConnectionString)
                cnDB.Open()

                'Configure the command object.
                Using cmDB As New SqlCommand(strSQLSELECT, cnDB)
                    cmDB.CommandTimeout = 1

                    'Populate the parameters.
                    cmDB.Parameters.AddWithValue("@pConfigurationKey", strKey)
                    'Execute the command.
                    objValue = cmDB.ExecuteScalar

                    'Handle null results.
                    If TypeOf objValue Is DBNull Then objValue = Nothing

                End Using
                cnDB.Close()

            End Using

        Catch Ex1 As Threading.ThreadAbortException

            Throw

        Catch Ex2 As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetValue: Error retrieving data from table ""pConfigurations"": " & Ex2.Message, Ex2)
        End Try
        ' CStr of Nothing gives Nothing, so the missing-key and DBNull cases both reach the caller
        ' as Nothing rather than an empty string.
        Return CStr(objValue)

    End Function

#End Region

#Region " Table clsDtpConfigurations "

    ''' <summary>
    ''' Typed table whose rows are always clsDrpConfigurations, because NewRowFromBuilder creates
    ''' that type. This is what makes the casts in Item and NewpConfigurationsRow succeed.
    ''' </summary>
    Friend Class clsDtpConfigurations
        Inherits TypedTableBase(Of clsDrpConfigurations)

        ''' <summary>
        ''' Cached column references read by the row properties. InitClass sets them for a new
        ''' table; InitVars rebinds them after cloning or deserialization.
        ''' </summary>
        Private m_dcpConfigurationKey As DataColumn

        Private m_dcpConfigurationValue As DataColumn

        Private m_dcpConfigurationDescription As DataColumn

        ''' <summary>
        ''' BeginInit and EndInit bracket InitClass, so the three columns are added as a single
        ''' initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "pConfigurations"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings only, with no columns or rows, and leaves the column fields
        ''' unset. It reads table.DataSet, so the source table must belong to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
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
        ''' looks them up by name to restore the cached fields.
        ''' </summary>
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property pConfigurationKeyColumn() As DataColumn
            Get
                Return Me.m_dcpConfigurationKey
            End Get
        End Property

        Public ReadOnly Property pConfigurationValueColumn() As DataColumn
            Get
                Return Me.m_dcpConfigurationValue
            End Get
        End Property

        Public ReadOnly Property pConfigurationDescriptionColumn() As DataColumn
            Get
                Return Me.m_dcpConfigurationDescription
            End Get
        End Property

        ''' <summary>
        ''' Mirrors Rows.Count, which still includes rows marked Deleted until AcceptChanges is
        ''' called.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrpConfigurations
            Get
                Return CType(Me.Rows(index), clsDrpConfigurations)
            End Get
        End Property

        Public Event pConfigurationsRowChanging As pConfigurationsRowChangeEventHandler

        Public Event pConfigurationsRowChanged As pConfigurationsRowChangeEventHandler

        Public Event pConfigurationsRowDeleting As pConfigurationsRowChangeEventHandler

        Public Event pConfigurationsRowDeleted As pConfigurationsRowChangeEventHandler

        Public Overloads Sub AddpConfigurationsRow(ByVal row As clsDrpConfigurations)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' ItemArray is positional, so the three arguments must follow the column order built in
        ''' InitClass: key, value, description. Rows.Add enforces the AllowDBNull rules.
        ''' </summary>
        Public Overloads Function AddpConfigurationsRow(ByVal pConfigurationKey As String, ByVal pConfigurationValue As String, ByVal pConfigurationDescription As String) As clsDrpConfigurations
            Dim rowpConfigurationsRow As clsDrpConfigurations = CType(Me.NewRow, clsDrpConfigurations)
            Dim columnValuesArray() As Object = New Object() {pConfigurationKey, pConfigurationValue, pConfigurationDescription}
            rowpConfigurationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowpConfigurationsRow)
            Return rowpConfigurationsRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema through CreateInstance. Without InitVars, the clone's
        ''' cached fields would stay unset instead of pointing at its own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtpConfigurations = CType(MyBase.Clone, clsDtpConfigurations)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtpConfigurations()
        End Function

        ''' <summary>
        ''' Looks columns up by name; a name that is not present leaves the matching field as
        ''' Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcpConfigurationKey = Me.Columns("pConfigurationKey")
            Me.m_dcpConfigurationValue = Me.Columns("pConfigurationValue")
            Me.m_dcpConfigurationDescription = Me.Columns("pConfigurationDescription")
        End Sub

        ''' <summary>
        ''' All three columns disallow DBNull, so adding a row with any cell left unset is rejected.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcpConfigurationKey = New DataColumn("pConfigurationKey", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcpConfigurationKey.AllowDBNull = False
            Me.Columns.Add(Me.m_dcpConfigurationKey)
            Me.m_dcpConfigurationValue = New DataColumn("pConfigurationValue", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcpConfigurationValue.AllowDBNull = False
            Me.Columns.Add(Me.m_dcpConfigurationValue)
            Me.m_dcpConfigurationDescription = New DataColumn("pConfigurationDescription", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcpConfigurationDescription.AllowDBNull = False
            Me.Columns.Add(Me.m_dcpConfigurationDescription)
        End Sub

        Public Function NewpConfigurationsRow() As clsDrpConfigurations
            Return CType(Me.NewRow, clsDrpConfigurations)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrpConfigurations(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrpConfigurations)
        End Function

        ''' <summary>
        ''' The base handler runs first, then the typed event is raised with the row cast to
        ''' clsDrpConfigurations; each of the four overrides below follows the same pattern.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent pConfigurationsRowChanged(Me, New clsDtpConfigurationsRowChangeEventArgs(CType(e.Row, clsDrpConfigurations), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent pConfigurationsRowChanging(Me, New clsDtpConfigurationsRowChangeEventArgs(CType(e.Row, clsDrpConfigurations), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent pConfigurationsRowDeleted(Me, New clsDtpConfigurationsRowChangeEventArgs(CType(e.Row, clsDrpConfigurations), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent pConfigurationsRowDeleting(Me, New clsDtpConfigurationsRowChangeEventArgs(CType(e.Row, clsDrpConfigurations), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove drops the row outright instead of marking it Deleted, so no pending delete
        ''' is left for a later update to send.
        ''' </summary>
        Public Sub RemovepConfigurationsRow(ByVal row As clsDrpConfigurations)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub pConfigurationsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpConfigurationsRowChangeEventArgs)

    End Class

#End Region

#Region " Row clsDrpConfigurations "

    Friend Class clsDrpConfigurations

        Inherits DataRow

        Private m_dtpConfigurations As clsDtpConfigurations

        ''' <summary>
        ''' The builder comes from clsDtpConfigurations through NewRowFromBuilder, so the cast of
        ''' Table succeeds, and the table reference is cached once for the property accessors.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtpConfigurations = CType(Me.Table, clsDtpConfigurations)
        End Sub

        Public Property pConfigurationKey() As String
            Get
                ' CStr throws InvalidCastException if the cell holds DBNull, for example on a row
                ' from NewpConfigurationsRow whose key has not been set yet.
                Return CStr(Me(Me.m_dtpConfigurations.pConfigurationKeyColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpConfigurations.pConfigurationKeyColumn) = value
            End Set
        End Property

        Public Property pConfigurationValue() As String
            Get
                Return CStr(Me(Me.m_dtpConfigurations.pConfigurationValueColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpConfigurations.pConfigurationValueColumn) = value
            End Set
        End Property

        Public Property pConfigurationDescription() As String
            Get
                Return CStr(Me(Me.m_dtpConfigurations.pConfigurationDescriptionColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpConfigurations.pConfigurationDescriptionColumn) = value
            End Set
        End Property

    End Class

#End Region

#Region " RowChangeEvent clsDtpConfigurationsRowChangeEventArgs "

    ''' <summary>
    ''' Carries the row and the action captured when the event is raised; both are set only in the
    ''' constructor and exposed read-only.
    ''' </summary>
    Friend Class clsDtpConfigurationsRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrpConfigurations

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrpConfigurations, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrpConfigurations
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

#End Region

End Class
