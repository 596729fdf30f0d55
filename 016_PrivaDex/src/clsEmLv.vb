' clsEmLv: the same class as 015's Payroll.EmployeeLeave, under the name PrivaDex's files use, on
' PrivaDex's own company connection (go_Company) and its own cEnum.
Imports PrivaDex.RenbeTix
Imports PrivaDex.RenbeTix.Support

  ''' <summary>
  ''' Leave balance of one employee for one company leave type. Balances and limits are kept in
  ''' aEmLv, while title, abbreviation, anchor, calculation and list position come from aCoLv.
  ''' </summary>
  Friend Class clsEmLv : Implements IComparable

#Region " Constructors "

    ''' <summary>
    ''' Builds an unsaved record (Id 0, Status 1) with zero balance and rate, -1 for both maximums
    ''' and the default accrue date. The aCoLv row must exist.
    ''' </summary>
    Sub New(ByVal ai_IdEm As Integer, _
           ByVal ai_IdCoLv As Integer)

      mId = 0
      mStatus = 1
      mIdEm = ai_IdEm
      mIdCoLv = ai_IdCoLv
      mUseOrLoseAdjustment = 0

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = go_Company.Connection

      oCmd.CommandText = "SELECT * FROM aCoLv WHERE Id =" & mIdCoLv
      Dim oDr As OleDb.OleDbDataReader = oCmd.ExecuteReader

      Try
        oDr.Read()
        mTitle = oDr("Title")
        mAbbreviation = oDr("Abbreviation")
        mListPosition = oDr("ListPosition")
        mAnchor = oDr("Anchor")
        mCalculation = oDr("EarnCalculation")

        mBeginningBalance = 0D
        mRate = 0D
        mMaxBalance = -1
        mMaxCarryOver = -1
        ' VB date literals are read as month/day/year regardless of the current culture.
        mAccrueDate = #1/1/1753# 'default date
      Finally
        oDr.Close()
      End Try
    End Sub

    ''' <summary>
    ''' Loads a saved record together with its stored Status. Every aEmLv column read here must be
    ''' non-null, since the conversions throw on DBNull.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = go_Company.Connection

      oCmd.CommandText = "SELECT * FROM aEmLv WHERE Id =" & ai_Id
      Dim oDr As OleDb.OleDbDataReader = oCmd.ExecuteReader

      Try
        oDr.Read()
        mId = ai_Id
        mStatus = oDr("Status")
        mIdEm = oDr("IdEm")
        mIdCoLv = oDr("IdCoLv")
        mUseOrLoseAdjustment = oDr("UseOrLoseAdjustment")

        mBeginningBalance = CDec(oDr("BeginningBalance"))
        mRate = CDec(oDr("Rate"))
        mMaxBalance = CDec(oDr("MaxBalance"))
        mMaxCarryOver = CDec(oDr("MaxCarryOver"))
        mAccrueDate = CDate(oDr("AccrueDate"))
      Finally
        ' The connection stays busy while a reader is open, so this one must be closed before the
        ' next query.
        oDr.Close()
      End Try

      oCmd.CommandText = "SELECT * FROM aCoLv WHERE Id =" & mIdCoLv
      oDr = oCmd.ExecuteReader

      Try
        oDr.Read()
        mTitle = oDr("Title")
        mAbbreviation = oDr("Abbreviation")
        mAnchor = oDr("Anchor")
        mCalculation = oDr("EarnCalculation")
        mListPosition = oDr("ListPosition")
      Finally
        oDr.Close()
      End Try
    End Sub

    ''' <summary>
    ''' Builds an unsaved record for the leave type whose SAnchor matches, and IdEm stays 0 until it
    ''' is set. With several matches the first row is used; with none, reading the fields throws.
    ''' </summary>
    Sub New(ByVal as_SAnchor As String)

      mId = 0
      mStatus = 1
      mUseOrLoseAdjustment = 0

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = go_Company.Connection

      ' OleDb parameters are positional, so the name given below is ignored. Nothing is sent as an
      ' empty string so the query always gets a value.
      oCmd.CommandText = "SELECT * FROM aCoLv WHERE SAnchor = ?"
      oCmd.Parameters.AddWithValue("@SAnchor", If(as_SAnchor, ""))
      Dim oDr As OleDb.OleDbDataReader = oCmd.ExecuteReader

      Try
        oDr.Read()
        mIdCoLv = oDr("Id")
        mTitle = oDr("Title")
        mAbbreviation = oDr("Abbreviation")
        mListPosition = oDr("ListPosition")
        mAnchor = CType(oDr("Anchor"), Support.cEnum.LvAnchor)
        mCalculation = CType(oDr("EarnCalculation"), Support.cEnum.LvEarnCalculation)

        mBeginningBalance = 0D
        mRate = 0D
        mMaxBalance = -1
        mMaxCarryOver = -1
        mAccrueDate = #1/1/1753# 'default date
      Finally
        oDr.Close()
      End Try
    End Sub

    ''' <summary>
    ''' Status 1 or 2 inserts when Id is 0 and updates otherwise, 5 deletes a saved row, and any
    ''' other value leaves the database unchanged. Status itself is saved, so loading restores it.
    ''' </summary>
    Sub Save()
      Dim oCb As OleDb.OleDbCommandBuilder
      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = go_Company.Connection

      If mStatus = 1 Or mStatus = 2 Then
        'save/update
        '-----------
        oCmd.CommandText = "SELECT TOP 1 * FROM aEmLv WHERE Id =" & mId

        Dim oRs As New OleDb.OleDbDataAdapter
        oRs.SelectCommand = oCmd

        oCb = New OleDb.OleDbCommandBuilder(oRs)
        Dim oDr As System.Data.DataRow
        Dim oDt As New DataTable
        ' With Id 0 no row matches, but Fill still gives the table the columns the new row needs.
        oRs.Fill(oDt)

        If mId = 0 Then
          oDr = oDt.NewRow
        Else
          oDr = oDt.Rows(0)
        End If

        oDr.Item("IdEm") = mIdEm
        oDr.Item("IdCoLv") = mIdCoLv

        oDr.Item("Status") = mStatus
        oDr.Item("UseOrLoseAdjustment") = mUseOrLoseAdjustment

        oDr.Item("BeginningBalance") = mBeginningBalance
        oDr.Item("Rate") = mRate
        oDr.Item("MaxBalance") = mMaxBalance
        oDr.Item("MaxCarryOver") = mMaxCarryOver
        oDr.Item("AccrueDate") = mAccrueDate

        If mId = 0 Then oDt.Rows.Add(oDr)
        oRs.Update(oDt)
        If mId = 0 Then
          ' This must run right after Update on this connection, as @@IDENTITY is the last key
          ' created there.
          oCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmLv"
          mId = oCmd.ExecuteScalar
        End If

      ElseIf mStatus = 5 Then
        '(mStatus=5) delete 
        '------------------
        If mId > 0 Then
          oCmd.CommandText = "DELETE FROM aEmLv WHERE Id =" & mId
          oCmd.ExecuteNonQuery()
        End If
      End If
    End Sub

    ''' <summary>
    ''' Orders by ListPosition ascending, the same as pay items, with equal positions comparing as
    ''' 0.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) _
    As Integer Implements System.IComparable.CompareTo
      'compare the current object with another object


      '1. Cast the object parameter to the type you are comparing to
      Dim rTemp As clsEmLv = CType(obj, clsEmLv)

      '2. Compare the two objects
      If rTemp.ListPosition < mListPosition Then
        Return 1
      ElseIf rTemp.ListPosition = mListPosition Then
        Return 0
      Else
        Return -1
      End If
    End Function

