' Reads and writes the mMatchup table, whose rows hold a Guid MatchupID, an Integer
' MatchupPosition and a nullable string MatchupTag. It does this both through a typed DataTable
' with typed rows and through shared methods that run SQL. The typed table builds its three
' columns once in InitClass and caches them in fields that the row accessors read, so any path
' that builds the table without InitClass must rebind those fields through InitVars. The shared
' methods either use a caller's connection and transaction or open their own connection from
' g_strConnectionString. Each one rethrows a thread abort unchanged and wraps any other failure in
' an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbmMatchup

  ''' <summary>
  ''' Typed table whose NewRow, indexer and events all hand out clsDrmMatchup rows instead of plain
  ''' DataRow objects.
  ''' </summary>
  Friend Class clsDtmMatchup
    Inherits TypedTableBase(Of clsDrmMatchup)

    ''' <summary>
    ''' Cached column references that the row properties index by; they stay Nothing until InitClass
    ''' or InitVars assigns them.
    ''' </summary>
    Private m_dcMatchupID As DataColumn
    Private m_dcMatchupPosition As DataColumn
    Private m_dcMatchupTag As DataColumn

    Public Sub New()
      MyBase.New()
      Me.TableName = "mMatchup"
      Me.BeginInit()
      Call InitClass()
      Me.EndInit()
    End Sub
    ''' <summary>
    ''' Copies only table-level settings from another table. Case sensitivity, locale and namespace
    ''' are set only where they differ from the source's DataSet; otherwise they are left to be
    ''' inherited. Because table.DataSet is dereferenced, the source table must belong to a DataSet.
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
    ''' The base constructor restores the columns from the serialized stream, so InitVars is needed
    ''' to point the cached fields at those restored columns by name.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      MyBase.New(info, context)
      Call InitVars()
    End Sub

    Public ReadOnly Property MatchupIDColumn() As DataColumn
      Get
        Return Me.m_dcMatchupID
      End Get
    End Property
    Public ReadOnly Property MatchupPositionColumn() As DataColumn
      Get
        Return Me.m_dcMatchupPosition
      End Get
    End Property
    Public ReadOnly Property MatchupTagColumn() As DataColumn
      Get
        Return Me.m_dcMatchupTag
      End Get
    End Property
    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property


    Public Overloads Sub AddmMatchupRow(ByVal row As clsDrmMatchup)
      Me.Rows.Add(row)
    End Sub
    ''' <summary>
    ''' The values are assigned through ItemArray, so their order must match the column order that
    ''' InitClass creates: ID, then Position, then Tag.
    ''' </summary>
    Public Overloads Function AddmMatchupRow(ByVal MatchupID As Guid, ByVal MatchupPosition As Integer, ByVal MatchupTag As String) As clsDrmMatchup

      Dim rowclsDrmMatchup As clsDrmMatchup = CType(Me.NewRow, clsDrmMatchup)
      Dim objRowArray() As Object = New Object() {MatchupID, MatchupPosition, MatchupTag}


      rowclsDrmMatchup.ItemArray = objRowArray


      Me.Rows.Add(rowclsDrmMatchup)
      Return rowclsDrmMatchup
    End Function
    ''' <summary>
    ''' After the base Clone, InitVars rebinds the clone's cached fields to the columns the clone
    ''' actually holds, so its typed accessors do not keep referring to this table's columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      Dim dtmClone As clsDtmMatchup = CType(MyBase.Clone, clsDtmMatchup)
      dtmClone.InitVars()
      Return dtmClone
    End Function

    Protected Overrides Function CreateInstance() As DataTable
      Return New clsDtmMatchup
    End Function
    ''' <summary>
    ''' Looks up each column by name; a name that is absent from Columns leaves the matching field
    ''' Nothing.
    ''' </summary>
    Friend Sub InitVars()

      Me.m_dcMatchupID = Me.Columns("MatchupID")
      Me.m_dcMatchupPosition = Me.Columns("MatchupPosition")
      Me.m_dcMatchupTag = Me.Columns("MatchupTag")
    End Sub
    ''' <summary>
    ''' MatchupID and MatchupPosition reject DBNull while MatchupTag accepts it. The Add order here
    ''' fixes the ItemArray order that AddmMatchupRow relies on.
    ''' </summary>
    Private Sub InitClass()
      Me.m_dcMatchupID = New DataColumn("MatchupID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
      Me.m_dcMatchupID.AllowDBNull = False
      Me.Columns.Add(Me.m_dcMatchupID)
      Me.m_dcMatchupPosition = New DataColumn("MatchupPosition", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcMatchupPosition.AllowDBNull = False
      Me.Columns.Add(Me.m_dcMatchupPosition)
      Me.m_dcMatchupTag = New DataColumn("MatchupTag", GetType(System.String), Nothing, System.Data.MappingType.Element)
      Me.m_dcMatchupTag.AllowDBNull = True
      Me.Columns.Add(Me.m_dcMatchupTag)
    End Sub
    Public Function NewmMatchupRow() As clsDrmMatchup

      Return CType(Me.NewRow, clsDrmMatchup)
    End Function
    ''' <summary>
    ''' Building every row as clsDrmMatchup is what lets the CType casts in NewmMatchupRow, the
    ''' indexer and the event overrides succeed.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow

      Return New clsDrmMatchup(builder)
    End Function
    Protected Overrides Function GetRowType() As System.Type

      Return GetType(clsDrmMatchup)
    End Function
    ''' <summary>
    ''' Runs the base handling first, then re-raises the change as the typed event, but only when a
    ''' handler is attached; the other three overrides follow the same pattern.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      If (Not (Me.mMatchupRowChangedEvent) Is Nothing) Then
        RaiseEvent mMatchupRowChanged(Me, New clsDtmMatchupRowChangeEventArgs(CType(e.Row, clsDrmMatchup), e.Action))
      End If

    End Sub
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
      If (Not (Me.mMatchupRowChangingEvent) Is Nothing) Then
        RaiseEvent mMatchupRowChanging(Me, New clsDtmMatchupRowChangeEventArgs(CType(e.Row, clsDrmMatchup), e.Action))
      End If

    End Sub
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
      If (Not (Me.mMatchupRowDeletedEvent) Is Nothing) Then
        RaiseEvent mMatchupRowDeleted(Me, New clsDtmMatchupRowChangeEventArgs(CType(e.Row, clsDrmMatchup), e.Action))
      End If

    End Sub
    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
      If (Not (Me.mMatchupRowDeletingEvent) Is Nothing) Then
        RaiseEvent mMatchupRowDeleting(Me, New clsDtmMatchupRowChangeEventArgs(CType(e.Row, clsDrmMatchup), e.Action))
      End If

    End Sub
    Public Sub RemovemMatchupRow(ByVal row As clsDrmMatchup)
      Me.Rows.Remove(row)
    End Sub

    Public Event mMatchupRowChanging As mMatchupRowChangeEventHandler
    Public Event mMatchupRowChanged As mMatchupRowChangeEventHandler
    Public Event mMatchupRowDeleting As mMatchupRowChangeEventHandler
    Public Event mMatchupRowDeleted As mMatchupRowChangeEventHandler

    Public Delegate Sub mMatchupRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtmMatchupRowChangeEventArgs)

    ''' <summary>
    ''' Casts the row at the given position; an index outside 0 to Count - 1 fails in Rows.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrmMatchup
      Get
        Return CType(Me.Rows(index), clsDrmMatchup)
      End Get
    End Property
  End Class


  Partial Friend Class clsDrmMatchup
    Inherits DataRow
    ''' <summary>
    ''' Owning table, captured once at construction so the properties can reach its cached column
    ''' objects.
    ''' </summary>
    Private m_dtmMatchup As clsDtmMatchup
    Friend Sub New(ByVal rb As DataRowBuilder)
      MyBase.New(rb)
      Me.m_dtmMatchup = CType(Me.Table, clsDtmMatchup)
    End Sub

    Public Property MatchupID() As System.Guid
      Get
        ' A row whose MatchupID was never set holds DBNull here, and converting that to Guid
        ' throws instead of returning an empty Guid.
        Return CType(Me(Me.m_dtmMatchup.MatchupIDColumn), System.Guid)
      End Get
      Set(ByVal Value As System.Guid)
        Me(Me.m_dtmMatchup.MatchupIDColumn) = Value
      End Set
    End Property
    Public Property MatchupPosition() As Integer
      Get
        Return CType(Me(Me.m_dtmMatchup.MatchupPositionColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtmMatchup.MatchupPositionColumn) = Value
      End Set
    End Property
  End Class

#Region "Public Methods"
  ''' <summary>
  ''' Returns an untyped DataSet with one table named "mMatchup" holding zero or one-or-more rows
  ''' for the given ID. The command runs on the caller's connection, which must already be open, and
  ''' inside the given transaction, with a 5 second timeout.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidMatchupID As Guid) As DataSet

    Try

      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE [MatchupID] = @MatchupID"
      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Dim dsData As DataSet = New DataSet
          sdaAdapter.Fill(dsData, "mMatchup")
          Return dsData
        End Using
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Function
  ''' <summary>
  ''' Runs the same query and fill as GetDataSet, differing only in the method name used in the
  ''' error text.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidMatchupID As Guid) As DataSet

    Try

      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup] WHERE [MatchupID] = @MatchupID"
      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Dim dsData As DataSet = New DataSet
          sdaAdapter.Fill(dsData, "mMatchup")
          Return dsData
        End Using
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Function
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

    Try

      Dim aWhere As List(Of String) = New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams

        ' The column name is derived from the parameter name, so the prefix must be present for
        ' the "[name] = @name" pairing to line up with the parameter that is bound later.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' Trim removes '@' from both ends of the name, so "@MatchupTag" becomes the column
        ' reference "[MatchupTag]".
        aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If (aWhere.Count > 0) Then
        strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
      End If

      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        ' The same parameter objects the WHERE text refers to are bound here, so every placeholder
        ' has a value.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Dim dsData As DataSet = New DataSet
          sdaAdapter.Fill(dsData, "mMatchup")
          Return dsData
        End Using
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Function
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As DataSet

    Try
      Dim aWhere As List(Of String) = New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams

        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' Only the runtime type of Value chooses the operator, so wildcards must be written into
        ' the string by the caller. DBNull or numeric values fall through to equality.
        If TypeOf spParam.Value Is String Then
          aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If (aWhere.Count > 0) Then
        strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
      End If

      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Dim dsData As DataSet = New DataSet
          sdaAdapter.Fill(dsData, "mMatchup")
          Return dsData
        End Using
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Function
  ''' <summary>
  ''' Opens and disposes its own connection, so this delete runs outside any transaction the caller
  ''' might hold.
  ''' </summary>
  Friend Shared Sub Delete(ByVal guidMatchupID As Guid)

    Try

      Dim strSQL As String = _
          "DELETE FROM [mMatchup] " & _
          "WHERE [MatchupID] = @MatchupID"

      Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.CommandTimeout = 5
          scCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)

          scCommand.ExecuteNonQuery()

        End Using
        scConnection.Close()
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Delete: Error deleting data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub
  ''' <summary>
  ''' Uses the caller's connection, which must already be open, without enlisting in a transaction.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidMatchupID As Guid)

    Try

      Dim strSQL As String = _
          "DELETE FROM [mMatchup] " & _
          "WHERE [MatchupID] = @MatchupID"

      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        scCommand.ExecuteNonQuery()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Delete: Error deleting data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub
  ''' <summary>
  ''' Deletes inside the caller's transaction, so the removal is undone if that transaction rolls
  ''' back.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidMatchupID As Guid)

    Try

      Dim strSQL As String = _
          "DELETE FROM [mMatchup] " & _
          "WHERE [MatchupID] = @MatchupID"

      Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        scCommand.ExecuteNonQuery()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Delete: Error deleting data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub
  ''' <summary>
  ''' Upserts by position: it fetches the rows with this MatchupPosition, then changes the tag of an
  ''' existing row or inserts a new row. A Nothing tag is stored as DBNull. It uses its own
  ''' connection with a 1 second timeout.
  ''' </summary>
  Friend Shared Sub SetData(ByVal intPosition As Integer, ByVal strTagID As String)
    Try
      Dim strSQL As String = _
          "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
          "FROM [mMatchup] " & _
          "WHERE [MatchupPosition] = @MatchupPosition"

      Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.CommandTimeout = 1
          scCommand.Parameters.AddWithValue("@MatchupPosition", intPosition)

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
            ' The builder derives the INSERT and UPDATE statements from the SELECT text when
            ' Update runs, which is why the SELECT returns all three columns.
            Using scbBuilder As SqlCommandBuilder = New SqlCommandBuilder(sdaAdapter)
              Dim dtData As DataTable = New DataTable("mMatchup")
              sdaAdapter.Fill(dtData)

              ' When several rows share this position, only the first one fetched is changed; the
              ' others are left as they are.
              If (dtData.Rows.Count > 0) Then
                If strTagID IsNot Nothing Then
                  dtData.Rows(0).Item("MatchupTag") = strTagID
                Else
                  dtData.Rows(0).Item("MatchupTag") = DBNull.Value
                End If
              Else
                If strTagID IsNot Nothing Then
                  ' A new row gets a fresh Guid as its ID. Because it is added after Fill, its
                  ' state is Added, and Update turns it into an INSERT.
                  dtData.Rows.Add(New Object() {Guid.NewGuid(), intPosition, strTagID})
                Else
                  dtData.Rows.Add(New Object() {Guid.NewGuid(), intPosition, DBNull.Value})
                End If
              End If
              ' Sends one INSERT or UPDATE depending on the row state set above. Exactly one row
              ' is always changed or added before this call.
              sdaAdapter.Update(dtData)
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.SetMatchupData: Error creating/updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Returns every row as an untyped DataTable named "mMatchup", using its own connection and a 1
  ''' second timeout. Returning from inside the Using blocks still disposes the adapter, command and
  ''' connection.
  ''' </summary>
  Friend Shared Function GetData() As DataTable
    Try

      Dim strSQL As String = _
          "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
          "FROM [mMatchup]"

      Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.CommandTimeout = 1

          Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
            Using scbBuilder As SqlCommandBuilder = New SqlCommandBuilder(sdaAdapter)
              Dim dtData As DataTable = New DataTable("mMatchup")
              sdaAdapter.Fill(dtData)

              Return dtData
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.SetMatchupData: Error creating/updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try
  End Function
  ''' <summary>
  ''' Removes every row of mMatchup on a fresh connection with a 1 second timeout. This is not part
  ''' of any caller transaction.
  ''' </summary>
  Friend Shared Sub Clear()

    Try

      Dim strSQL As String = _
          "DELETE FROM [mMatchup]"

      Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)

        scConnection.Open()

        Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
          scCommand.CommandTimeout = 1
          scCommand.ExecuteNonQuery()

        End Using
        scConnection.Close()
      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Clear: Error deleting data from table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub
#End Region
#Region "Private Methods"
#End Region
End Class
