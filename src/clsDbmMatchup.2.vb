Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbmMatchup




    ''' <summary>GetDataRowLike - Creates a new a LIKE search based on parameteres supplied.</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataRow) Resulting DataRow containing the values from the row found from the 
    ''' DB, or Nothing if not found.</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbmMatchup.clsDrmMatchup
        ' Stays Nothing when no row matches; that is the not-found result, not an error.
        Dim drmMatchup As clsDbmMatchup.clsDrmMatchup = Nothing

        Try
            ' There is one condition per parameter, joined with AND; with no parameters there is
            ' no WHERE and every row is searched. The column name is the parameter name with its
            ' '@' trimmed, and Chr(91) and Chr(93) are the brackets. So "@MatchupTag" yields
            ' "[MatchupTag] LIKE @MatchupTag" for a string value and "[MatchupTag] = @MatchupTag"
            ' otherwise. Every parameter name must therefore name a column of mMatchup.
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"

            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' If the value is a string then use the LIKE parameter, otherwise use the normal "=" comparison.
                If TypeOf (sParam.Value) Is String Then

                    ' Add the parameter name to the Where clause as a LIKE comparison.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " LIKE " + sParam.ParameterName)

                Else
                    ' Add the parameter name to the Where clause.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

                End If

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If

            ' Create and fill the data set.
            Using cmdAny As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAny.CommandTimeout = 5

                ' Add parameters.
                cmdAny.Parameters.AddRange(aspParams)

                ' The caller's SqlParameter objects now belong to this command's collection. A
                ' SqlParameter can sit in only one collection at a time, so callers should build
                ' fresh parameters for each call rather than reuse them.
                Using daAny As New SqlDataAdapter(cmdAny)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Using dtAny As New clsDbmMatchup.clsDtmMatchup
                        ' Fill opens scConnection if it is closed and closes it again afterwards.
                        ' A connection that was already open is left open, so the caller keeps
                        ' ownership of it.
                        daAny.Fill(dtAny)

                        ' Return first row.
                        If dtAny.Rows.Count > 0 Then
                            ' Only the first row is returned, even when several match. There is no
                            ' ORDER BY here, and LIKE patterns can match many rows, so SQL Server
                            ' decides which row comes first. The cast succeeds only if
                            ' clsDtmMatchup builds its rows as clsDrmMatchup.
                            drmMatchup = CType(dtAny.Rows(0), clsDbmMatchup.clsDrmMatchup)
                        End If
                    End Using        'dtAny

                End Using        'daAny

            End Using        ' cmdAny

        Catch ex As System.Threading.ThreadAbortException
            ' Caught ahead of the general handler so that it is rethrown with its own type instead
            ' of being wrapped. The runtime raises it again at the end of the catch in any case.
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            ' Every other failure reaches the caller as an ApplicationException that holds the
            ' original error as InnerException and repeats its message. This includes the '@' name
            ' check above.
            Throw New ApplicationException("clsDbmMatchup.GetDataRow: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

        Return drmMatchup

    End Function        ' GetDataRowLike()

    ''' <summary>GetDataRow - Creates a new a DataRow with values from the DB based on the primary key fields.</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="guidMatchupID">(Guid) Criteria for field MatchupID.</param>
    ''' <returns>(DataRow) Resulting DataRow containing the values from the row found from the 
    ''' DB, or Nothing if not found.</returns>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
        , ByVal guidMatchupID As System.Guid _
    ) As clsDbmMatchup.clsDrmMatchup
        ' Stays Nothing when no row has this MatchupID.
        Dim drmMatchup As clsDbmMatchup.clsDrmMatchup = Nothing

        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE MatchupID = @MatchupID
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE [MatchupID] = @MatchupID"

            ' Create and fill the data set.
            Using cmdOne As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdOne.CommandTimeout = 5

                ' Add parameters.
                cmdOne.Parameters.AddWithValue("@MatchupID", guidMatchupID)


                ' AddWithValue infers the parameter type from the Guid, so MatchupID is compared
                ' as a uniqueidentifier.
                Using daOne As New SqlDataAdapter(cmdOne)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Using dtOne As New clsDbmMatchup.clsDtmMatchup
                        daOne.Fill(dtOne)

                        ' Return first row.
                        If dtOne.Rows.Count > 0 Then
                            ' If more than one row has this MatchupID, only the first is returned.
                            drmMatchup = CType(dtOne.Rows(0), clsDbmMatchup.clsDrmMatchup)
                        End If
                    End Using        'dtOne

                End Using        'daOne

            End Using        ' cmdOne

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataRow: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

        Return drmMatchup

    End Function        ' GetDataRow()

    ''' <summary>GetDataTable - Creates a new a DataTable with data retrieved from the DB following all macro rules.</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the DB.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbmMatchup.clsDtmMatchup

        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtMatchupAll As New clsDbmMatchup.clsDtmMatchup
                    ' A query that finds no rows still yields an empty table, never Nothing.
                    daAll.Fill(dtMatchupAll)

                    ' The table is not disposed here because it is handed to the caller, who owns
                    ' it. The adapter and command are disposed as Return leaves their Using
                    ' blocks.
                    Return dtMatchupAll

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTable()

    ''' <summary>GetDataTableSort - Creates a new a DataTable with data retrieved from the DB following all macro rules.</summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the DB.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbmMatchup.clsDtmMatchup

        ' CheckOrderBy runs while the statement string is built, before any command exists. So an
        ' empty, Nothing or malformed sort fails without touching the database, wrapped by the
        ' handler below. Callers who want no sorting should use GetDataTable instead.
        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] ORDER BY " + CheckOrderBy(strOrderBy)

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtMatchupAll As New clsDbmMatchup.clsDtmMatchup
                    daAll.Fill(dtMatchupAll)

                    ' The table is returned undisposed for the caller to own; only the adapter and
                    ' command are disposed here.
                    Return dtMatchupAll

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTableSort()

    ''' <summary>GetDataTable - Creates a new a DataTable with values from the DB based on any
    ''' search parameter passed on the aspParams parameters. This function allows to create queries
    ''' based on any field on the table. For example if wanted to search on field1: 
    ''' objIDB.GetDataTable( scConn, new scConn("@Field1", "Value1") ).</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the 
    ''' DB matching the criteria.</returns>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbmMatchup.clsDtmMatchup

        Try
            ' Unlike the Like variants, every parameter uses "=", even for string values, so '%'
            ' and '_' in a value are compared literally. An empty parameter array leaves out the
            ' WHERE and returns every row.
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"


            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' Add the parameter name to the Where clause.
                xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If


            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                ' Add parameters.
                cmdAll.Parameters.AddRange(aspParams)

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtAny As New clsDbmMatchup.clsDtmMatchup
                    daAll.Fill(dtAny)

                    Return dtAny

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTable()

    ''' <summary>GetDataTableSort - Creates a new a DataTable with values from the DB based on any
    ''' search parameter passed on the aspParams parameters. This function allows to create queries
    ''' based on any field on the table. For example if wanted to search on field1: 
    ''' objIDB.GetDataTableSort( strOrderBy, scConn, new scConn("@Field1", "Value1") ).</summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the 
    ''' DB matching the criteria.</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbmMatchup.clsDtmMatchup

        Try
            ' Same "=" rule as GetDataTable: string values get no LIKE and wildcards are compared
            ' literally.
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"


            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' Add the parameter name to the Where clause.
                xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If

            ' This must follow the WHERE clause, because SQL Server rejects ORDER BY placed before
            ' WHERE. A bad sort is refused here, after the '@' checks on the parameters have
            ' already passed.
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                ' Add parameters.
                cmdAll.Parameters.AddRange(aspParams)

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtAny As New clsDbmMatchup.clsDtmMatchup
                    daAll.Fill(dtAny)

                    Return dtAny

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTableSort()

    ''' <summary>GetDataTableLike - Creates a new a DataTable with values from the DB based on any
    ''' search parameter passed on the aspParams parameters performing a "LIKE" query for string parameters. 
    ''' This function allows to create queries based on any field on the table. 
    ''' </summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the 
    ''' DB matching the criteria.</returns>
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbmMatchup.clsDtmMatchup

        Try
            ' String values get LIKE and all other values get "=". A value of Nothing or
            ' DBNull.Value is not a String, so it gets "=". No wildcard is added here: the caller
            ' supplies it, so a value of "Home%" matches tags starting with "Home".
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"


            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' If the value is a string then use the LIKE parameter, otherwise use the normal "=" comparison.
                If TypeOf (sParam.Value) Is String Then

                    ' Add the parameter name to the Where clause as a LIKE comparison.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " LIKE " + sParam.ParameterName)

                Else
                    ' Add the parameter name to the Where clause.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

                End If

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If


            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                ' Add parameters.
                cmdAll.Parameters.AddRange(aspParams)

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtAny As New clsDbmMatchup.clsDtmMatchup
                    daAll.Fill(dtAny)

                    ' An empty result gives a table with zero rows, not Nothing.
                    Return dtAny

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTableLike()

    ''' <summary>GetDataTableLikeSort - Creates a new a DataTable with values from the DB based on any
    ''' search parameter passed on the aspParams parameters performing a "LIKE" query for string parameters. 
    ''' This function allows to create queries based on any field on the table. 
    ''' </summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the 
    ''' DB matching the criteria.</returns>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbmMatchup.clsDtmMatchup

        Try
            ' String values get LIKE and all other values get "=", with wildcards supplied by the
            ' caller, exactly as in GetDataTableLike.
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"


            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' If the value is a string then use the LIKE parameter, otherwise use the normal "=" comparison.
                If TypeOf (sParam.Value) Is String Then

                    ' Add the parameter name to the Where clause as a LIKE comparison.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " LIKE " + sParam.ParameterName)

                Else
                    ' Add the parameter name to the Where clause.
                    xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

                End If

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If

            ' This must follow the WHERE clause. CheckOrderBy throws on an empty or malformed sort
            ' before any command is created.
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                ' Add parameters.
                cmdAll.Parameters.AddRange(aspParams)

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtAny As New clsDbmMatchup.clsDtmMatchup
                    daAll.Fill(dtAny)

                    Return dtAny

                End Using        'daAll

            End Using        ' cmdAll

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTableLikeSort()

    ''' <summary>GetDataTable - Creates a new a DataTable with values from the DB based on the primary
    ''' key fields in the table.</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="guidMatchupID">(Guid) Criteria for field MatchupID.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the DB.</returns>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
        , ByVal guidMatchupID As System.Guid _
    ) As clsDbmMatchup.clsDtmMatchup

        ' This returns a table rather than a row, so an unknown MatchupID gives an empty table
        ' instead of Nothing.
        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE MatchupID = @MatchupID
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE [MatchupID] = @MatchupID"

            ' Create and fill the data set.
            Using cmdOne As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdOne.CommandTimeout = 5

                ' Add parameters.
                cmdOne.Parameters.AddWithValue("@MatchupID", guidMatchupID)

                Using daOne As New SqlDataAdapter(cmdOne)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtOne As New clsDbmMatchup.clsDtmMatchup
                    daOne.Fill(dtOne)

                    Return dtOne

                End Using        'daOne

            End Using        ' cmdOne

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTable()

    ''' <summary>GetDataTableSort - Creates a new a DataTable with values from the DB based on the primary
    ''' key fields in the table.</summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="guidMatchupID">(Guid) Criteria for field MatchupID.</param>
    ''' <returns>(DataTable) Resulting DataTable containing the rows found from the DB.</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String _
        , ByVal scConnection As SqlConnection _
        , ByVal guidMatchupID As System.Guid _
    ) As clsDbmMatchup.clsDtmMatchup

        ' Every returned row shares the same MatchupID, so the sort only decides the order among
        ' those rows. An invalid sort throws before the command is built.
        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE MatchupID = @MatchupID
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE [MatchupID] = @MatchupID ORDER BY " + CheckOrderBy(strOrderBy)

            ' Create and fill the data set.
            Using cmdOne As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdOne.CommandTimeout = 5

                ' Add parameters.
                cmdOne.Parameters.AddWithValue("@MatchupID", guidMatchupID)

                Using daOne As New SqlDataAdapter(cmdOne)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dtOne As New clsDbmMatchup.clsDtmMatchup
                    daOne.Fill(dtOne)

                    Return dtOne

                End Using        'daOne

            End Using        ' cmdOne

        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataTableSort()

    ''' <summary>GetDataSet - Creates a new a DataSet with data retrieved from the DB following all macro rules.</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <returns>(DataSet) Resulting DataSet containing the rows found from the DB.
    ''' The returned DataSet contains a table named "mMatchup" in its first item containing the data.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dsMatchupAll As New DataSet
                    ' Fill creates a table named "mMatchup" in the new DataSet. It is a plain
                    ' DataTable with columns taken from the result, not a clsDtmMatchup, so read
                    ' it as Tables("mMatchup") or Tables(0).
                    daAll.Fill(dsMatchupAll, "mMatchup")

                    Return dsMatchupAll

                End Using        'daAll

            End Using        ' cmdAll


        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataSet()

    ''' <summary>GetDataSetSort - Creates a new a DataSet with data retrieved from the DB following all macro rules.</summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <returns>(DataSet) Resulting DataSet containing the rows found from the DB.
    ''' The returned DataSet contains a table named "mMatchup" in its first item containing the data.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

        ' The sort is checked while the statement is built, so a bad sort fails before any command
        ' is created or the connection is used.
        Try
            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] ORDER BY " + CheckOrderBy(strOrderBy)

            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dsMatchupAll As New DataSet
                    ' As in GetDataSet, the filled table is a plain DataTable named "mMatchup" and
                    ' the DataSet is handed to the caller undisposed.
                    daAll.Fill(dsMatchupAll, "mMatchup")

                    Return dsMatchupAll

                End Using        'daAll

            End Using        ' cmdAll


        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataSetSort()

    ''' <summary>GetDataSet - Creates a new a DataSet with values from the DB based on any
    ''' search parameter passed on the aspParams parameters. This function allows to create queries
    ''' based on any field on the table. For example if wanted to search on field1: 
    ''' objIDB.GetDataSet( scConn, new scConn("@Field1", "Value1") ).</summary>
    ''' <param name="scConnection">(SqlConnection) SQL Connection object.</param>
    ''' <param name="aspParams">(SqlParameter[]) Parameters collection.</param>
    ''' <returns>(DataSet) Resulting DataSet containing the rows found from the DB matching the 
    ''' criteria. The returned DataSet contains a table named "mMatchup" in 
    ''' its first item containing the data.</returns>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection _
        , ByVal ParamArray aspParams() As SqlParameter _
    ) As DataSet

        Try
            ' Same "=" rule as GetDataTable; an empty parameter array returns every row.
            Dim xstrWhere As New List(Of String)

            ' Create SELECT statement: SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]
            Dim strSelect As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"


            ' Iterate through each parameter.
            For Each sParam As SqlParameter In aspParams

                ' Make sure the parameter name starts with @ symbol.
                If sParam.ParameterName.StartsWith("@") = False Then _
                   Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + sParam.ParameterName)

                ' Add the parameter name to the Where clause.
                xstrWhere.Add(Chr(91) + sParam.ParameterName.Trim(New Char() {"@"c}) + Chr(93) + " = " + sParam.ParameterName)

            Next

            ' Build Where clause based on the parameters defined for this search.
            If xstrWhere.Count > 0 Then

                ' Add WHERE clause
                strSelect += " WHERE " + Join(xstrWhere.ToArray(), " AND ")

            End If


            ' Create and fill the data set.
            Using cmdAll As New SqlCommand(strSelect, scConnection)

                ' Set timeout to 5 seconds.
                cmdAll.CommandTimeout = 5

                ' Add parameters.
                cmdAll.Parameters.AddRange(aspParams)

                Using daAll As New SqlDataAdapter(cmdAll)

                    ' Use base class' connection and Fill table method to load the records into a the DataTable.
                    Dim dsAny As New DataSet
                    ' As in GetDataSet, the result is a plain DataTable named "mMatchup" rather
                    ' than a clsDtmMatchup; zero matches still give an empty table.
                    daAll.Fill(dsAny, "mMatchup")

                    Return dsAny

                End Using        'daAll

            End Using        ' cmdAll


        Catch ex As System.Threading.ThreadAbortException
            Throw    ' Do not log this type of exception. It is thrown by Response.Redirect.
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " + ex.Message, ex)
        End Try

    End Function        ' GetDataSet()

    ''' <summary>CheckOrderBy - Makes sure the ORDER BY clause holds only column names, each with an optional ASC or DESC.</summary>
    ''' <param name="strOrderBy">(String) ORDER BY sql statement.</param>
    ''' <returns>(String) The unchanged ORDER BY statement.</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Each comma-separated item is checked on its own. Nothing becomes an empty string, which
        ' fails the pattern. So a missing, empty or trailing-comma sort (for example
        ' "MatchupTag,") is refused rather than leaving "ORDER BY " with nothing after it.
        For Each strItem As String In If(strOrderBy, "").Split(","c)
            ' An item passes if it is one name, either bare (word characters) or in brackets
            ' (anything except "]"). The name may have one "name." prefix and may be followed by
            ' ASC or DESC in any case. "[MatchupPosition] desc, MatchupTag" passes;
            ' "LEN(MatchupTag)" and "MatchupTag DESC DESC" fail.
            If Not Regex.IsMatch(strItem, "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then _
                Throw New ApplicationException("Invalid ORDER BY clause: " + strOrderBy)
        Next
        ' The input comes back unchanged and is appended to the SQL text as is. This pattern is
        ' therefore the only limit on what follows ORDER BY, so widen it with care.
        Return strOrderBy
    End Function        ' CheckOrderBy()

End Class