#End Region

#Region " Properties "

    Property Id() As Integer
      Get
        Return mId
      End Get
      Set(ByVal Value As Integer)
        mId = Value
      End Set
    End Property
    Private mId As Integer

    Friend Property Status() As Support.cEnum.Status
      Get
        Return mStatus
      End Get
      Set(ByVal Value As Support.cEnum.Status)
        mStatus = Value
      End Set
    End Property
    Private mStatus As Support.cEnum.Status

    Property UseOrLoseAdjustment() As Integer
      Get
        Return mUseOrLoseAdjustment
      End Get
      Set(ByVal Value As Integer)
        mUseOrLoseAdjustment = Value
      End Set
    End Property
    Private mUseOrLoseAdjustment As Integer

    Property ListPosition() As Integer
      Get
        Return mListPosition
      End Get
      Set(ByVal Value As Integer)
        mListPosition = Value
      End Set
    End Property
    Private mListPosition As Integer

    Property Anchor() As Support.cEnum.LvAnchor
      Get
        Return mAnchor
      End Get
      Set(ByVal Value As Support.cEnum.LvAnchor)
        mAnchor = Value
      End Set
    End Property
    Private mAnchor As Support.cEnum.LvAnchor

    Property Calculation() As Support.cEnum.LvEarnCalculation
      Get
        Return mCalculation
      End Get
      Set(ByVal Value As Support.cEnum.LvEarnCalculation)
        mCalculation = Value
      End Set
    End Property
    Private mCalculation As Support.cEnum.LvEarnCalculation
    Property IdEm() As Integer
      Get
        Return mIdEm
      End Get
      Set(ByVal Value As Integer)
        mIdEm = Value
      End Set
    End Property
    Private mIdEm As Integer

    Property IdCoLv() As Integer
      Get
        Return mIdCoLv
      End Get
      Set(ByVal Value As Integer)
        mIdCoLv = Value
      End Set
    End Property
    Private mIdCoLv As Integer

    Property Title() As String
      Get
        Return mTitle
      End Get
      Set(ByVal Value As String)
        mTitle = Value
      End Set
    End Property
    Private mTitle As String

    ReadOnly Property Abbreviation() As String
      Get
        Return mAbbreviation
      End Get
    End Property
    Private mAbbreviation As String

    Property BeginningBalance() As Decimal
      Get
        Return mBeginningBalance
      End Get
      Set(ByVal Value As Decimal)
        mBeginningBalance = Value
      End Set
    End Property
    Private mBeginningBalance As Decimal

    Property Rate() As Decimal
      Get
        Return mRate
      End Get
      Set(ByVal Value As Decimal)
        mRate = Value
      End Set
    End Property
    Private mRate As Decimal

    Property MaxBalance() As Decimal
      Get
        Return mMaxBalance
      End Get
      Set(ByVal Value As Decimal)
        mMaxBalance = Value
      End Set
    End Property
    Private mMaxBalance As Decimal

    Property MaxCarryOver() As Decimal
      Get
        Return mMaxCarryOver
      End Get
      Set(ByVal Value As Decimal)
        mMaxCarryOver = Value
      End Set
    End Property
    Private mMaxCarryOver As Decimal

    Property AccrueDate() As DateTime
      Get
        Return mAccrueDate
      End Get
      Set(ByVal Value As DateTime)
        mAccrueDate = Value
      End Set
    End Property
    Private mAccrueDate As DateTime

#End Region

  End Class
