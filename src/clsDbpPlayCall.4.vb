' Reads the pPlayCall table from SQL Server and returns the results as a single typed row, a typed
' table, or an untyped DataSet. Every method selects the same four columns and may add either a
' WHERE clause built from SqlParameter names or a fixed PlayCallID filter, and the Sort variants
' also append an ORDER BY. Each method runs its query through a SqlDataAdapter on the connection
' the caller passes in. Parameter-array filters turn "@Name" into column [Name] and join the
' conditions with AND, and the Like variants compare string values with LIKE instead of equality.
' ThreadAbortException passes through unchanged, and any other failure is wrapped in an
' ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbpPlayCall

#Region "Get Data Row Methods"
''' <summary>
''' Returns the first row that satisfies every parameter, or Nothing when no row matches. String
''' values are compared with LIKE and all other values with equality. There is no ORDER BY, so when
''' several rows match, the server decides which one comes first.
''' </summary>
Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrpPlayCall

    ' Stays Nothing unless Fill yields at least one row, so an empty result returns Nothing
    ' instead of throwing.
    Dim drpFound As clsDrpPlayCall = Nothing

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        ' The column list is fixed here and is the same in every method of this class.
        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        ' Each parameter name also serves as the column name, so "@PlayCallDescription" becomes
        ' column [PlayCallDescription], compared against that same placeholder.
        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                ' This check runs before any SQL is sent. Because it throws inside the Try, the
                ' general Catch below wraps it in a second ApplicationException with the retrieval
                ' prefix.
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            ' Only String values get LIKE, so any wildcards must be in the value itself. For
            ' example, "Pass%" produces "[PlayCallDescription] LIKE @PlayCallDescription" and
            ' matches descriptions that start with "Pass". Booleans, Guids and other types use
            ' equality.
            If TypeOf sp.Value Is String Then
                ' Trim removes '@' from both ends of the name, not only the leading one, to form
                ' the bracketed column name.
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
            Else
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            End If
        Next

        ' Conditions are joined with AND, so two parameters give " WHERE [PlayCallDescription]
        ' LIKE @PlayCallDescription AND [PlayCallIsActive] = @PlayCallIsActive". An empty
        ' ParamArray adds no WHERE, so the whole table is read and its first row returned.
        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            ' Timeout is five seconds; a slower query raises a SqlException, which the general
            ' Catch wraps.
            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            ' AddRange above put the caller's SqlParameter objects into this command's collection.
            ' SqlParameterCollection refuses a parameter that another collection already holds, so
            ' callers should pass new instances on each call. Fill opens the connection if it is
            ' closed and closes it again afterwards, and leaves an already-open connection open.
            Using daTemp As New SqlDataAdapter(cmdTemp)

                ' Fill loads the matching rows into this typed table, and its rows are cast to
                ' clsDrpPlayCall below.
                Using dtbTemp As New clsDbpPlayCall.clsDtpPlayCall

                    ' fill from this table object
                    daTemp.Fill(dtbTemp)

                    If dtbTemp.Rows.Count > 0 Then

                        ' Only the first row is kept, and any further matches are ignored.
                        drpFound = CType(dtbTemp.Rows(0), clsDbpPlayCall.clsDrpPlayCall)

                    End If

                End Using

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        ' Rethrown as-is so a thread abort is not wrapped. This Catch has to stay ahead of the
        ' general one, which would otherwise catch it first.
        Throw

    Catch ex As Exception

        ' Wraps the failure, adding the original message to the text and keeping the exception as
        ' InnerException.
        Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

    ' Nothing when no row matched.
    Return drpFound

End Function
''' <summary>
''' Looks up a row by PlayCallID with a fixed parameterised query and returns the first row found,
''' or Nothing.
''' </summary>
Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidPlayCallID As Guid) As clsDrpPlayCall

    Dim drpFound As clsDrpPlayCall = Nothing

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

            ' The Guid added by AddWithValue above is sent as a uniqueidentifier because its type
            ' is inferred from the value.
            Using daTemp As New SqlDataAdapter(cmdTemp)

                Using dtbTemp As New clsDtpPlayCall

                    ' fill from this table object
                    daTemp.Fill(dtbTemp)

                    ' When no row has this id, the table is empty and the result stays Nothing.
                    If dtbTemp.Rows.Count > 0 Then

                        drpFound = CType(dtbTemp.Rows(0), clsDrpPlayCall)

                    End If

                End Using

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

    Return drpFound

End Function
#End Region

#Region "Get Data Table Methods"
''' <summary>
''' Reads the whole table with no filter and no ordering.
''' </summary>
Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            Using daTemp As New SqlDataAdapter(cmdTemp)

                ' Not wrapped in Using because the table is returned to the caller, who owns it
                ' from then on. Return still disposes the adapter and command as it leaves their
                ' Using blocks.
                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Reads the whole table sorted by strOrderBy, which is appended as raw text after ORDER BY, for
