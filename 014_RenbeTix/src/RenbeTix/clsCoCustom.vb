Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
#Region "clsCoCustom"
''' <summary>
''' Properties and Methods related to the Custom Code Table (aCoCustom)
''' </summary>
''' <remarks>
''' The Pension plan Id is always zero since these codes are not specific to a particular pension plan
''' </remarks>
Public Class clsCoCustom

#Region "Fields"
  Private mi_Id As Integer
  Private memrc As RecordCategory
  Private mi_FieldNumber As Integer
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private me_FieldType As InputMode

#End Region

#Region "Properties"
  ''' <summary>
  ''' A unique number for every record
  ''' </summary>
  ''' <value>An integer that corresponds to a record number in the Custom Code Table</value>
  ''' <returns>An integer value for the current record</returns>
  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal value As Integer)
      mi_Id = value
    End Set
  End Property

  ''' <summary>
  ''' Plan type of employment (for company level entries set = 0)
  ''' </summary>
  ''' <value>A value for the plan type</value>
  ''' <returns>An integer value represnting the current plan type</returns>
  Friend Property RecordCode() As RecordCategory
    Get
      Return memrc
    End Get
    Set(ByVal value As RecordCategory)
      memrc = value
    End Set
  End Property

  
  ''' <summary>
  ''' An arbitary value from 1 to 20 which identifies the reuired code
  ''' </summary>
  ''' <value>An integer value for the field number</value>
  ''' <returns>An integer value for the current field ID</returns>
  Public Property FieldNumber() As Integer
    Get
      Return mi_FieldNumber
    End Get
    Set(ByVal value As Integer)
      mi_FieldNumber = value
    End Set
  End Property

  ''' <summary>
  ''' The title of the custom code that is to be used
  ''' </summary>
  ''' <value>A String for the custom code title</value>
  ''' <returns>A string represnting is the corrnetly selected title for the custom code</returns>
  Public Property Title() As String
    Get
      Return ms_Title
    End Get
    Set(ByVal value As String)
      ms_Title = value
    End Set
  End Property


  ''' <summary>
  ''' A short one word name for the custom code
  ''' </summary>
  ''' <value>A String for the abbreviation</value>
  ''' <returns>A String which represnts the current abbreviation</returns>
  Public Property Abbreviation() As String
    Get
      Return ms_Abbreviation
    End Get
    Set(ByVal value As String)
      ms_Abbreviation = value
    End Set
  End Property

  Friend Property FieldType() As InputMode
    Get
      Return me_FieldType
    End Get
    Set(ByVal value As InputMode)
      me_FieldType = value
    End Set
  End Property

#End Region


#Region "Methods"
  ''' <summary>
  ''' Loads the custom code using the specified custom code number and Plan Type
  ''' </summary>
  ''' <param name="e_EmRc">Plan Type</param>
  ''' <param name="i_FieldNumber">Custom code number for the specified plan type</param>
  Friend Sub New(ByVal e_EmRc As RecordCategory, ByVal i_FieldNumber As Integer)

    Dim l_Sql As String
    l_Sql = "SELECT * FROM aCoCustom " & _
            "WHERE EmRc = " & e_EmRc & _
            " AND FieldNumber = " & i_FieldNumber
    Dim clsCmd As New OleDbCommand(l_Sql, AppState.Company.Connection)
    Dim clsReader As OleDbDataReader

    clsReader = clsCmd.ExecuteReader
    Try
      ' The reads below need a row for this category and field number. Only the first matching row
      ' is used.
      clsReader.Read()

      mi_Id = clsReader("Id")
      memrc = clsReader("EmRc")
      mi_FieldNumber = clsReader("FieldNumber")
      ms_Title = clsReader("Title").ToString()
      ms_Abbreviation = clsReader("Abbreviation").ToString()
      me_FieldType = clsReader("FieldType")

    Finally
      ' Only the reader is closed. The shared company connection stays open for later commands.
      clsReader.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Save recording into the Company Database
  ''' </summary>
  Public Sub Save()
    Dim l_Sql As String = "SELECT TOP 1 * FROM aCoCustom " & _
                          "WHERE Id = " & mi_Id

    Dim da As New OleDbDataAdapter
    da.SelectCommand = New OleDbCommand(l_Sql, AppState.Company.Connection)
    ' The builder is not referenced again, but creating it attaches generated UPDATE commands to
    ' the adapter, and da.Update relies on them.
    Dim cb As New OleDbCommandBuilder(da)
    Dim dt As New DataTable
    da.Fill(dt)
    ' Save only updates. A row with this Id must already exist, since nothing here inserts one.
    Dim dr As DataRow = dt.Rows(0)
    dr("EmRc") = memrc
    dr("FieldNumber") = mi_FieldNumber
    dr("Title") = ms_Title
    dr("Abbreviation") = ms_Abbreviation
    dr("FieldType") = me_FieldType

    ' Id is the key of the update and is never rewritten here.
    da.Update(dt)
  End Sub

  ''' <summary>
  ''' Returns the saved title for the selected Custom double code
  ''' </summary>
  ''' <returns>A string value for the title</returns>
  Friend Shared Function LoadTitle(ByVal e_Emrc As RecordCategory, ByVal i_FieldNumber As Integer) As String

    Dim Cmd As New OleDb.OleDbCommand
    Dim ls_Result As String

    Cmd.Connection = AppState.Company.Connection
    Cmd.CommandText = "SELECT Title FROM aCoCustom WHERE EmRc = " & e_Emrc & " AND FieldNumber = " & i_FieldNumber

    ' A stored null title comes back as an empty string. When no row matches, the scalar is
    ' Nothing rather than DBNull, so Nothing is returned.
    If IsDBNull(Cmd.ExecuteScalar) Then
      ls_Result = ""
    Else
      ls_Result = Cmd.ExecuteScalar
    End If

    Return ls_Result

  End Function
#End Region

End Class
#End Region
End Namespace
