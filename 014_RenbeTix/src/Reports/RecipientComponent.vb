'11/23/07
Namespace Reports
	''' <summary>
	''' A component of one revision. Rate, basis, calculation and flags come from aRcCmp, while
	''' title, abbreviation and list position come from the company component in aCoCmp. Instances
	''' sort by ListPosition.
	''' </summary>
	Class RecipientComponent
		Implements IComparable
		Private me_Status As RenbeTix.Support.cEnum.Status
		'<summary>from aCoCmp:</summary>
		Private ms_Title As String
		Private ms_Abbreviation As String
		Private mi_ListPosition As Integer
		Private me_Anchor As RenbeTix.Support.cEnum.CmpAnchor

		Private mi_Id As Integer
		Private mi_IdRc As Integer
		Private mi_IdCoCmp As Integer
		Private ms_Flags As String
		Private me_Calculation As RenbeTix.Support.cEnum.CmpCalculation
		Private mo_Rate As Decimal
		Private mo_Basis As Decimal
		'CONSTRUCTOR 1
		Public Sub New(ByVal ai_IdRc As Integer, ByVal ai_IdCoCmp As Integer)
			'we'll use this constructor if we want to add a comp from a revision,
			'then we'll pass ID of company component (from co->Cmp) object and the revision ID (IdRc).
			'when we access revision -> Cmp, we iterate through company -> Cmp_All
			'to see if we need to add any compensator values from revision -> Cmp object.
			'remember: revision comp has only parameters specific to revision: rate, basis etc.
			'together, revision comp (actually rev->Cmp_All) has revison specific + CompanyComp info (title, etc).

			'mi_Id: Since we don't keep track when an ReCmp is physically added
			'to database, we use ID = 0 here and keep track of records to be added uisng mi_Status
			mi_Id = 0
			' Id 0 with NewRecord makes Save insert. Flags, Calculation, Rate and Basis start as
			' copies of the company component's values.
			me_Status = RenbeTix.Support.cEnum.Status.NewRecord
			mi_IdRc = ai_IdRc
			mi_IdCoCmp = ai_IdCoCmp

			Dim cmr As New OleDb.OleDbCommand
			cmr.Connection = AppState.Company.Connection
			cmr.CommandText = "SELECT * FROM aCoCmp WHERE Id = ?"
			cmr.Parameters.AddWithValue("@Id", mi_IdCoCmp)

			Dim dtr As OleDb.OleDbDataReader = cmr.ExecuteReader
			dtr.Read()
			ms_Title = CType(dtr.Item("Title"), String)
			ms_Abbreviation = CType(dtr.Item("Abbreviation"), String)
			' Anchor is set only by this constructor; components loaded by Id leave it at its
			' default.
			me_Anchor = CType(dtr.Item("Anchor"), Integer)
			mi_ListPosition = CType(dtr.Item("ListPosition"), Integer)

			ms_Flags = CType(dtr.Item("Flags"), String)
			me_Calculation = CType(dtr.Item("Calculation"), Integer)
			mo_Rate = CType(dtr.Item("Rate"), Decimal)
			mo_Basis = CType(dtr.Item("Basis"), Decimal)
			dtr.Close()
		End Sub
		'CONSTRUCTOR 2
		Public Sub New(ByVal ai_Id As Integer)
			Dim cmr As New OleDb.OleDbCommand
			cmr.Connection = AppState.Company.Connection
			cmr.CommandText = "SELECT * FROM aRcCmp WHERE Id = ?"
			cmr.Parameters.AddWithValue("@Id", ai_Id)

			Dim dtr As OleDb.OleDbDataReader = cmr.ExecuteReader
			dtr.Read()
			mi_Id = ai_Id
			' NewRecord is also used for rows already in the table. With Id > 0, Save takes that
			' branch and updates the existing row instead of inserting.
			me_Status = RenbeTix.Support.cEnum.Status.NewRecord
			mi_IdRc = CType(dtr("IdRc"), Integer)
			mi_IdCoCmp = CType(dtr("IdCoCmp"), Integer)

			ms_Flags = CType(dtr.Item("Flags"), String)
			me_Calculation = CType(dtr.Item("Calculation"), Integer)
			mo_Rate = CType(dtr.Item("Rate"), Decimal)
			mo_Basis = CType(dtr.Item("Basis"), Decimal)
			dtr.Close()

			'load company component info
			cmr.Parameters.Clear()
			cmr.CommandText = "SELECT * FROM aCoCmp WHERE Id = ?"
			cmr.Parameters.AddWithValue("@Id", mi_IdCoCmp)
			dtr = cmr.ExecuteReader
			dtr.Read()
			ms_Title = CType(dtr.Item("Title"), String)
			ms_Abbreviation = CType(dtr.Item("Abbreviation"), String)
			mi_ListPosition = CType(dtr.Item("ListPosition"), Integer)
			dtr.Close()
		End Sub
		Public Sub Save()
			Dim cmb As OleDb.OleDbCommandBuilder 'identifies/handles parameters
			Dim cmd As New OleDb.OleDbCommand  'hold sql and parameters
			cmd.Connection = AppState.Company.Connection

			' Only NewRecord and Delete write anything. Any other status makes Save do nothing.
			If me_Status = RenbeTix.Support.cEnum.Status.NewRecord Then
				Dim dta As New OleDb.OleDbDataAdapter  'holds sql, params and table mapping
				cmd.CommandText = "SELECT TOP 1 * FROM aRcCmp WHERE Id = ?"
				cmd.Parameters.AddWithValue("@Id", mi_Id)
				dta.SelectCommand = cmd
				cmb = New OleDb.OleDbCommandBuilder(dta) 'identifies parameters, do not remove this command!!
				Dim dt As New DataTable  'internal table in dataset
				Dim dr As DataRow
				dta.Fill(dt)
				If mi_Id = 0 Then
					dr = dt.NewRow
				Else
					dr = dt.Rows(0)
				End If
				dr("IdRc") = mi_IdRc
				dr("IdCoCmp") = mi_IdCoCmp
				dr("Flags") = ms_Flags
				dr("Calculation") = me_Calculation
				dr("Rate") = mo_Rate
				dr("Basis") = mo_Basis

				If mi_Id = 0 Then
					dt.Rows.Add(dr)
				End If
				'update db with changes store in dt:
				dta.Update(dt)
				' Status stays NewRecord after the insert. Because Id is now set, a later Save
				' updates this row instead of inserting again.
				If mi_Id = 0 Then
					'return new record's ID back to the object for use in program
					cmd.Parameters.Clear()
					cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcCmp"
					mi_Id = CType(cmd.ExecuteScalar, Integer)
				End If
			ElseIf me_Status = RenbeTix.Support.cEnum.Status.Delete Then
				' Id 0 means the component was never written, so there is no row to delete.
				If mi_Id > 0 Then
					cmd.CommandText = "DELETE FROM aRcCmp WHERE Id = ?"
					cmd.Parameters.AddWithValue("@Id", mi_Id)
					cmd.ExecuteNonQuery()
				End If
			End If
		End Sub
		''' <summary>
		''' Sorts ascending by ListPosition. Example: Me at 3 against another at 5 returns -1, so Me
		''' comes first. Equal positions return 0 and their relative order after Array.Sort is not
		''' defined. A non-component argument makes the cast throw.
		''' </summary>
		Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			Dim c1 As RecipientComponent = CType(obj, RecipientComponent)
			'we want to move compensator with higher list position to end of array
			If c1.ListPosition < Me.mi_ListPosition Then
				Return 1 '1 - comp lower than me - move to end
			ElseIf c1.ListPosition = Me.mi_ListPosition Then
				Return 0
			Else
				Return -1 '-1 - comp higher than me - no change
			End If
		End Function
		Public Property Id() As Integer
			Get
				Return mi_Id
			End Get
			Set(ByVal Value As Integer)
				mi_Id = Value
			End Set
		End Property
		Friend Property Status() As RenbeTix.Support.cEnum.Status
			Get
				Return Me.me_Status
			End Get
			Set(ByVal Value As RenbeTix.Support.cEnum.Status)
				Me.me_Status = Value
			End Set
		End Property
		Public Property ListPosition() As Integer
			Get
				Return mi_ListPosition
			End Get
			Set(ByVal Value As Integer)
				mi_ListPosition = Value
			End Set
		End Property
		Public Property IdRc() As Integer
			Get
				Return mi_IdRc
			End Get
			Set(ByVal Value As Integer)
				mi_IdRc = Value
			End Set
		End Property
		Public Property IdCoCmp() As Integer
			Get
				Return mi_IdCoCmp
			End Get
			Set(ByVal Value As Integer)
				mi_IdCoCmp = Value
			End Set
		End Property
		Public Property Title() As String
			Get
				Return ms_Title
			End Get
			Set(ByVal Value As String)
				ms_Title = Value
			End Set
		End Property
		Public ReadOnly Property Abbreviation() As String
			Get
				Return ms_Abbreviation
			End Get
		End Property
		Public Property Flags() As String
			Get
				Return ms_Flags
			End Get
			Set(ByVal Value As String)
				ms_Flags = Value
			End Set
		End Property
		Friend Property Calculation() As RenbeTix.Support.cEnum.CmpCalculation
			Get
				Return me_Calculation
			End Get
			Set(ByVal Value As RenbeTix.Support.cEnum.CmpCalculation)
				me_Calculation = Value
			End Set
		End Property
		Public Property Rate() As Decimal
			Get
				Return mo_Rate
			End Get
			Set(ByVal Value As Decimal)
				mo_Rate = Value
			End Set
		End Property
		Public Property Basis() As Decimal
			Get
				Return mo_Basis
			End Get
			Set(ByVal Value As Decimal)
				mo_Basis = Value
			End Set
		End Property
	End Class '<-- RecipientComponent
End Namespace 'Reports
