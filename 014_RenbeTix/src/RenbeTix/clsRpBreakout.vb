' Represents one row of the aRpBreakout table: its family, identifier, breakout kind and list
' position, plus an in-memory status and index. An instance is either built fresh with Id 0,
' Active status and position 1000, or loaded from the table by Id. Save then writes it back:
' Active status inserts or updates the row and captures the new identity, while any other status
' deletes it. Title maps the breakout kind to a label, TabTitle indents that label by list
' position, and CompareTo orders instances by ListPosition.
Option Strict On
Option Explicit On 
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class clsRpBreakout : Implements IComparable
   Private myId As Integer
   Private myFamily As BreakoutFamily
   Private myIdentifier As Integer
   Private myBreakout As Breakout
   Private myListPosition As Integer
   Private myStatus As Support.cEnum.Status
   Private myIdx As Integer

   Public Sub New()
      '---------------------------------------------------------------------------------------
      ' DateTime  : 8/21/2005 16:48
      '---------------------------------------------------------------------------------------
   End Sub

   Friend Sub New(ByVal ae_Family As BreakoutFamily, ByVal ai_Identifier As Integer, ByVal ae_Breakout As Breakout)
      '---------------------------------------------------------------------------------------
      ' DateTime  : 8/21/2005 14:56
      '---------------------------------------------------------------------------------------
      myId = 0 'Since it's new it's Id is zero
      myFamily = ae_Family
      myIdentifier = ai_Identifier
      myBreakout = ae_Breakout
      ' Under CompareTo, position 1000 sorts a new breakout after every breakout with a lower
      ' position.
      myListPosition = 1000
      myStatus = Support.cEnum.Status.Active
      myIdx = 0
  End Sub

   Public Sub New(ByVal ai_Id As Integer)
      '--------------------------------------------------------------------
      'DateTime  : 2/20/2006
      '--------------------------------------------------------------------
      'allows a new class to be built using the Id
      'this does not support the collection maintenance
      '--------------------------------------------------------------------

      Dim lv_oCmd As New OleDb.OleDbCommand
      ' The company connection must already be open, because neither this constructor nor Save
      ' opens or closes it.
      lv_oCmd.Connection = AppState.Company.Connection
      lv_oCmd.CommandText = "SELECT * FROM aRpBreakout WHERE Id = " & CStr(ai_Id)

      Dim lv_oDR As OleDb.OleDbDataReader
      lv_oDR = lv_oCmd.ExecuteReader

      ' If no row matches, the loop never runs and every field keeps its default, so myId stays 0
      ' and a later Save inserts a new row.
      Do While lv_oDR.Read
         myId = ai_Id
         ' Family and Breakout are stored as integers and are cast back to their enums here.
         myFamily = CType(lv_oDR("Family"), BreakoutFamily)
         myIdentifier = CInt(lv_oDR("Identifier"))
         myBreakout = CType(lv_oDR("Breakout"), Support.cEnum.Breakout)
         myListPosition = CInt(lv_oDR("ListPosition"))
      Loop
      lv_oDR.Close()
      'Additional variables that need to be set for the class to 
      'be able to be passed to the collection
      myStatus = Support.cEnum.Status.Active
      myIdx = 0

   End Sub

   Public Sub Save()
      'inserts or updates the selected recip into the database
      'used for massmaint
      Dim lv_oCmd As New OleDb.OleDbCommand
      lv_oCmd.Connection = AppState.Company.Connection
      If myStatus = Support.cEnum.Status.Active Then
         'add or update
         Dim lv_strSQL As String = "SELECT TOP 1 * FROM aRpBreakout WHERE Id = " & CStr(myId)
         lv_oCmd.CommandText = lv_strSQL
         Dim lv_oDA As New OleDb.OleDbDataAdapter
         lv_oDA.SelectCommand = lv_oCmd
         Dim lv_oCb As New OleDb.OleDbCommandBuilder(lv_oDA)
         Dim lv_oDR As DataRow
         Dim lv_oDT As New DataTable
         lv_oDA.Fill(lv_oDT)
         If myId = 0 Then
            'this is a new row
           lv_oDR = lv_oDT.NewRow
         Else
            'this is an update
            lv_oDR = lv_oDT.Rows(0)
         End If
         lv_oDR("Identifier") = myIdentifier
         lv_oDR("Family") = myFamily
         lv_oDR("Breakout") = myBreakout
         lv_oDR("ListPosition") = myListPosition

         If myId = 0 Then
            lv_oDT.Rows.Add(lv_oDR)
         End If

         ' Update runs the builder-generated insert for an added row or update for a modified one.
         lv_oDA.Update(lv_oDT)
         If myId = 0 Then
            ' @@IDENTITY is read on the same connection right after the insert, so the new key is
            ' stored in myId and a second Save updates that row instead of inserting again.
            lv_oCmd.CommandText = "SELECT @@IDENTITY"
            myId = CInt(lv_oCmd.ExecuteScalar())
         End If


      Else
         'delete
         lv_oCmd.CommandText = "DELETE FROM aRpBreakout WHERE Id = " & CStr(myId)
         ' A non-Active object with Id 0 matches no row, so nothing is removed.
         lv_oCmd.ExecuteNonQuery()

      End If

   End Sub

   '****************************************
   '**********  BEGIN PROPERTIES  **********
   '****************************************
   Public Property Id() As Integer
      Get
         Return myId
      End Get
      Set(ByVal Value As Integer)
         myId = Value
      End Set
   End Property

   Friend Property Family() As BreakoutFamily
      Get
         Return myFamily
      End Get
      Set(ByVal Value As BreakoutFamily)
         myFamily = Value
      End Set
   End Property

   Public Property Identifier() As Integer
      Get
         Return myIdentifier
      End Get
      Set(ByVal Value As Integer)
         myIdentifier = Value
      End Set
   End Property

   Friend Property Breakout() As Breakout
      Get
         Return myBreakout
      End Get
      Set(ByVal Value As Breakout)
         myBreakout = Value
      End Set
   End Property

   Public Property ListPosition() As Integer
      Get
         Return myListPosition
      End Get
      Set(ByVal Value As Integer)
         myListPosition = Value
      End Set
   End Property

   Public Property Index() As Integer
      'not used, not "saved" to db
      Get
         Return myIdx
      End Get
      Set(ByVal Value As Integer)
         myIdx = Value
      End Set
   End Property

   Friend Property Status() As Support.cEnum.Status
      Get
         Return myStatus
      End Get
      Set(ByVal Value As Support.cEnum.Status)
         myStatus = Value
      End Set
   End Property

   Public ReadOnly Property Title() As String
      Get
         'no save for this - derived class should supply
         Select Case myBreakout
            Case Support.cEnum.Breakout.Employee
               Return "Employee"
            Case Support.cEnum.Breakout.Recipient
               Return "Recipient"
            Case Support.cEnum.Breakout.Department
               Return "Department"
            Case Support.cEnum.Breakout.JobCode
               Return "Job Code"
            Case Support.cEnum.Breakout.JobClass
               Return "Job Class"
            Case Support.cEnum.Breakout.JobCatgory
               Return "Job Category"
            Case Else
               ' Breakout kinds not listed above give an empty title.
               Return ""
         End Select
      End Get
   End Property

   Public ReadOnly Property TabTitle() As String
      Get
         ' Two spaces are added per list position, so position 3 gives six spaces before the
         ' title; a negative position makes the String constructor throw.
         Return New String(" "c, myListPosition * 2) & Title
      End Get
      End Property


   ''' <summary>
   ''' Sorting is ascending by ListPosition: with Me at 2 and obj at 5 this returns -1, so Me comes
   ''' first. An obj that is not a clsRpBreakout fails the cast, and Nothing fails when ListPosition
   ''' is read.
   ''' </summary>
   Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
      Dim lv_oBreakout As clsRpBreakout = CType(obj, clsRpBreakout)
      If lv_oBreakout.ListPosition < Me.myListPosition Then
         Return 1
      ElseIf lv_oBreakout.ListPosition = Me.myListPosition Then
         Return 0
      Else
         Return -1
      End If

   End Function

End Class
End Namespace