''' example "[PlayCallDescription] DESC". An empty string leaves ORDER BY with nothing after it; SQL
''' Server rejects that, and the Catch wraps the error.
''' </summary>
Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] ORDER BY " & strOrderBy

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            ' Unlike the Like variants, a string value here must match exactly, and '%' in it is
            ' treated as a literal character.
            strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        Next

        ' With no parameters the query stays unfiltered; with one, for example @PlayCallIsActive =
        ' True, it reads " WHERE [PlayCallIsActive] = @PlayCallIsActive".
        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Applies the same equality filter as the parameter overload of GetDataTable, then sorts the
''' result by strOrderBy.
''' </summary>
Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        Next

        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")
        ' ORDER BY has to follow the WHERE clause, so it is appended only after the filter text is
        ' complete.
        strSQL &= " ORDER BY " & strOrderBy

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Returns every matching row, not only the first one. String values use LIKE with caller-supplied
''' wildcards, and other values use equality.
''' </summary>
Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            ' The operator is chosen per parameter, so one call can mix LIKE on the description
            ' with equality on a Boolean flag.
            If TypeOf sp.Value Is String Then
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
            Else
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            End If
        Next

        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Combines the LIKE/equality filter of GetDataTableLike with a trailing ORDER BY, which also sets
''' which match comes first.
''' </summary>
Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            If TypeOf sp.Value Is String Then
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
            Else
                strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            End If
        Next

        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")
        ' Appended after WHERE so the clause order stays valid; strOrderBy is inserted unchanged.
        strSQL &= " ORDER BY " & strOrderBy

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Table form of the id lookup: it holds every row whose PlayCallID equals the Guid and is empty,
''' not Nothing, when none match.
''' </summary>
Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidPlayCallID As Guid) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Same id filter as GetDataTable by Guid, with strOrderBy appended after the WHERE clause.
''' </summary>
Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidPlayCallID As Guid) As clsDtpPlayCall

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID ORDER BY " & strOrderBy

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dtbTemp As New clsDtpPlayCall

                ' fill from this table object
                daTemp.Fill(dtbTemp)
                Return dtbTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
#End Region

#Region "Get Data Set Methods"
''' <summary>
''' Returns an untyped DataSet whose single table, named "pPlayCall", holds the full contents of the
''' table.
''' </summary>
Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dstTemp As New DataSet

                ' fill from this table object
                daTemp.Fill(dstTemp, "pPlayCall")
                ' Because of the table name given to Fill, callers read the result as
                ' Tables("pPlayCall"). Its column types come from the result set, not from the
                ' typed table class.
                Return dstTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Untyped DataSet of the whole table, sorted by strOrderBy appended as raw text.
''' </summary>
Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

    Try

        ' define the SQL select
        Dim strSQL As String
        strSQL = "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] ORDER BY " & strOrderBy

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dstTemp As New DataSet

                ' fill from this table object
                daTemp.Fill(dstTemp, "pPlayCall")
                Return dstTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
''' <summary>
''' Untyped DataSet filtered by equality only: strings are not switched to LIKE, and the conditions
''' are joined with AND.
''' </summary>
Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try

        ' define the SQL select
        Dim strSelect As New List(Of String)

        Dim strSQL As String =
            "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent]" &
            " FROM [pPlayCall]"

        For Each sp As SqlParameter In aspParams
            If sp.ParameterName.StartsWith("@") = False Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
            End If
            ' The same name-to-column mapping as the other parameter overloads, so "@PlayCallID"
            ' filters on [PlayCallID].
            strSelect.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        Next

        If strSelect.Count > 0 Then strSQL &= " WHERE " & Join(strSelect.ToArray, " AND ")

        ' get the data
        Using cmdTemp As New SqlCommand(strSQL, scConnection)

            cmdTemp.CommandTimeout = 5

            ' define parameters
            cmdTemp.Parameters.AddRange(aspParams)

            Using daTemp As New SqlDataAdapter(cmdTemp)

                Dim dstTemp As New DataSet

                ' fill from this table object
                daTemp.Fill(dstTemp, "pPlayCall")
                ' The DataSet goes back to the caller, while the adapter and command are disposed
                ' as Return leaves their blocks.
                Return dstTemp

            End Using

        End Using

    Catch ex As Threading.ThreadAbortException

        Throw

    Catch ex As Exception

        Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & ex.Message, ex)

    End Try

End Function
#End Region

End Class
