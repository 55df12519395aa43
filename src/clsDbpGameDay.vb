'table-level class
Partial Friend NotInheritable Class clsDbpGameDay

#Region "Insert"
    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns. Returns the new record's GameDayID value.</summary>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    ''' <returns>Value for GameDayID column</returns>
    Friend Shared Function Insert( _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
) As Guid

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try
            ' The key is generated in code before the connection opens, so the caller receives the
            ' same value that was written without a read-back. If the insert fails, the wrapped
            ' exception propagates and this value is never returned.
            Insert = Guid.NewGuid()

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cm As New SqlClient.SqlCommand(strSQL, cn)
                    ' Five seconds replaces the SqlClient default of 30. A blocked or slow
                    ' statement ends with a timeout exception, which is wrapped below.
                    cm.CommandTimeout = 5
                    cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = Insert
                    cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                    cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                    ' SqlDbType.Date keeps only the calendar date, so any time of day in
                    ' dtGameDayDate is not stored.
                    cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                    cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                    cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                    cm.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' ThreadAbortException is re-raised unchanged so that an abort is not turned into the
            ' ApplicationException below.
            Throw
        Catch ex As System.Exception
            ' Every other failure, including a failed open, a timeout or a server error, surfaces
            ' as an ApplicationException with the original as InnerException.
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns.</summary>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Insert( _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cm As New SqlClient.SqlCommand(strSQL, cn)
                    cm.CommandTimeout = 5
                    ' The caller chooses the key, and this method sends it without checking it.
                    cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                    cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                    cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                    cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                    cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                    cm.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns. Returns the new record's GameDayID value.</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    ''' <returns>Value for GameDayID column</returns>
    Friend Shared Function Insert( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
) As Guid

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try
            ' The key is generated in code, as in the overload that opens its own connection, so
            ' no read-back is needed.
            Insert = Guid.NewGuid()

            ' scConnection must already be open. It is not opened, closed or disposed here, so it
            ' stays usable by the caller after return.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = Insert
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns.</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Insert( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try

            ' The caller owns the open scConnection and it is left open. The key in guidGameDayID
            ' is sent as given.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns. Returns the new record's GameDayID value.</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="stTransaction">SqlTransaction object</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    ''' <returns>Value for GameDayID column</returns>
    Friend Shared Function Insert( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal stTransaction As SqlClient.SqlTransaction, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
) As Guid

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try
            ' The key is generated in code before the statement runs within stTransaction.
            Insert = Guid.NewGuid()

            ' stTransaction must belong to scConnection. A failure here does not roll the
            ' transaction back; commit or rollback is left to the caller, and the returned key
            ' exists only once the caller commits.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = Insert
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>Insert a record into the table "pGameDay" using values for all columns except initialized columns.</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="stTransaction">SqlTransaction object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Insert( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal stTransaction As SqlClient.SqlTransaction, _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        Const strSQL As String = "INSERT INTO [pGameDay] ([GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]) VALUES (@GameDayID, @GameDayHomeClub, @GameDayOppositionClub, @GameDayDate, @GameDayCurrentQuarter, @GameDayActive)"

        Try

            ' The insert runs inside the caller's transaction on the caller's open connection, and
            ' neither is ended here.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Insert: Error inserting record to table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub
#End Region

#Region "Update"
    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Update( _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        ' All five data columns are overwritten, so every argument must carry the value to keep.
        ' The ParamArray overload changes only the columns given.
        Const strSQL As String = "UPDATE [pGameDay] SET [GameDayHomeClub] = @GameDayHomeClub, [GameDayOppositionClub] = @GameDayOppositionClub, [GameDayDate] = @GameDayDate, [GameDayCurrentQuarter] = @GameDayCurrentQuarter, [GameDayActive] = @GameDayActive WHERE [GameDayID] = @GameDayID"

        Try

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cm As New SqlClient.SqlCommand(strSQL, cn)
                    cm.CommandTimeout = 5
                    cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                    cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                    cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                    cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                    cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                    ' The rows-affected count is ignored. An unknown guidGameDayID updates nothing
                    ' and raises no error.
                    cm.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' Failures surface as an ApplicationException with the original as InnerException,
            ' while ThreadAbortException above passes through unwrapped.
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="aspParams">Array of SqlClient.SqlParameter parameter objects (need not be in any order)</param>
    ''' <remarks>
    ''' This method may be used with optional parameters as illustrated in the following example.
    ''' Update cProduct, Guid.NewGuid(), _
    '''    new SqlClient.SqlParameter("@ProductName", "Spark Plug"), _
    '''    new SqlClient.SqlParameter("@ProductNotes", SqlDbType.NVarChar, "This item is out of stock and will be discontinued."), _
    '''    new SqlClient.SqlParameter("Param3", ...), _
    '''    ... any number of optional parameters ...
    ''' </remarks>
    Friend Shared Sub Update( _
ByVal guidGameDayID As Guid, _
ParamArray ByVal aspParams() As SqlClient.SqlParameter _
)

        Dim strParamList As New List(Of String)
        Dim strSQL As String
        Dim spCurrent As SqlClient.SqlParameter

        Try

            ' Each parameter name serves as both the column name and its placeholder, so after the
            ' "@" is removed it must match a pGameDay column. For example, "@GameDayActive" yields
            ' "[GameDayActive] = @GameDayActive", and the SET list follows the order of aspParams.
            For Each spCurrent In aspParams
                ' Without the leading "@" the placeholder would be read as a column name, so such
                ' a name is rejected before any SQL is built. The check throws inside Try, so the
                ' caller receives it wrapped as an ApplicationException.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                strParamList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' If aspParams is empty, the SET list is empty and the statement cannot be parsed, so
            ' the call fails on the server and is reported through the catch below. The WHERE
            ' clause always uses @GameDayID, so the key parameter is added separately from
            ' aspParams.
            strSQL = "UPDATE [pGameDay] SET " & String.Join(", ", strParamList.ToArray()) & " WHERE [GameDayID] = @GameDayID"

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cm As New SqlClient.SqlCommand(strSQL, cn)
                    cm.CommandTimeout = 5
                    cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    ' AddRange attaches the caller's own SqlParameter objects rather than copies.
                    ' SqlClient allows a parameter in only one collection at a time.
                    cm.Parameters.AddRange(aspParams)
                    ' The rows-affected count is ignored. An unknown guidGameDayID updates nothing
                    ' and raises no error.
                    cm.ExecuteNonQuery()
                End Using
                cn.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Update( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        Const strSQL As String = "UPDATE [pGameDay] SET [GameDayHomeClub] = @GameDayHomeClub, [GameDayOppositionClub] = @GameDayOppositionClub, [GameDayDate] = @GameDayDate, [GameDayCurrentQuarter] = @GameDayCurrentQuarter, [GameDayActive] = @GameDayActive WHERE [GameDayID] = @GameDayID"

        Try

            ' The caller owns the open scConnection, and it is left open after the update.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                ' An unknown guidGameDayID affects no rows and raises no error.
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="aspParams">Array of SqlClient.SqlParameter parameter objects (need not be in any order)</param>
    ''' <remarks>
    ''' This method may be used with optional parameters as illustrated in the following example.
    ''' Update cProduct, Guid.NewGuid(), _
    '''    new SqlClient.SqlParameter("@ProductName", "Spark Plug"), _
    '''    new SqlClient.SqlParameter("@ProductNotes", SqlDbType.NVarChar, "This item is out of stock and will be discontinued."), _
    '''    new SqlClient.SqlParameter("Param3", ...), _
    '''    ... any number of optional parameters ...
    ''' </remarks>
    Friend Shared Sub Update( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal guidGameDayID As Guid, _
ParamArray ByVal aspParams() As SqlClient.SqlParameter _
)

        Dim strParamList As New List(Of String)
        Dim strSQL As String
        Dim spCurrent As SqlClient.SqlParameter

        Try

            ' This follows the same column-naming rule as the overload without a connection: the
            ' name after "@" must be a pGameDay column.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                strParamList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' An empty aspParams produces a statement with nothing after SET, which fails on the
            ' server.
            strSQL = "UPDATE [pGameDay] SET " & String.Join(", ", strParamList.ToArray()) & " WHERE [GameDayID] = @GameDayID"

            Using cm As New SqlClient.SqlCommand(strSQL, scConnection)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                ' The caller's SqlParameter objects are attached here as they are, so they are
                ' held by this command's collection.
                cm.Parameters.AddRange(aspParams)
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="stTransaction">SqlTransaction object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="guidGameDayHomeClub">Value for column GameDayHomeClub</param>
    ''' <param name="guidGameDayOppositionClub">Value for column GameDayOppositionClub</param>
    ''' <param name="dtGameDayDate">Value for column GameDayDate</param>
    ''' <param name="intGameDayCurrentQuarter">Value for column GameDayCurrentQuarter</param>
    ''' <param name="blnGameDayActive">Value for column GameDayActive</param>
    Friend Shared Sub Update( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal stTransaction As SqlClient.SqlTransaction, _
ByVal guidGameDayID As Guid, _
ByVal guidGameDayHomeClub As Guid, _
ByVal guidGameDayOppositionClub As Guid, _
ByVal dtGameDayDate As Date, _
ByVal intGameDayCurrentQuarter As Integer, _
ByVal blnGameDayActive As Boolean _
)

        Const strSQL As String = "UPDATE [pGameDay] SET [GameDayHomeClub] = @GameDayHomeClub, [GameDayOppositionClub] = @GameDayOppositionClub, [GameDayDate] = @GameDayDate, [GameDayCurrentQuarter] = @GameDayCurrentQuarter, [GameDayActive] = @GameDayActive WHERE [GameDayID] = @GameDayID"

        Try

            ' stTransaction must belong to scConnection. A failed update does not roll the
            ' transaction back here.
            Using cm As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                cm.Parameters.Add("@GameDayHomeClub", SqlDbType.UniqueIdentifier).Value = guidGameDayHomeClub
                cm.Parameters.Add("@GameDayOppositionClub", SqlDbType.UniqueIdentifier).Value = guidGameDayOppositionClub
                cm.Parameters.Add("@GameDayDate", SqlDbType.Date).Value = dtGameDayDate
                cm.Parameters.Add("@GameDayCurrentQuarter", SqlDbType.Int).Value = intGameDayCurrentQuarter
                cm.Parameters.Add("@GameDayActive", SqlDbType.Bit).Value = blnGameDayActive
                ' The rows-affected count is ignored, so a missing key is silent.
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>Updates a record in the table "pGameDay"</summary>
    ''' <param name="scConnection">SqlConnection object</param>
    ''' <param name="stTransaction">SqlTransaction object</param>
    ''' <param name="guidGameDayID">Value for column GameDayID</param>
    ''' <param name="aspParams">Array of SqlClient.SqlParameter parameter objects (need not be in any order)</param>
    ''' <remarks>
    ''' This method may be used with optional parameters as illustrated in the following example.
    ''' Update cProduct, Guid.NewGuid(), _
    '''    new SqlClient.SqlParameter("@ProductName", "Spark Plug"), _
    '''    new SqlClient.SqlParameter("@ProductNotes", SqlDbType.NVarChar, "This item is out of stock and will be discontinued."), _
    '''    new SqlClient.SqlParameter("Param3", ...), _
    '''    ... any number of optional parameters ...
    ''' </remarks>
    Friend Shared Sub Update( _
ByVal scConnection As SqlClient.SqlConnection, _
ByVal stTransaction As SqlClient.SqlTransaction, _
ByVal guidGameDayID As Guid, _
ParamArray ByVal aspParams() As SqlClient.SqlParameter _
)

        Dim strParamList As New List(Of String)
        Dim strSQL As String
        Dim spCurrent As SqlClient.SqlParameter

        Try

            ' This follows the same column-naming rule as the other ParamArray overloads, and here
            ' the update joins the caller's transaction.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                strParamList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' As in the other overloads, an empty aspParams makes the statement unparseable.
            strSQL = "UPDATE [pGameDay] SET " & String.Join(", ", strParamList.ToArray()) & " WHERE [GameDayID] = @GameDayID"

            Using cm As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cm.CommandTimeout = 5
                cm.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                ' The caller's parameter objects join this command's collection as they are.
                cm.Parameters.AddRange(aspParams)
                cm.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbpGameDay.Update: Error updating record in table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Sub
#End Region

#Region "Select"

    Friend Shared Function GetDataRow() As clsDbpGameDay.clsDrpGameDay

        ' The result stays Nothing when the table is empty.
        GetDataRow = Nothing

        ' The query has no WHERE or ORDER BY, so the whole table is read and the row returned is
        ' whichever one SQL Server sends first. Callers get a row, not a particular one.
        Const strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

        Try

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)
                cn.Open()
                Using cm As New SqlClient.SqlCommand(strSQL, cn)
                    cm.CommandTimeout = 5
                    Using da As New SqlClient.SqlDataAdapter(cm)
                        Using dt As New clsDbpGameDay.clsDtpGameDay
                            da.Fill(dt)
                            ' DirectCast throws unless clsDtpGameDay builds its rows as
                            ' clsDrpGameDay, and that failure is wrapped below.
                            If dt.Rows.Count > 0 Then GetDataRow = DirectCast(dt.Rows(0), clsDbpGameDay.clsDrpGameDay)
                        End Using
                    End Using
                End Using
                cn.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' The same wrapping applies here, including a failed DirectCast of the first row.
            Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
        End Try

    End Function

#End Region


End Class
