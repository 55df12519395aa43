' Defines the typed table that stores time-on-ground records, building its schema and tying it to
' the typed row class clsDrtTimeOnGround. InitClass creates each column, keeps it in an m_dc field
' and adds it to the table, and the row class reads and writes values through those column
' objects. NewRowFromBuilder makes each row the table creates a clsDrtTimeOnGround, which lets
' NewtTimeOnGroundRow and the four row-event overrides cast rows without checking. Each event
' override lets the base DataTable event fire first, then raises a matching typed event only when
' a handler is attached. The columns must exist before any row is created, because
' DataTable.NewRow sizes each row from the table's Columns collection.
Partial Friend NotInheritable Class clsDbtTimeOnGround
    ''' <summary>
    ''' Represents the strongly named DataTable class.
    ''' </summary>
    Partial Friend Class clsDttTimeOnGround
        Inherits TypedTableBase(Of clsDrtTimeOnGround)

        ''' <summary>
        ''' Builds the schema in a fixed order, and that order matters: each Columns.Add call sets
        ''' the column's ordinal, so ItemArray positions and any code that indexes columns by number
        ''' depend on it. Every column passes Nothing as its expression, so values are stored rather
        ''' than computed. MappingType.Element writes each value as a child element when the table
        ''' is serialized to XML.
        ''' </summary>
        Private Sub InitClass()

            'TimeOnGroundID column
            m_dcTimeOnGroundID = New DataColumn( _
                "TimeOnGroundID", GetType(System.Guid), Nothing, _
                MappingType.Element)
            ' AllowDBNull False with no DefaultValue set means a new row starts with DBNull here.
            ' Adding that row to Rows before an ID is assigned raises NoNullAllowedException.
            m_dcTimeOnGroundID.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundID)

            'ClubID column
            m_dcClubID = New DataColumn( _
                "ClubID", GetType(System.Guid), Nothing, _
                MappingType.Element)
            ' ClubID, PlayerID and GameDayID are required Guid values like TimeOnGroundID. None of
            ' these columns is made unique or a primary key in this method, so the table accepts
            ' duplicate values.
            m_dcClubID.AllowDBNull = False
            MyBase.Columns.Add(m_dcClubID)

            'PlayerID column
            m_dcPlayerID = New DataColumn( _
                "PlayerID", GetType(System.Guid), Nothing, _
                MappingType.Element)
            m_dcPlayerID.AllowDBNull = False
            MyBase.Columns.Add(m_dcPlayerID)

            'GameDayID column
            m_dcGameDayID = New DataColumn( _
                "GameDayID", GetType(System.Guid), Nothing, _
                MappingType.Element)
            ' Because all four Guid columns are required, a row must have every one of them
            ' assigned before Rows.Add will accept it.
            m_dcGameDayID.AllowDBNull = False
            MyBase.Columns.Add(m_dcGameDayID)

            'TimeOnGroundClockUpdateTimestamp column
            m_dcTimeOnGroundClockUpdateTimestamp = New DataColumn( _
                "TimeOnGroundClockUpdateTimestamp", GetType(System.DateTime), Nothing, _
                MappingType.Element)
            ' Both timestamp columns are required DateTime values, so a row cannot be added until
            ' each has been set. The table records whatever value the caller supplies and does not
            ' compare the two timestamps with each other.
            m_dcTimeOnGroundClockUpdateTimestamp.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundClockUpdateTimestamp)

            'TimeOnGroundBenchUpdateTimestamp column
            m_dcTimeOnGroundBenchUpdateTimestamp = New DataColumn( _
                "TimeOnGroundBenchUpdateTimestamp", GetType(System.DateTime), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundBenchUpdateTimestamp.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundBenchUpdateTimestamp)

            'TimeOnGroundGameTimeOnField column
            m_dcTimeOnGroundGameTimeOnField = New DataColumn( _
                "TimeOnGroundGameTimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            ' The whole-game and current-quarter totals are required Int64 values, unlike the
            ' per-quarter columns below. The table does not check that they are non-negative or
            ' that they add up to anything.
            m_dcTimeOnGroundGameTimeOnField.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundGameTimeOnField)

            'TimeOnGroundGameTimeOnBench column
            m_dcTimeOnGroundGameTimeOnBench = New DataColumn( _
                "TimeOnGroundGameTimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundGameTimeOnBench.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundGameTimeOnBench)

            'TimeOnGroundQuarterTimeOnField column
            m_dcTimeOnGroundQuarterTimeOnField = New DataColumn( _
                "TimeOnGroundQuarterTimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarterTimeOnField.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundQuarterTimeOnField)

            'TimeOnGroundQuarterTimeOnBench column
            m_dcTimeOnGroundQuarterTimeOnBench = New DataColumn( _
                "TimeOnGroundQuarterTimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarterTimeOnBench.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundQuarterTimeOnBench)

            'TimeOnGroundQuarter1TimeOnField column
            m_dcTimeOnGroundQuarter1TimeOnField = New DataColumn( _
                "TimeOnGroundQuarter1TimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            ' From Quarter1 through Quarter4 every per-quarter column allows DBNull, so a row can
            ' be added with them left empty. The row class pairs such columns with Is...Null and
            ' Set...Null helpers and turns a read of DBNull into StrongTypingException.
            m_dcTimeOnGroundQuarter1TimeOnField.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter1TimeOnField)

            'TimeOnGroundQuarter1TimeOnBench column
            m_dcTimeOnGroundQuarter1TimeOnBench = New DataColumn( _
                "TimeOnGroundQuarter1TimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter1TimeOnBench.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter1TimeOnBench)

            'TimeOnGroundQuarter1BenchCount column
            m_dcTimeOnGroundQuarter1BenchCount = New DataColumn( _
                "TimeOnGroundQuarter1BenchCount", GetType(System.Int32), Nothing, _
                MappingType.Element)
            ' Bench counts and interchanges are stored as Int32 while the time values are Int64,
            ' so the typed row properties for them are Integer rather than Long.
            m_dcTimeOnGroundQuarter1BenchCount.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter1BenchCount)

            'TimeOnGroundQuarter1Interchange column
            m_dcTimeOnGroundQuarter1Interchange = New DataColumn( _
                "TimeOnGroundQuarter1Interchange", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter1Interchange.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter1Interchange)

            'TimeOnGroundQuarter2TimeOnField column
            m_dcTimeOnGroundQuarter2TimeOnField = New DataColumn( _
                "TimeOnGroundQuarter2TimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            ' Quarter2 repeats the Quarter1 layout of two nullable Int64 time columns followed by
            ' two nullable Int32 counters. Quarter3 and Quarter4 repeat the same layout after it.
            m_dcTimeOnGroundQuarter2TimeOnField.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter2TimeOnField)

            'TimeOnGroundQuarter2TimeOnBench column
            m_dcTimeOnGroundQuarter2TimeOnBench = New DataColumn( _
                "TimeOnGroundQuarter2TimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter2TimeOnBench.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter2TimeOnBench)

            'TimeOnGroundQuarter2BenchCount column
            m_dcTimeOnGroundQuarter2BenchCount = New DataColumn( _
                "TimeOnGroundQuarter2BenchCount", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter2BenchCount.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter2BenchCount)

            'TimeOnGroundQuarter2Interchange column
            m_dcTimeOnGroundQuarter2Interchange = New DataColumn( _
                "TimeOnGroundQuarter2Interchange", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter2Interchange.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter2Interchange)

            'TimeOnGroundQuarter3TimeOnField column
            m_dcTimeOnGroundQuarter3TimeOnField = New DataColumn( _
                "TimeOnGroundQuarter3TimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter3TimeOnField.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter3TimeOnField)

            'TimeOnGroundQuarter3TimeOnBench column
            m_dcTimeOnGroundQuarter3TimeOnBench = New DataColumn( _
                "TimeOnGroundQuarter3TimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter3TimeOnBench.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter3TimeOnBench)

            'TimeOnGroundQuarter3BenchCount column
            m_dcTimeOnGroundQuarter3BenchCount = New DataColumn( _
                "TimeOnGroundQuarter3BenchCount", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter3BenchCount.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter3BenchCount)

            'TimeOnGroundQuarter3Interchange column
            m_dcTimeOnGroundQuarter3Interchange = New DataColumn( _
                "TimeOnGroundQuarter3Interchange", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter3Interchange.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter3Interchange)

            'TimeOnGroundQuarter4TimeOnField column
            m_dcTimeOnGroundQuarter4TimeOnField = New DataColumn( _
                "TimeOnGroundQuarter4TimeOnField", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter4TimeOnField.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter4TimeOnField)

            'TimeOnGroundQuarter4TimeOnBench column
            m_dcTimeOnGroundQuarter4TimeOnBench = New DataColumn( _
                "TimeOnGroundQuarter4TimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter4TimeOnBench.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter4TimeOnBench)

            'TimeOnGroundQuarter4BenchCount column
            m_dcTimeOnGroundQuarter4BenchCount = New DataColumn( _
                "TimeOnGroundQuarter4BenchCount", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter4BenchCount.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter4BenchCount)

            'TimeOnGroundQuarter4Interchange column
            m_dcTimeOnGroundQuarter4Interchange = New DataColumn( _
                "TimeOnGroundQuarter4Interchange", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundQuarter4Interchange.AllowDBNull = True
            MyBase.Columns.Add(m_dcTimeOnGroundQuarter4Interchange)

            'TimeOnGroundLastTimeOnBench column
            m_dcTimeOnGroundLastTimeOnBench = New DataColumn( _
                "TimeOnGroundLastTimeOnBench", GetType(System.Int64), Nothing, _
                MappingType.Element)
            ' From here on the columns are required again, so they must be set on every row before
            ' it is added.
            m_dcTimeOnGroundLastTimeOnBench.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundLastTimeOnBench)

            'TimeOnGroundCurrentTime column
            m_dcTimeOnGroundCurrentTime = New DataColumn( _
                "TimeOnGroundCurrentTime", GetType(System.Int64), Nothing, _
                MappingType.Element)
            ' Stored as a plain Int64 like the other time columns; the table does not relate it to
            ' the timestamp columns in any way.
            m_dcTimeOnGroundCurrentTime.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundCurrentTime)

            'TimeOnGroundCurrentlyOnBench column
            m_dcTimeOnGroundCurrentlyOnBench = New DataColumn( _
                "TimeOnGroundCurrentlyOnBench", GetType(System.Boolean), Nothing, _
                MappingType.Element)
            ' A required Boolean, so a new row must have True or False assigned; DBNull is
            ' rejected when the row is added.
            m_dcTimeOnGroundCurrentlyOnBench.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundCurrentlyOnBench)

            'TimeOnGroundBenchCount column
            m_dcTimeOnGroundBenchCount = New DataColumn( _
                "TimeOnGroundBenchCount", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundBenchCount.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundBenchCount)

            'TimeOnGroundInterchange column
            m_dcTimeOnGroundInterchange = New DataColumn( _
                "TimeOnGroundInterchange", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundInterchange.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundInterchange)

            'TimeOnGroundHealthState column
            m_dcTimeOnGroundHealthState = New DataColumn( _
                "TimeOnGroundHealthState", GetType(System.Int32), Nothing, _
                MappingType.Element)
            ' Stored as a plain Int32 with no range check, so the table accepts any integer value
            ' here.
            m_dcTimeOnGroundHealthState.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundHealthState)

            ' Built the same way as HealthState: a required Int32 with no range check.
            m_dcTimeOnGroundFlashingState = New DataColumn( _
                "TimeOnGroundFlashingState", GetType(System.Int32), Nothing, _
                MappingType.Element)
            m_dcTimeOnGroundFlashingState.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundFlashingState)

            'TimeOnGroundCurrentlyOnBenchLast column
            m_dcTimeOnGroundCurrentlyOnBenchLast = New DataColumn( _
                "TimeOnGroundCurrentlyOnBenchLast", GetType(System.Boolean), Nothing, _
                MappingType.Element)
            ' Kept as a separate stored column, so the table does not keep it in step with
            ' TimeOnGroundCurrentlyOnBench. Each of the two holds only what the caller writes to
            ' it.
            m_dcTimeOnGroundCurrentlyOnBenchLast.AllowDBNull = False
            MyBase.Columns.Add(m_dcTimeOnGroundCurrentlyOnBenchLast)

        End Sub

        ''' <summary>
        ''' Creates a new clsDrtTimeOnGround row.
        ''' </summary>
        Public Function NewtTimeOnGroundRow() As clsDrtTimeOnGround
            ' DataTable.NewRow builds the row through NewRowFromBuilder below, so the cast always
            ' succeeds. The returned row is detached and holds DBNull in every column. It is not
            ' part of the table until it is passed to Rows.Add, and the required columns must be
            ' filled before that call.
            Return CType(MyBase.NewRow, clsDrtTimeOnGround)
        End Function

        ''' <summary>
        ''' Creates a new row from an existing row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder( _
                ByVal builder As DataRowBuilder) As DataRow
            ' Rows the table creates, including those from NewRow and from loading data, are built
            ' here. That is why the event overrides can cast e.Row to clsDrtTimeOnGround directly.
            Return New clsDrtTimeOnGround(builder)
        End Function

        ''' <summary>
        ''' Gets the type for a clsDrtTimeOnGround row.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            ' DataTable uses this type when it allocates typed row arrays, so it has to match the
            ' class returned by NewRowFromBuilder.
            Return GetType(clsDrtTimeOnGround)
        End Function

        ''' <summary>
        ''' Called when an action is completed on a clsDrtTimeOnGround row.
        ''' </summary>
        Protected Overrides Sub OnRowChanged( _
                ByVal e As DataRowChangeEventArgs)
            ' Calling the base first lets the untyped RowChanged event reach its handlers before
            ' the typed event fires.
            MyBase.OnRowChanged(e)
            ' The handler test only skips building the event arguments when nobody is listening;
            ' RaiseEvent on its own already does nothing when there are no handlers.
            If Not (Me.tTimeOnGroundRowChangedEvent Is Nothing) Then
                RaiseEvent tTimeOnGroundRowChanged( _
                    Me, New clsDttTimeOnGroundRowChangeEventArgs( _
                        CType(e.Row, clsDrtTimeOnGround), e.Action))

            End If
        End Sub

        ''' <summary>
        ''' Invoked when a clsDrtTimeOnGround row is changing.
        ''' </summary>
        Protected Overrides Sub OnRowChanging( _
                ByVal e As DataRowChangeEventArgs)
            ' RowChanging fires before the change is committed. An exception thrown by either the
            ' untyped or the typed handler propagates to the code that made the change.
            MyBase.OnRowChanging(e)
            If Not (Me.tTimeOnGroundRowChangingEvent Is Nothing) Then
                RaiseEvent tTimeOnGroundRowChanging( _
                    Me, New clsDttTimeOnGroundRowChangeEventArgs( _
                        CType(e.Row, clsDrtTimeOnGround), e.Action))

            End If
        End Sub

        ''' <summary>
        ''' Called when a clsDrtTimeOnGround row has been deleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted( _
                ByVal e As DataRowChangeEventArgs)
            ' By the time this runs the row has already been deleted, so a typed handler that
            ' reads its current values through the row properties gets an exception. Values have
            ' to be read with DataRowVersion.Original where an original version exists.
            MyBase.OnRowDeleted(e)
            If Not (Me.tTimeOnGroundRowDeletedEvent Is Nothing) Then
                RaiseEvent tTimeOnGroundRowDeleted( _
                    Me, New clsDttTimeOnGroundRowChangeEventArgs( _
                        CType(e.Row, clsDrtTimeOnGround), e.Action))

            End If
        End Sub

        ''' <summary>
        ''' Invoked when a clsDrtTimeOnGround row is deleting.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting( _
                ByVal e As DataRowChangeEventArgs)
            ' Deleting fires while the row still holds its values, so handlers can still read them
            ' through the typed properties at this point.
            MyBase.OnRowDeleting(e)
            If Not (Me.tTimeOnGroundRowDeletingEvent Is Nothing) Then
                RaiseEvent tTimeOnGroundRowDeleting( _
                    Me, New clsDttTimeOnGroundRowChangeEventArgs( _
                        CType(e.Row, clsDrtTimeOnGround), e.Action))

            End If
        End Sub

        ''' <summary>
        ''' Removes a clsDrtTimeOnGround row from the TimeOnGround table.
        ''' </summary>
        Public Sub RemovetTimeOnGroundRow( _
                ByVal row As clsDrtTimeOnGround)
            ' Rows.Remove acts like Delete followed by AcceptChanges. The row is detached at once
            ' and no pending deletion is left for a later update. The removal still raises
            ' RowDeleting and RowDeleted, and so the typed events above.
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handles the row change events of the TimeOnGround table.
        ''' </summary>
        Public Delegate Sub tTimeOnGroundRowChangeEventHandler( _
            ByVal sender As Object, _
            ByVal e As clsDttTimeOnGroundRowChangeEventArgs)

    End Class


End Class
