Partial Friend NotInheritable Class clsDbpGameDay

#Region "Routines - Get (Data Row)"

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Get a data row from table "pGameDay".
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="guidGameDayID">Table "pGameDay" primary key.</param>
	''' <returns>A <see cref="clsDrpGameDay"/> object</returns>
	''' <remarks>The data row, if present, will be populated as an array of objects, in
	''' the column order of the table, not the storage order of the row.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataRow(
			 ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal guidGameDayID As Guid _
			) As clsDrpGameDay

		Dim drp As clsDrpGameDay = Nothing
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]" _
				 & " WHERE [GameDayID] = @GameDayID"

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddWithValue("@GameDayID", guidGameDayID)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					Using dtTemp As New clsDtpGameDay

						' fill the data table
						daTemp.Fill(dtTemp)

						' retrieve the row
						If dtTemp.Rows.Count > 0 Then drp = CType(dtTemp.Rows(0), clsDrpGameDay)

					End Using ' dtTemp

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return drp

	End Function

#End Region ' Routines - Get (Data Row)

#Region "Routines - Get (Data Table)"

	''' --------------------------------------------------------------------------------
	''' <overloads>
	''' <summary>
	''' Retrieve multiple rows of data from table "pGameDay" into a table.
	''' </summary>
	''' </overloads>
	''' <summary>
	''' Retrieve all data rows from table "pGameDay" to a table.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>The data rows will be ordered as they were inserted. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTable(
			 ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all data rows from table "pGameDay" into a table, and return them in
	''' the specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>Rows will be populated in each data table as arrays of objects, in the
	''' column order of the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort( _
			 ByVal strOrderBy As String _
			,ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay] ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected data rows from table "pGameDay" into a table.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>
	''' <para>The data rows will be ordered as they were inserted. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTable( _
					 ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected data rows from table "pGameDay" into a table, and return
	''' them in the specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>
	''' <para>The data rows will be ordered as they were inserted. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort( _
					 ByVal strOrderBy As String _
					,ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' add order by
			strQuery &= " ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected data rows from table "pGameDay" into a table, using a SQL
	''' "LIKE" comparison on each string filter value.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>
	''' <para>The data rows will be ordered as they were inserted. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLike( _
					 ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				If TypeOf spTemp.Value Is String Then
					sbQuery.Add( _
						"[" & spTemp.ParameterName.Trim("@"c) & "] LIKE " & spTemp.ParameterName _
					)
				Else
					sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
				End If
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected data rows from table "pGameDay" into a table, using a SQL
	''' "LIKE" comparison on each string filter value, and return them in the
	''' specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>
	''' <para>The data rows will be ordered as they were inserted. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLikeSort( _
					 ByVal strOrderBy As String _
					,ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				If TypeOf spTemp.Value Is String Then
					sbQuery.Add( _
						"[" & spTemp.ParameterName.Trim("@"c) & "] LIKE " & spTemp.ParameterName _
					)
				Else
					sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
				End If
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' add order by
			strQuery &= " ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <overloads>
	''' <summary>
	''' Retrieve multiple rows of data from table "pGameDay" into a table.
	''' </summary>
	''' </overloads>
	''' <summary>
	''' Retrieve a single row of data from table "pGameDay" into a table.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="guidGameDayID">Table "pGameDay" primary key.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>Rows will be populated in each data table as arrays of objects, in the
	''' column order of the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTable(
			 ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal guidGameDayID As Guid _
			) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]" _
				 & " WHERE [GameDayID] = @GameDayID"

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddWithValue("@GameDayID", guidGameDayID)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve a single row of data from table "pGameDay" into a table, and return
	''' the rows in the specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <param name="guidGameDayID">Table "pGameDay" primary key.</param>
	''' <returns>A <see cref="clsDtpGameDay"/> data table.</returns>
	''' <remarks>Rows will be populated in each data table as arrays of objects, in the
	''' column order of the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort( _
			 ByVal strOrderBy As String _
			,ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal guidGameDayID As Guid _
			) As clsDtpGameDay


		Dim dtp As clsDtpGameDay
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay] WHERE [GameDayID] = @GameDayID" _
				   & " ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddWithValue("@GameDayID", guidGameDayID)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dtp = New clsDtpGameDay

					' fill the data table
					daTemp.Fill(dtp)

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dtp

	End Function

#End Region ' Routines - Get (Data Table)

#Region "Routines - Get (Data Set)"

	''' --------------------------------------------------------------------------------
	''' <overloads>
	''' <summary>
	''' Retrieve multiple rows of data from table "pGameDay" into a named data table
	''' in a <see cref="Data.DataSet"/>.
	''' </summary>
	''' </overloads>
	''' <summary>
	''' Retrieve all rows of data from table "pGameDay" into a named data table
	''' in a <see cref="Data.DataSet"/>.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <returns>A <see cref="Data.DataSet"/> object.</returns>
	''' <remarks>The rows are ordered as returned by SQL Server. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataSet( _
			 ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			) As DataSet


		Dim dst As DataSet
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dst = New DataSet

					' fill the data table
					daTemp.Fill(dst, "pGameDay")

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dst

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all rows of data from table "pGameDay" into a named data table
	''' in a <see cref="Data.DataSet"/>, and return them in the specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <returns>A <see cref="Data.DataSet"/> object.</returns>
	''' <remarks>The rows are ordered as returned by SQL Server. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.
	''' This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort( _
			 ByVal strOrderBy As String _
			,ByVal scConnection As SqlClient.SqlConnection _
			,ByVal stTransaction As SqlClient.SqlTransaction _
			) As DataSet


		Dim dst As DataSet
		Try

			' define the query
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay] ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dst = New DataSet

					' fill the data table
					daTemp.Fill(dst, "pGameDay")

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dst

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected rows of data from table "pGameDay" into a named data table
	''' in a <see cref="Data.DataSet"/>.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="Data.DataSet"/> object.</returns>
	''' <remarks>
	''' <para>The rows are ordered as returned by SQL Server. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataSet( _
					 ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As DataSet


		Dim dst As DataSet
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dst = New DataSet

					' fill the data table
					daTemp.Fill(dst, "pGameDay")

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dst

	End Function

	''' --------------------------------------------------------------------------------
	''' <summary>
	''' Retrieve selected rows of data from table "pGameDay" into a named data table
	''' in a <see cref="Data.DataSet"/>, and return them in the specified order.
	''' </summary>
	''' <param name="scConnection">Open SQL Server connection containing table "pGameDay"</param>
	''' <param name="stTransaction">Optional <see cref="SqlTransaction"/> in which the
	''' operation is to be performed, or Nothing</param>
	''' <param name="strOrderBy">A SQL "ORDER BY" body without the words "ORDER BY",
	''' e.g. "LastName DESC, FirstName ASC"</param>
	''' <param name="aspParams">Zero or more <see cref="SqlParameter"/> objects to
	''' use as a filter for the query. May be Nothing or an empty array to indicate that
	''' all data rows is to be retrieved.</param>
	''' <returns>A <see cref="Data.DataSet"/> object.</returns>
	''' <remarks>
	''' <para>The rows are ordered as returned by SQL Server. Rows will be
	''' populated in each data table as arrays of objects, in the column order of
	''' the table, not the storage order of the rows.</para>
	''' <para>This operation is performed under the auspices of the SQL Server .NET
	''' Provider. The provider does not support OLE transactions.</para>
	''' </remarks>
	''' <exception cref="ApplicationException">A database error occurred.</exception>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort( _
					 ByVal strOrderBy As String _
					,ByVal scConnection As SqlClient.SqlConnection _
					,ByVal stTransaction As SqlClient.SqlTransaction _
					, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
					) As DataSet


		Dim dst As DataSet
		Try

			' define the query
			Dim sbQuery As New List(Of String)
			Dim strQuery As String _
				= "SELECT" _
				 & " [GameDayID], [GameDayHomeClub], [GameDayOppositionClub]" _
					& ", [GameDayDate], [GameDayCurrentQuarter], [GameDayActive]" _
				 & " FROM [pGameDay]"

			' build filter
			If aspParams Is Nothing Then aspParams = New SqlClient.SqlParameter() {}
			For Each spTemp As SqlClient.SqlParameter In aspParams
				If spTemp.ParameterName.StartsWith("@") = False Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spTemp.ParameterName _
					)
				sbQuery.Add("[" & spTemp.ParameterName.Trim("@"c) & "] = " & spTemp.ParameterName)
			Next
			If sbQuery.Count > 0 Then
				strQuery &= " WHERE " & Join(sbQuery.ToArray, " AND ")
			End If

			' add order by
			strQuery &= " ORDER BY " & strOrderBy

			' create command
			Using cmdTemp As New SqlClient.SqlCommand( _
					strQuery, scConnection, stTransaction)

				' set command timeout
				cmdTemp.CommandTimeout = 5

				' add parameters
				cmdTemp.Parameters.AddRange(aspParams)

				' create data adapter
				Using daTemp As New SqlClient.SqlDataAdapter(cmdTemp)

					' create data table
					dst = New DataSet

					' fill the data table
					daTemp.Fill(dst, "pGameDay")

				End Using ' daTemp

			End Using ' cmdTemp

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message _
				, ex)

		End Try

		' done
		Return dst

	End Function

#End Region ' Routines - Get (Data Set)

End Class
