Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbpPlayCall

#Region "clsDtpPlayCall"
    '******************************************************************************
    ' A TypedTableBase class specifies a Typed DataTable with a defined row type.
    '******************************************************************************
    Friend Class clsDtpPlayCall
        Inherits System.Data.TypedTableBase(Of clsDrpPlayCall)

        Private m_dcPlayCallID As DataColumn
        Private m_dcPlayCallDescription As DataColumn
        Private m_dcPlayCallIsActive As DataColumn
        Private m_dcPlayCallIsCurrent As DataColumn

        ''' <summary>
        ''' Default constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Me.TableName = "pPlayCall"
            ' BeginInit and EndInit bracket the column setup so the table finishes initialisation
            ' only after all four columns exist.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Initialize a Typed DataTable from the settings of a DataTable.
        ''' </summary>
        ''' <param name="table"></param>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()

            Me.TableName = table.TableName
            ' table.DataSet is read in each comparison, so the source table must belong to a
            ' DataSet. Only settings that differ from that DataSet are copied.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If

            ' Columns are not created in this constructor, and the column fields stay unset here.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Initialize a Typed DataTable from serialized data.
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        Protected Sub New(ByVal info As SerializationInfo, _
        ByVal context As StreamingContext)
            MyBase.New(info, context)

            ' The base constructor restores the columns from the serialized data. InitVars then
            ' rebinds the typed column fields to them by name.
            Me.InitVars()
        End Sub

        Public ReadOnly Property PlayCallIDColumn() As Data.DataColumn
            Get
                Return m_dcPlayCallID
            End Get
        End Property

        Public ReadOnly Property PlayCallDescriptionColumn() As Data.DataColumn
            Get
                Return m_dcPlayCallDescription
            End Get
        End Property

        Public ReadOnly Property PlayCallIsActiveColumn() As Data.DataColumn
            Get
                Return m_dcPlayCallIsActive
            End Get
        End Property

        Public ReadOnly Property PlayCallIsCurrentColumn() As Data.DataColumn
            Get
                Return m_dcPlayCallIsCurrent
            End Get
        End Property

        ''' <summary>Return the count of rows in this table.</summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>Return one row by index.</summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpPlayCall
            Get
                ' An index outside 0 to Count - 1 throws from Rows.
                Return CType(Me.Rows(index), clsDrpPlayCall)
            End Get
        End Property

        Public Event pPlayCallRowChanging As pPlayCallRowChangeEventHandler

        Public Event pPlayCallRowChanged As pPlayCallRowChangeEventHandler

        Public Event pPlayCallRowDeleting As pPlayCallRowChangeEventHandler

        Public Event pPlayCallRowDeleted As pPlayCallRowChangeEventHandler

        '******************************************************************************
        ' Add a clsDrpPlayCall Data Row to this typed Data Table.
        ' Parameters:
        '   row - A clsDrpPlayCall Data Row.
        ' See Also:
        '   clsDrpPlayCall
        '******************************************************************************
        Public Overloads Sub AddpPlayCallRow(ByVal row As clsDrpPlayCall)
            'Post-Conditions: Add clsDrpPlayCall
            Me.Rows.Add(row)
        End Sub

        '******************************************************************************
        ' Create a new clsDrpPlayCall Data Row with initialized column values.
        ' See Also:
        '   clsDrpPlayCall
        '******************************************************************************
        Public Overloads Function AddpPlayCallRow(ByVal PlayCallID As Guid, _
            ByVal PlayCallDescription As String, _
            ByVal PlayCallIsActive As Boolean, _
            ByVal PlayCallIsCurrent As Boolean) As clsDrpPlayCall
            'Post-Conditions: Create clsDrpPlayCall
            Dim rowpPlayCall As clsDrpPlayCall = CType(Me.NewRow, clsDrpPlayCall)
            ' The values must follow the column order set in InitClass: ID, description, IsActive,
            ' IsCurrent. Swapping the two Boolean arguments would store them in the wrong columns
            ' without any error.
            Dim columnValuesArray As Object() = New Object() _
                {PlayCallID, PlayCallDescription, PlayCallIsActive, PlayCallIsCurrent}
            rowpPlayCall.ItemArray = columnValuesArray
            ' Every column disallows DBNull, so a Nothing description makes this Add throw and no
            ' row is added.
            Me.Rows.Add(rowpPlayCall)

            Return rowpPlayCall
        End Function

        '******************************************************************************
        ' Copy the structure of this DataTable.
        ' Returns a new clsDtpPlayCall DataTable.
        ' Remarks:
        '   Override of Clone, called by Copy.
        '******************************************************************************
        Public Overrides Function Clone() As DataTable
            ' The base Clone builds the copy through CreateInstance. InitVars is then needed so
            ' the clone's column fields point at the clone's own columns.
            Dim cln As clsDtpPlayCall = CType(MyBase.Clone, clsDtpPlayCall)
            'Post-Conditions: Clone the structure, containing all schema
            cln.InitVars()

            Return cln
        End Function

        '******************************************************************************
        ' Creates a new instance of a clsDtpPlayCall DataTable.
        ' Returns a new clsDtpPlayCall DataTable.
        ' Remarks:
        '   Creates a new clsDtpPlayCall DataTable of type: GetType(clsDtpPlayCall).
        '******************************************************************************
        Protected Overrides Function CreateInstance() As DataTable
            'Post-Conditions: Create an Instance of clsDtpPlayCall
            Return New clsDtpPlayCall
        End Function

        '******************************************************************************
        ' Initialize references for the clsDtpPlayCall Data Table, including the Columns.
        ' Remarks:
        '   InitVars is called after cloning.
        '   InitClass is used when create a new DataTable.
        '******************************************************************************
        Friend Sub InitVars()
            'Post-Conditions: Get the Columns
            m_dcPlayCallID = MyBase.Columns("PlayCallID")
            ' The lookup is by column name. If a column of that name is absent, its field is left
            ' Nothing and the matching Column property returns Nothing.
            m_dcPlayCallDescription = MyBase.Columns("PlayCallDescription")
            m_dcPlayCallIsActive = MyBase.Columns("PlayCallIsActive")
            m_dcPlayCallIsCurrent = MyBase.Columns("PlayCallIsCurrent")
        End Sub

        '******************************************************************************
        ' Initialize references for the clsDtpPlayCall Data Table, including the Columns.
        ' Remarks:
        '   Create the Columns for this DataTable.  Set Properties.
        '   InitVars is called after cloning.
        '   InitClass is used when create a new DataTable.
        '******************************************************************************
        Private Sub InitClass()
            'Post-Conditions: Create the pPlayCall Columns
            m_dcPlayCallID = New DataColumn("PlayCallID", GetType(Guid), Nothing, MappingType.Element)
            ' All four columns are required. Any row with a missing value fails when it is added
            ' to the table.
            m_dcPlayCallID.AllowDBNull = False
            MyBase.Columns.Add(m_dcPlayCallID)

            m_dcPlayCallDescription = New DataColumn("PlayCallDescription", GetType(String), Nothing, MappingType.Element)
            m_dcPlayCallDescription.AllowDBNull = False
            MyBase.Columns.Add(m_dcPlayCallDescription)

            m_dcPlayCallIsActive = New DataColumn("PlayCallIsActive", GetType(Boolean), Nothing, MappingType.Element)
            m_dcPlayCallIsActive.AllowDBNull = False
            MyBase.Columns.Add(m_dcPlayCallIsActive)

            m_dcPlayCallIsCurrent = New DataColumn("PlayCallIsCurrent", GetType(Boolean), Nothing, MappingType.Element)
            m_dcPlayCallIsCurrent.AllowDBNull = False
            MyBase.Columns.Add(m_dcPlayCallIsCurrent)
        End Sub

        '******************************************************************************
        ' Create a new clsDrpPlayCall Data Row.
        ' Returns a new clsDrpPlayCall Data Row.
        ' Remarks:
        '   Create a new clsDrpPlayCall Data Row of type clsDrpPlayCall,
        '   not connected to a table and with default values for all columns.
        ' See Also:
        '   clsDrpPlayCall
        '******************************************************************************
        Public Function NewpPlayCallRow() As clsDrpPlayCall
            'Post-Conditions: Create a New clsDrpPlayCall
            Return CType(Me.NewRow, clsDrpPlayCall)
        End Function

        '******************************************************************************
        ' Create a clsDrpPlayCall Data Row from given builder.
        ' Returns a new clsDrpPlayCall Data Row.
        ' Parameters:
        '   builder - The builder used to create the new row.
        ' Remarks:
        '   Overridden to create a row of type clsDrpPlayCall.
        '******************************************************************************
        Protected Overrides Function NewRowFromBuilder( _
        ByVal builder As DataRowBuilder) As DataRow
            'Post-Conditions: Create a New Row from the builder
            Dim drow As System.Data.DataRow = New clsDrpPlayCall(builder)

            ' Because every row built by this table is a clsDrpPlayCall, the casts in Item and
            ' NewpPlayCallRow succeed for rows it creates.
            Return drow
        End Function

        '******************************************************************************
        ' Return the type of row that is created by this builder.
        ' Returns the row Type to be created.
        ' Remarks:
        '   Returns the class type of clsDrpPlayCall.
        ' See Also:
        '   clsDrpPlayCall
        '******************************************************************************
        Protected Overrides Function GetRowType() As Type
            'Post-Conditions: Return clsDrpPlayCall
            Return GetType(clsDrpPlayCall)
        End Function

        '******************************************************************************
        ' DataRow was changed, causing this event to be raised.
        ' Parameter:
        '   e - The event arguments.
        '******************************************************************************
        Protected Overrides Sub OnRowChanged( _
        ByVal e As DataRowChangeEventArgs)
            ' The base handler runs first, so handlers on the plain DataTable event fire before
            ' the typed event.
            MyBase.OnRowChanged(e)

            ' The check skips building the event arguments when nobody is listening.
            If Not (Me.pPlayCallRowChangedEvent Is Nothing) Then
                'Post-Conditions: Raise the Event
                RaiseEvent pPlayCallRowChanged(Me, New clsDtpPlayCallRowChangeEventArgs(CType(e.Row, clsDrpPlayCall), e.Action))
            End If
        End Sub

        '******************************************************************************
        ' DataRow is being changed, causing this event to be raised.
        ' Parameter:
        '   e - The event arguments.
        '******************************************************************************
        Protected Overrides Sub OnRowChanging( _
        ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)

            If Not (Me.pPlayCallRowChangingEvent Is Nothing) Then
                'Post-Conditions: Raise the Event
                RaiseEvent pPlayCallRowChanging(Me, New clsDtpPlayCallRowChangeEventArgs(CType(e.Row, clsDrpPlayCall), e.Action))
            End If
        End Sub

        '******************************************************************************
        ' DataRow was deleted, causing this event to be raised.
        ' Parameter:
        '   e - The event arguments.
        '******************************************************************************
        Protected Overrides Sub OnRowDeleted( _
        ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)

            If Not (Me.pPlayCallRowDeletedEvent Is Nothing) Then
                'Post-Conditions: Raise the Event
                RaiseEvent pPlayCallRowDeleted(Me, New clsDtpPlayCallRowChangeEventArgs(CType(e.Row, clsDrpPlayCall), e.Action))
            End If
        End Sub

        '******************************************************************************
        ' DataRow is being deleted, causing this event to be raised.
        ' Parameter:
        '   e - The event arguments.
        '******************************************************************************
        Protected Overrides Sub OnRowDeleting( _
        ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)

            If Not (Me.pPlayCallRowDeletingEvent Is Nothing) Then
                'Post-Conditions: Raise the Event
                RaiseEvent pPlayCallRowDeleting(Me, New clsDtpPlayCallRowChangeEventArgs(CType(e.Row, clsDrpPlayCall), e.Action))
            End If
        End Sub

        '******************************************************************************
        ' Remove clsDrpPlayCall Data Row.
        ' Parameters:
        '   row - A clsDrpPlayCall Data Row.
        ' See Also:
        '   clsDrpPlayCall
        '******************************************************************************
        Public Sub RemovepPlayCallRow(ByVal row As clsDrpPlayCall)
            'Post-Conditions: Remove clsDrpPlayCall
            Me.Rows.Remove(row)
        End Sub

        '******************************************************************************
        ' Delegate for the event.
        '******************************************************************************
        Public Delegate Sub pPlayCallRowChangeEventHandler( _
        ByVal sender As Object, ByVal e As clsDtpPlayCallRowChangeEventArgs)

    End Class

    '******************************************************************************
    ' A TypedRow class specifies a Typed DataRow.
    '******************************************************************************
    Partial Friend Class clsDrpPlayCall
        Inherits DataRow

        Private m_dtpPlayCall As clsDtpPlayCall

    End Class
#End Region

#Region "Code Blocks"

#Region "GetDataSetLikeSort"
    '**
    ' * Retrieves matching rows (via LIKE for string values) from the Database
    ' * based on the given values, sorted by the given ORDER BY expression,
    ' * and returns them as a System.Data.DataSet.
    '*/
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' This is assigned only inside the Try, and every failure path throws, so the Return is
        ' reached only after Fill succeeded.
        Dim dsList As DataSet

        Try
            '* Build the base query and, if required parameters were passed in
            '* as aspParams, create the WHERE clause using LIKE on each string param.
            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String = "SELECT " _
                & "[PlayCallID], " _
                & "[PlayCallDescription], " _
                & "[PlayCallIsActive], " _
                & "[PlayCallIsCurrent]" _
                & " FROM [pPlayCall]"

            For Each spParam As SqlParameter In aspParams
                ' Without the leading '@' the name could not serve both as the column name and as
                ' the placeholder, so it is rejected before any SQL runs.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a String value selects LIKE. Any other type, including a value of Nothing
                ' or DBNull, falls to the "=" branch.
                If TypeOf (spParam.Value) Is String Then
                    ' Trim removes every leading and trailing '@', so the rest of the parameter
                    ' name must be a column name. For example, "@PlayCallDescription" with value
                    ' "Run%" becomes "[PlayCallDescription] LIKE @PlayCallDescription". The caller
                    ' supplies any wildcards; a value with none matches whole values only.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' With no parameters there is no WHERE clause and every row of the table is returned.
            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' strOrderBy goes into the SQL text as written, not as a parameter. It must be a valid
            ' ORDER BY expression over the selected columns, such as "[PlayCallDescription] DESC".
            ' An empty string leaves a bare ORDER BY and the query fails.
            strSQL &= " ORDER BY " & strOrderBy

            '* Create the database Command object.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                '* Add query parameters.
                cmdCommand.CommandTimeout = 5
                ' The caller's own SqlParameter objects are added here. An SqlParameter can belong
                ' to only one command's collection, so the same objects cannot be passed again to
                ' another command.
                cmdCommand.Parameters.AddRange(aspParams)

                '* Create the database DataAdapter object.
                Using dadAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    '* Return a list of records for the View.
                    dsList = New DataSet
                    ' Fill opens and closes the connection itself if it is closed. If a
                    ' transaction is passed, the connection must already be open and the
                    ' transaction must belong to it. With no match, the DataSet still holds a
                    ' "pPlayCall" table with zero rows.
                    dadAdapter.Fill(dsList, "pPlayCall")
                End Using
            End Using
        Catch exThreadAbortException As Threading.ThreadAbortException
            ' This is caught apart from the general handler so that it propagates as is rather
            ' than being wrapped in an ApplicationException.
            Throw
        Catch exException As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.GetDataSet" _
                & ": " & "Error retrieving data from table """ & "pPlayCall" & """: " _
                & exException.Message, exException)
        End Try

        '* Return result.
        Return dsList
    End Function
#End Region

#Region "GetDataSet2"
    '**
    ' * Retrieves the row with the given ID from the Database and returns it as a System.Data.DataSet.
    '*/
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidPlayCallID As Guid) As DataSet
        Dim dsList As DataSet

        Try
            '* Define the query.
            Dim strSQL As String = "SELECT " _
                & "[PlayCallID], " _
                & "[PlayCallDescription], " _
                & "[PlayCallIsActive], " _
                & "[PlayCallIsCurrent]" _
                & " FROM [pPlayCall]" _
                & " WHERE [PlayCallID] = @PlayCallID"

            '* Create the database Command object.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                '* Add query parameters.
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

                '* Create the database DataAdapter object.
                Using dadAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    '* Return a list of records for the View.
                    dsList = New DataSet
                    ' PlayCallID is compared with "=". When no row matches, the table is present
                    ' but empty rather than Nothing.
                    dadAdapter.Fill(dsList, "pPlayCall")
                End Using
            End Using
        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.GetDataSet" _
                & ": " & "Error retrieving data from table """ & "pPlayCall" & """: " _
                & exException.Message, exException)
        End Try

        '* Return result.
        Return dsList
    End Function
#End Region

#Region "GetRecord"
    '**
    ' * Retrieves a single row from the Database and returns it all as a System.Data.DataSet.
    '*/
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidPlayCallID As Guid) As DataSet
        Dim dsRecord As DataSet

        Try
            '* Define the query.
            Dim strSQL As String = "SELECT " _
                & "[PlayCallID], " _
                & "[PlayCallDescription], " _
                & "[PlayCallIsActive], " _
                & "[PlayCallIsCurrent]" _
                & " FROM [pPlayCall]" _
                & " WHERE [PlayCallID] = @PlayCallID"

            '* Create the database Command object.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                '* Add query parameters.
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

                '* Create the database DataAdapter object.
                Using dadAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    '* Get the record for the View.
                    dsRecord = New DataSet
                    dadAdapter.Fill(dsRecord, "pPlayCall")
                End Using
            End Using
        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.GetRecord" _
                & ": " & "Error retrieving data from table """ & "pPlayCall" & """: " _
                & exException.Message, exException)
        End Try

        '* Return result.
        Return dsRecord
    End Function
#End Region

#Region "GetRecord2"
    '**
    ' * Retrieves matching rows from the Database based on
    ' * the given values and all fields as a System.Data.DataSet.
    '*/
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsRecord As DataSet

        Try
            '* Build the base query and, if required parameters were passed in
            '* as aspParams, create the WHERE clause.
            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String = "SELECT " _
                & "[PlayCallID], " _
                & "[PlayCallDescription], " _
                & "[PlayCallIsActive], " _
                & "[PlayCallIsCurrent]" _
                & " FROM [pPlayCall]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Unlike GetRecordLike, every parameter is compared with "=", strings included, so
                ' a string value must match the stored value exactly.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            '* Create the database Command object.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                '* Add query parameters.
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)

                '* Create the database DataAdapter object.
                Using dadAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    '* Get the record for the View.
                    dsRecord = New DataSet
                    dadAdapter.Fill(dsRecord, "pPlayCall")
                End Using
            End Using
        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.GetRecord" _
                & ": " & "Error retrieving data from table """ & "pPlayCall" & """: " _
                & exException.Message, exException)
        End Try

        '* Return result.
        Return dsRecord
    End Function
#End Region

#Region "GetRecord3"
    '**
    ' * Retrieves matching rows (via LIKE for string values) from the
    ' * Database based on the given values and returns them as a System.Data.DataSet.
    '*/
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsRecord As DataSet

        Try
            '* Build the base query and, if required parameters were passed in
            '* as aspParams, create the WHERE clause using LIKE on each string param.
            Dim lstWhere As New Generic.List(Of String)

            Dim strSQL As String = "SELECT " _
                & "[PlayCallID], " _
                & "[PlayCallDescription], " _
                & "[PlayCallIsActive], " _
                & "[PlayCallIsCurrent]" _
                & " FROM [pPlayCall]"

            For Each spParam As SqlParameter In aspParams
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE here as in GetDataSetLikeSort, but no ORDER BY is added,
                ' so the row order is whatever the server returns.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If (lstWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            '* Create the database Command object.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                '* Add query parameters.
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)

                '* Create the database DataAdapter object.
                Using dadAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    '* Get the record for the View.
                    dsRecord = New DataSet
                    dadAdapter.Fill(dsRecord, "pPlayCall")
                End Using
            End Using
        Catch exThreadAbortException As Threading.ThreadAbortException
            Throw
        Catch exException As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.GetRecord" _
                & ": " & "Error retrieving data from table """ & "pPlayCall" & """: " _
                & exException.Message, exException)
        End Try

        '* Return result.
        Return dsRecord
    End Function
#End Region

#Region "Delete"
    '**
    ' * Deletes a single row from the Database.
    '*/
    Friend Shared Sub Delete(ByVal guidPlayCallID As Guid)
        Try
            '* Setup a command to delete the record.
            Dim strSQL As String = "DELETE FROM [pPlayCall]" _
                & " WHERE [PlayCallID] = @PlayCallID"
            ' This overload owns its connection, so the delete commits on its own and takes no
            ' part in any caller's transaction.
            Using cnDatabase As SqlConnection = New SqlConnection(g_strConnectionString)
                cnDatabase.Open()

                Using cmdCommand As SqlCommand = New SqlCommand(strSQL, cnDatabase)
                    cmdCommand.CommandTimeout = 5
                    cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
                    ' An ID that matches no row deletes nothing and raises no error, because the
                    ' affected-row count is ignored.
                    cmdCommand.ExecuteNonQuery()
                End Using

                '* Close the connection.
                cnDatabase.Close()
            End Using
        Catch _
        ex As Threading.ThreadAbortException
            Throw
        Catch _
        ex As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.Delete" _
                & ": " & "Error deleting data from table """ & "pPlayCall" & """: " _
                & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region "Delete2"
    '**
    ' * Deletes a single row from the Database.
    '*/
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, _
    ByVal guidPlayCallID As Guid)
        Try
            '* Setup a command to delete the record.
            Dim strSQL As String = "DELETE FROM [pPlayCall]" _
                & " WHERE [PlayCallID] = @PlayCallID"
            ' The caller's connection must already be open. No transaction is set, so if the
            ' connection has a pending local transaction, SqlCommand throws instead of running;
            ' use the overload that takes the transaction.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch _
        ex As Threading.ThreadAbortException
            Throw
        Catch _
        ex As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.Delete" _
                & ": " & "Error deleting data from table """ & "pPlayCall" & """: " _
                & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region "Delete3"
    '**
    ' * Deletes a single row from the Database.
    '*/
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidPlayCallID As Guid)
        Try
            '* Setup a command to delete the record.
            Dim strSQL As String = "DELETE FROM [pPlayCall]" _
                & " WHERE [PlayCallID] = @PlayCallID"
            ' stTransaction must belong to scConnection. The delete commits or rolls back with the
            ' caller's transaction.
            Using cmdCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
                cmdCommand.ExecuteNonQuery()
            End Using
        Catch _
        ex As Threading.ThreadAbortException
            Throw
        Catch _
        ex As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.Delete" _
                & ": " & "Error deleting data from table """ & "pPlayCall" & """: " _
                & ex.Message, ex)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Sets a play call record to be the "current" play call i.e. shown on the data entry screen.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub SetActiveCall(ByVal guidPlayCallID As Guid)

        ' One UPDATE touches every row: the row whose PlayCallID equals the argument gets 1 and
        ' every other row gets 0. At most one row is ever current, and there is no moment with two
        ' current rows. An ID that matches no row clears the flag everywhere, the same as
        ' ClearActiveCall.
        Try
            '* Setup a command to update the record.
            Dim strSql As String = "UPDATE [pPlayCall] SET [PlayCallIsCurrent] = CASE [PlayCallID] WHEN @PlayCallID THEN 1 ELSE 0 END"
            ' This opens its own connection from g_strConnectionString, so the update commits at
            ' once and never joins a caller's transaction.
            Using cnDatabase As SqlConnection = New SqlConnection(g_strConnectionString)
                cnDatabase.Open()

                Using cmdCommand As SqlCommand = New SqlCommand(strSql, cnDatabase)
                    ' Only one second is allowed here, not five as elsewhere. A slow or blocked
                    ' update throws and comes back as the ApplicationException below. Being a
                    ' single statement, it changes either every row or none.
                    cmdCommand.CommandTimeout = 1
                    cmdCommand.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
                    cmdCommand.ExecuteNonQuery()
                End Using

                '* Close the connection.
                cnDatabase.Close()
            End Using
        Catch _
        ex As Threading.ThreadAbortException
            Throw
        Catch _
        ex As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.SetActiveCall" _
                & ": " & "Error updating record in table """ & "pPlayCall" & """: " _
                & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the "IsCurrent" flag on all play call records.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub ClearActiveCall()

        Try
            '* Setup a command to update the record.
            Dim strSql As String = "UPDATE [pPlayCall] SET [PlayCallIsCurrent] = 0"
            Using cnDatabase As SqlConnection = New SqlConnection(g_strConnectionString)
                cnDatabase.Open()

                Using cmdCommand As SqlCommand = New SqlCommand(strSql, cnDatabase)
                    cmdCommand.CommandTimeout = 1
                    cmdCommand.ExecuteNonQuery()
                End Using

                '* Close the connection.
                cnDatabase.Close()
            End Using
        Catch _
        ex As Threading.ThreadAbortException
            Throw
        Catch _
        ex As Exception
            '* Setup exception.
            Throw New ApplicationException("clsDbpPlayCall.ClearActiveCall" _
                & ": " & "Error updating record in table """ & "pPlayCall" & """: " _
                & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
