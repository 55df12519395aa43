' Reads rows of the pInjury table into DataSets, a typed table or a single typed row. The variants
' cover all rows, rows with one InjuryID, and rows matching caller-supplied SqlParameters by
' equality or LIKE, and most can also be sorted. Every variant selects the same seven columns.
' Caller-supplied column names are checked against astrInjuryColumns through IsInjuryColumn before
' they are spliced into the SQL text, and values travel only as parameters. Sort expressions go
' through SafeOrderBy and are appended after any WHERE clause. Each query runs with a five-second
' timeout, and any failure except a thread abort is rethrown as an ApplicationException carrying
' the original as its inner exception.
Imports System.Data
Imports System.Data.SqlClient

Partial Friend Class clsDbpInjury
    ''' <summary>
    ''' Lists the column names callers may use in filter parameters and ORDER BY expressions; it has
    ''' to match the column list written into every SELECT below.
    ''' </summary>
    Private Shared ReadOnly astrInjuryColumns() As String = {"InjuryID", "PlayerID", "InjuryDateStart", "InjuryDateExpectedRecovery", "InjuryDateActualRecovery", "InjuryNote", "InjuryIsActive"}

    Private Shared Function IsInjuryColumn(ByVal strName As String) As Boolean
        ' The comparison ignores case, so "injurynote" is accepted; Contains here is the LINQ
        ' extension that takes a comparer.
        Return astrInjuryColumns.Contains(strName, StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns strOrderBy unchanged if each comma-separated part is one column name, optionally
    ''' bracketed, followed by at most one ASC or DESC; otherwise it throws. Example:
    ''' "[InjuryDateStart] desc, PlayerID" passes, because the direction is upper-cased before the
    ''' check. "PlayerID DESC NULLS" fails on word count, and "Note" fails the column check.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is treated as an empty string, which splits into one part with no words and so
        ' throws. A trailing entry such as "InjuryID," throws the same way, so every caller must
        ' pass a non-empty sort.
        For Each strPart As String In If(strOrderBy, "").Split(","c)
            ' Splitting on spaces with RemoveEmptyEntries lets several spaces separate the column
            ' from its direction without producing extra words.
            Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' Brackets are stripped only for the column check; the returned text keeps them, and
            ' SQL Server reads them as quoted identifiers.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 OrElse Not IsInjuryColumn(astrWords(0).Trim("["c, "]"c)) _
                    OrElse (astrWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(astrWords(1).ToUpperInvariant())) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Fills the typed clsDtpInjury table with rows whose InjuryID equals guidInjuryID, ordered by
    ''' the validated sort. Unlike the DataSet variants, the table is filled directly, so no table
    ''' name is given to Fill.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, guidInjuryID As Guid) As clsDtpInjury
        Try
            ' SafeOrderBy runs while the string is built, inside the Try, so an invalid sort
            ' reaches the caller wrapped by the general catch below.
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID" & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Five-second timeout; a query that runs longer fails with a SqlException, which
                ' the catch below wraps.
                cmdSelect.CommandTimeout = 5
                ' AddWithValue infers the uniqueidentifier type from the Guid, so the ID is bound
                ' as a value rather than written into the SQL text.
                cmdSelect.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dtData As New clsDtpInjury

                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection that is already open is left open.
                    daData.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so the general handler below does not wrap
            ' them.
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row of pInjury, unfiltered and unsorted, in a DataSet table named "pInjury".
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet
        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    ' Naming the table lets callers read it as dsData.Tables("pInjury") instead of
                    ' the adapter's default name "Table".
                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Same as the unfiltered GetDataSet but ordered; the sort follows FROM directly because there
    ''' is no WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet
        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]" & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spCurr In aspParams
                ' The name must start with "@" because it is written into the SQL text as the
                ' placeholder, and the command binds values by that name.
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                ' Trim removes "@" from both ends, leaving the bare column name that is checked
                ' against the list before it is bracketed into the text.
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                ' A DBNull value still produces "= @Name", which matches no rows under SQL NULL
                ' comparison, so NULL columns cannot be selected this way.
                slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
            Next

            If slstParams.Count > 0 Then
                ' The WHERE clause is added only when there is at least one test, so an empty
                ' ParamArray yields a valid unfiltered query.
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                ' The same parameter objects whose names built the WHERE text are attached here,
                ' so each placeholder gets its value.
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Filters like the ParamArray GetDataSet, then orders the result. ORDER BY must follow WHERE,
    ''' so the sort is appended only after the filter text is complete.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spCurr In aspParams
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
            Next

            If slstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            ' The validated sort goes last, after any WHERE clause built above.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"
            For Each spCurr In aspParams
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                ' The choice depends on the runtime type of Value. A string without % or _ behaves
                ' much like equality, while Guid, Boolean, date or DBNull values fall through to
                ' "=".
                If TypeOf spCurr.Value Is String Then
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] LIKE " + spCurr.ParameterName)
                Else
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] = " + spCurr.ParameterName)
                End If
            Next
            If slstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function
    ''' <summary>
    ''' Applies LIKE filtering as in GetDataSetLike, followed by a validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"
            For Each spCurr In aspParams
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                If TypeOf spCurr.Value Is String Then
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] LIKE " + spCurr.ParameterName)
                Else
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] = " + spCurr.ParameterName)
                End If
            Next
            If slstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            ' The sort is appended after the WHERE clause, as ORDER BY has to come last.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows with the given InjuryID in a DataSet table named "pInjury"; an unknown ID
    ''' gives that table with no rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, guidInjuryID As Guid) As DataSet
        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]" _
                    & " WHERE [InjuryID] = @InjuryID"

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same ID filter with an ORDER BY appended; the sort only changes anything when
    ''' several rows share the InjuryID.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, guidInjuryID As Guid) As DataSet
        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]" _
                    & " WHERE [InjuryID] = @InjuryID" & " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Same query and result shape as GetDataSet with a Guid; only the prefix of the error message
    ''' differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, guidInjuryID As Guid) As DataSet
        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]" _
                    & " WHERE [InjuryID] = @InjuryID"

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Equality filtering identical to the ParamArray GetDataSet, reported under the GetRecord name
    ''' on failure.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spCurr In aspParams
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) & "] = " & spCurr.ParameterName)
            Next

            If slstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' LIKE-for-strings filtering identical to GetDataSetLike, reported under the GetRecord name on
    ''' failure.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim slstParams As New List(Of String)
            Dim spCurr As SqlParameter
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"
            For Each spCurr In aspParams
                If Not spCurr.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurr.ParameterName)
                End If
                If Not IsInjuryColumn(spCurr.ParameterName.Trim("@"c)) Then
                    Throw New ApplicationException("Parameter name is not a column. Parameter: " & spCurr.ParameterName)
                End If

                If TypeOf spCurr.Value Is String Then
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] LIKE " + spCurr.ParameterName)
                Else
                    slstParams.Add("[" & spCurr.ParameterName.Trim("@"c) + "] = " + spCurr.ParameterName)
                End If
            Next
            If slstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(slstParams.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)

                Using daData As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New DataSet

                    daData.Fill(dsData, "pInjury")
                    Return dsData
                End Using
            End Using
        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function


    ''' <summary>
    ''' Returns the first row of an unfiltered, unordered SELECT over pInjury, or Nothing when the
    ''' table is empty. With no ORDER BY, the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrpInjury
        ' Set up front so that an empty result falls through to return Nothing.
        GetDataRow = Nothing

        Try
            Dim strSQL As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], " _
                    & "[InjuryNote], [InjuryIsActive] FROM [pInjury]"

            ' The transaction is attached because SqlCommand refuses to run on a connection with a
            ' pending local transaction unless the command carries it.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daData As New SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtpInjury

                        daData.Fill(dtData)

                        If dtData.Rows.Count > 0 Then
                            ' The cast requires the typed table to produce rows of type
                            ' clsDrpInjury.
                            GetDataRow = CType(dtData.Rows(0), clsDrpInjury)
                        End If
                    End Using
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The adapter or cast error is wrapped with the method and table name, and the
            ' original is kept as the inner exception.
            Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & exError.Message, exError)
        End Try
    End Function

End Class
