Partial Friend NotInheritable Class clsDbpClubs

	''' <summary>
	''' The rest of the typed pClubs table: its columns, in the SELECT order of the Get methods, and
	''' the overrides that make it create clsDrpClubs rows.
	''' </summary>
	Partial Friend Class clsDtpClubs

		''' <summary>
		''' Each field holds the DataColumn object that InitClass creates and adds to Columns, and
		''' the matching ...Column property hands out that same object, so code that indexes rows by
		''' these properties reaches exactly the columns built here.
		''' </summary>
		Private m_dcClubID As Global.System.Data.DataColumn
		Private m_dcClubName As Global.System.Data.DataColumn
		Private m_dcClubNickName As Global.System.Data.DataColumn
		Private m_dcClubLocation As Global.System.Data.DataColumn
		Private m_dcClubColor1 As Global.System.Data.DataColumn
		Private m_dcClubColor2 As Global.System.Data.DataColumn
		Private m_dcClubColor3 As Global.System.Data.DataColumn
		Private m_dcClubColor4 As Global.System.Data.DataColumn
		Private m_dcClubColor5 As Global.System.Data.DataColumn
		Private m_dcClubGuernsey As Global.System.Data.DataColumn
		Private m_dcClubLogo As Global.System.Data.DataColumn
		Private m_dcClubActive As Global.System.Data.DataColumn

		''' <summary>
		''' BeginInit and EndInit bracket InitClass, so the table's initialization finishes only
		''' once all twelve columns are in place.
		''' </summary>
		Public Sub New()
			Me.TableName = "pClubs"
			Me.BeginInit()
			Me.InitClass()
			Me.EndInit()
		End Sub

		''' <summary>
		''' The column properties return their fields unchanged; InitClass sets each field once in
		''' the constructor, and nothing shown here replaces it afterwards.
		''' </summary>
		Public ReadOnly Property ClubIDColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubID
			End Get
		End Property

		Public ReadOnly Property ClubNameColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubName
			End Get
		End Property

		Public ReadOnly Property ClubNickNameColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubNickName
			End Get
		End Property

		Public ReadOnly Property ClubLocationColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubLocation
			End Get
		End Property

		''' <summary>
		''' The five color columns are Int32 and accept DBNull, so any of them may be unset; reading
		''' one as Int32 while it holds DBNull fails the cast.
		''' </summary>
		Public ReadOnly Property ClubColor1Column() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubColor1
			End Get
		End Property

		Public ReadOnly Property ClubColor2Column() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubColor2
			End Get
		End Property

		Public ReadOnly Property ClubColor3Column() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubColor3
			End Get
		End Property

		Public ReadOnly Property ClubColor4Column() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubColor4
			End Get
		End Property

		Public ReadOnly Property ClubColor5Column() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubColor5
			End Get
		End Property

		''' <summary>
		''' ClubGuernsey and ClubLogo both hold raw Byte() data and accept DBNull, so a club can be
		''' stored without either.
		''' </summary>
		Public ReadOnly Property ClubGuernseyColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubGuernsey
			End Get
		End Property

		Public ReadOnly Property ClubLogoColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubLogo
			End Get
		End Property

		Public ReadOnly Property ClubActiveColumn() As Global.System.Data.DataColumn
			Get
				Return Me.m_dcClubActive
			End Get
		End Property

		''' <summary>
		''' Columns.Add gives each column the next ordinal in this order, so ClubID is 0 and
		''' ClubActive is 11. ClubID, ClubName, ClubNickName, ClubLocation and ClubActive reject
		''' DBNull, so a row with DBNull in any of them is refused when it is added to Rows; the
		''' other seven may stay unset.
		''' </summary>
		Private Sub InitClass()
			' The Nothing argument gives the column no expression, so its values are stored rather
			' than computed, and MappingType.Element writes it as an XML element when the table is
			' serialized to XML.
			Me.m_dcClubID = New Global.System.Data.DataColumn("ClubID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubID.AllowDBNull = False
			Me.Columns.Add(Me.m_dcClubID)
			Me.m_dcClubName = New Global.System.Data.DataColumn("ClubName", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubName.AllowDBNull = False
			Me.Columns.Add(Me.m_dcClubName)
			Me.m_dcClubNickName = New Global.System.Data.DataColumn("ClubNickName", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubNickName.AllowDBNull = False
			Me.Columns.Add(Me.m_dcClubNickName)
			Me.m_dcClubLocation = New Global.System.Data.DataColumn("ClubLocation", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubLocation.AllowDBNull = False
			Me.Columns.Add(Me.m_dcClubLocation)
			Me.m_dcClubColor1 = New Global.System.Data.DataColumn("ClubColor1", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubColor1.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubColor1)
			Me.m_dcClubColor2 = New Global.System.Data.DataColumn("ClubColor2", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubColor2.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubColor2)
			Me.m_dcClubColor3 = New Global.System.Data.DataColumn("ClubColor3", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubColor3.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubColor3)
			Me.m_dcClubColor4 = New Global.System.Data.DataColumn("ClubColor4", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubColor4.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubColor4)
			Me.m_dcClubColor5 = New Global.System.Data.DataColumn("ClubColor5", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubColor5.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubColor5)
			Me.m_dcClubGuernsey = New Global.System.Data.DataColumn("ClubGuernsey", GetType(System.Byte()), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubGuernsey.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubGuernsey)
			Me.m_dcClubLogo = New Global.System.Data.DataColumn("ClubLogo", GetType(System.Byte()), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubLogo.AllowDBNull = True
			Me.Columns.Add(Me.m_dcClubLogo)
			' ClubActive is a required Boolean, so every club row added to the table carries an
			' explicit True or False.
			Me.m_dcClubActive = New Global.System.Data.DataColumn("ClubActive", GetType(System.Boolean), Nothing, Global.System.Data.MappingType.Element)
			Me.m_dcClubActive.AllowDBNull = False
			Me.Columns.Add(Me.m_dcClubActive)
		End Sub

		''' <summary>
		''' The base DataTable creates every row through this hook, whether by NewRow or while
		''' loading data, so each row in this table is a clsDrpClubs and casts to it.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
			Return New clsDrpClubs(builder)
		End Function

		''' <summary>
		''' The base DataTable uses this type when it creates arrays of rows, such as the result of
		''' Select, so those arrays hold clsDrpClubs.
		''' </summary>
		Protected Overrides Function GetRowType() As Global.System.Type
			Return GetType(clsDrpClubs)
		End Function

	End Class

End Class
