' Represents one incentive assigned to an employee. A new assignment is built from a company
' incentive definition in aCoInc, and an existing one is loaded from its aEmInc row followed by
' its aCoInc definition for the display fields. Every command runs on the shared
' AppContext.gDatabase connection, and each reader is closed in a Finally before the next command
' uses that connection. Save writes the employee-level fields (rate, basis, calculation, flags and
' shift settings) or deletes the row, depending on Status, and records the new identity after an
' insert. Instances sort by ListPosition, and GetRate reads a stored rate without building an
' object.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
  ''' <summary>
  ''' Implements IComparable so that a collection of these can be ordered by ListPosition.
  ''' </summary>
  Friend Class Income2 : Implements IComparable

#Region " Constructors "

    ''' <summary>
    ''' Builds an unsaved assignment with Id 0 and Status Ok, so Save inserts a new aEmInc row.
    ''' Rate, basis, calculation and flags start as copies of the company definition.
    ''' </summary>
    Sub New(ByVal ai_IdEm As Integer, _
           ByVal ai_IdCoInc As Integer)

      Me.mId = 0
      Me.mStatus = Support.cEnum.Status.Ok
      Me.mIdEm = ai_IdEm
      Me.mIdCoInc = ai_IdCoInc

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = AppContext.gDatabase.Connection

      oCmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mIdCoInc
      Dim oDr As OleDb.OleDbDataReader = oCmd.ExecuteReader

      Try
        ' The result of Read is not checked, so the field reads below assume a matching aCoInc row
        ' exists.
        oDr.Read()
        mTitle = oDr("Title")
        mAbbreviation = oDr("Abbreviation")
        mAnchor = oDr("Anchor")
        mReportcode = oDr("ReportCode")
        mListPosition = oDr("ListPosition")
        mFlags = oDr("Flags")
        mCalculation = oDr("Calculation")
        mRate = oDr("Rate")
        mBasis = oDr("Basis")
      Finally
        oDr.Close()
      End Try

      ' A new assignment starts with no shift source (0) and the percent method. These are the
      ' same values the loading constructor gives to null shift columns.
      mShiftIdCoInc = 0
      mShiftRate = 0
      mShiftMethod = Support.cEnum.ShiftMethod.Percent
    End Sub

    ''' <summary>
    ''' Loads an existing assignment by its aEmInc Id. Rate, basis, calculation and flags come from
    ''' the employee row, so any per-employee values are kept. Only the descriptive fields are then
    ''' taken from aCoInc.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = AppContext.gDatabase.Connection

      oCmd.CommandText = "SELECT * FROM aEmInc WHERE Id =" & ai_Id
      Dim oDr As OleDb.OleDbDataReader = oCmd.ExecuteReader

      Try
        oDr.Read()
        mId = ai_Id
        mStatus = Support.cEnum.Status.Ok
        mIdEm = oDr("IdEm")
        mIdCoInc = oDr("IdCoInc")
        mFlags = oDr("Flags")
        mCalculation = oDr("Calculation")
        mRate = oDr("Rate")
        mBasis = oDr("Basis")
        ' Stored shift columns may be null. Null maps to 0, 0 and Percent, matching the other
        ' constructor, so a ShiftIdCoInc of 0 always means no shift source.
        If IsDBNull(oDr("ShiftIdCoInc")) Then
          mShiftIdCoInc = 0
        Else
          mShiftIdCoInc = CInt(oDr("ShiftIdCoInc"))
        End If
        If IsDBNull(oDr("ShiftRate")) Then
          mShiftRate = 0
        Else
          mShiftRate = CDec(oDr("ShiftRate"))
        End If
        If IsDBNull(oDr("ShiftMethod")) Then
          mShiftMethod = Support.cEnum.ShiftMethod.Percent
        Else
          mShiftMethod = oDr("ShiftMethod")
        End If
      Finally
        oDr.Close()
      End Try

      ' mIdCoInc is known only after the aEmInc read. The first reader is therefore closed before
      ' the same command runs again.
      oCmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mIdCoInc
      oDr = oCmd.ExecuteReader

      Try
        oDr.Read()
        mTitle = oDr("Title")
        mAbbreviation = oDr("Abbreviation")
        mAnchor = oDr("Anchor")
        mReportcode = oDr("Reportcode")
        mListPosition = oDr("ListPosition")
      Finally
        oDr.Close()
      End Try
    End Sub

    ''' <summary>
    ''' Status Ok writes the row, and Deleted removes it only if it was ever stored (Id &gt; 0). Any
    ''' other status leaves the database unchanged.
    ''' </summary>
    Sub Save()
      Dim oRs As New OleDb.OleDbDataAdapter
      Dim oCb As New OleDb.OleDbCommandBuilder
      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = AppContext.gDatabase.Connection

      If mStatus = Support.cEnum.Status.Ok Then
        ' With Id 0 this returns an empty table that still carries the column schema, which is
        ' enough to add and insert a new row. Otherwise it returns the existing row to update.
        oCmd.CommandText = "SELECT TOP 1 * FROM aEmInc WHERE Id =" & mId

        oRs = New OleDb.OleDbDataAdapter
        oRs.SelectCommand = oCmd

        ' The command builder derives the INSERT and UPDATE commands from this select so that
        ' Update can write the changed row.
        oCb = New OleDb.OleDbCommandBuilder(oRs)
        Dim oDr As System.Data.DataRow
        Dim oDt As New DataTable
        oRs.Fill(oDt)

        If mId = 0 Then
          oDr = oDt.NewRow
        Else
          oDr = oDt.Rows(0)
        End If

        oDr.Item("IdEm") = mIdEm
        oDr.Item("IdCoInc") = mIdCoInc
        oDr.Item("Flags") = mFlags
        oDr.Item("Calculation") = mCalculation
        oDr.Item("Rate") = mRate
        oDr.Item("Basis") = mBasis
        oDr.Item("ShiftIdCoInc") = mShiftIdCoInc
        oDr.Item("ShiftRate") = mShiftRate
        oDr.Item("ShiftMethod") = mShiftMethod

        ' Only a new row is added to the table. An existing row was edited in place, and Update
        ' sends an UPDATE for it.
        If mId = 0 Then oDt.Rows.Add(oDr)
        oRs.Update(oDt)
        ' The new identity is read back on the same connection and stored in mId. A second Save
        ' then updates this row instead of inserting another.
        If mId = 0 Then
          oCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmInc"
          mId = oCmd.ExecuteScalar
        End If

      ElseIf mStatus = Support.cEnum.Status.Deleted Then
        If mId > 0 Then
          oCmd.CommandText = "DELETE FROM aEmInc WHERE Id =" & mId
          oCmd.ExecuteNonQuery()
        End If
      End If
    End Sub

    ''' <summary>
    ''' Returns the stored rate for an employee and company incentive pair. A DBNull rate returns 0,
    ''' and so does no matching row, because CDec of Nothing is 0. The scalar query runs once for
    ''' the null test and again for the value.
    ''' </summary>
    Overloads Shared Function GetRate(ByVal ai_IdEm As Integer, _
               ByVal ai_IdCoInc As Integer) As Decimal

      Dim oCmd As New OleDb.OleDbCommand
      oCmd.Connection = AppContext.gDatabase.Connection

      oCmd.CommandText = "SELECT Rate FROM aEmInc WHERE IdEm = " & ai_IdEm & " AND IdCoInc = " & ai_IdCoInc
      If IsDBNull(oCmd.ExecuteScalar) Then Return 0D

      Return CDec(oCmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' Orders ascending by ListPosition. For example, this at 3 against another at 5 returns -1, so
    ''' this sorts first, and equal positions return 0. Because it is private, it is reached only
    ''' through the IComparable interface.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) _
    As Integer Implements System.IComparable.CompareTo
      'compare the current object with another object


      '1. Cast the object parameter to the type you are comparing to
      Dim rTemp As Income2 = CType(obj, Income2)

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

    ''' <summary>
    ''' Save reads this to choose between writing and deleting the row.
    ''' </summary>
    Friend Property Status() As Support.cEnum.Status
      Get
        Return mStatus
      End Get
      Set(ByVal Value As Support.cEnum.Status)
        mStatus = Value
      End Set
    End Property
    Private mStatus As Support.cEnum.Status

    ''' <summary>
    ''' This is the sort key used by CompareTo. It is loaded from aCoInc and is not written by Save.
    ''' </summary>
    Property ListPosition() As Integer
      Get
        Return mListPosition
      End Get
      Set(ByVal Value As Integer)
        mListPosition = Value
      End Set
    End Property
    Private mListPosition As Integer

    Property IdEm() As Integer
      Get
        Return mIdEm
      End Get
      Set(ByVal Value As Integer)
        mIdEm = Value
      End Set
    End Property
    Private mIdEm As Integer

    Property IdCoInc() As Integer
      Get
        Return mIdCoInc
      End Get
      Set(ByVal Value As Integer)
        mIdCoInc = Value
      End Set
    End Property
    Private mIdCoInc As Integer

    ''' <summary>
    ''' Persisted by Save to the employee row.
    ''' </summary>
    Property Flags() As String
      Get
        Return mFlags
      End Get
      Set(ByVal Value As String)
        mFlags = Value
      End Set
    End Property
    Private mFlags As String

    ''' <summary>
    ''' Loaded from aCoInc. Save never writes it back, so a change here stays in memory only.
    ''' </summary>
    Property Title() As String
      Get
        Return mTitle
      End Get
      Set(ByVal Value As String)
        mTitle = Value
      End Set
    End Property
    Private mTitle As String

    ''' <summary>
    ''' Read-only and loaded from aCoInc only.
    ''' </summary>
    ReadOnly Property Anchor() As Support.cEnum.IncAnchor
      Get
        Return mAnchor
      End Get
    End Property
    Private mAnchor As Support.cEnum.IncAnchor

    Property Calculation() As Support.cEnum.IncCalculation
      Get
        Return mCalculation
      End Get
      Set(ByVal Value As Support.cEnum.IncCalculation)
        mCalculation = Value
      End Set
    End Property
    Private mCalculation As Support.cEnum.IncCalculation

    ''' <summary>
    ''' Persisted by Save. GetRate reads this same aEmInc column.
    ''' </summary>
    Property Rate() As Decimal
      Get
        Return mRate
      End Get
      Set(ByVal Value As Decimal)
        mRate = Value
      End Set
    End Property
    Private mRate As Decimal

    Property Basis() As Decimal
      Get
        Return mBasis
      End Get
      Set(ByVal Value As Decimal)
        mBasis = Value
      End Set
    End Property
    Private mBasis As Decimal

    ''' <summary>
    ''' 0 means no shift source, and Save writes 0 rather than null in that case.
    ''' </summary>
    Property ShiftIdCoInc() As Integer
      Get
        Return mShiftIdCoInc
      End Get
      Set(ByVal Value As Integer)
        mShiftIdCoInc = Value
      End Set
    End Property
    Private mShiftIdCoInc As Integer

    Property ShiftRate() As Decimal
      Get
        Return mShiftRate
      End Get
      Set(ByVal Value As Decimal)
        mShiftRate = Value
      End Set
    End Property
    Private mShiftRate As Decimal

    Property ShiftMethod() As Support.cEnum.ShiftMethod
      Get
        Return mShiftMethod
      End Get
      Set(ByVal Value As Support.cEnum.ShiftMethod)
        mShiftMethod = Value
      End Set
    End Property
    Private mShiftMethod As Support.cEnum.ShiftMethod

    Private mAbbreviation As String

    Private mReportcode As Integer

#End Region

  End Class
End Namespace
