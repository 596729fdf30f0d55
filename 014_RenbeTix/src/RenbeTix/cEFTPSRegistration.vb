Namespace RenbeTix
''' <summary>
''' One row of the aEFTPSRegistration table in the common database (Setup > EFTPS Batch
''' Registrations). An Id of 0 means the registration has not been saved yet.
''' </summary>
Public Class cEFTPSRegistration
#Region "  Member Variables "
    Private mi_Id As Integer
    Private mi_ListPosition As Integer
    Private ms_Title As String
    Private ms_RegistrationId As String
    Private ms_MasterPIN As String
#End Region
#Region "  Constructors "
    ''' <summary>
    ''' A registration that has not been saved: the first Save inserts it at the end of the list.
    ''' </summary>
    Public Sub New()
        mi_Id = 0
        mi_ListPosition = 0
        ms_Title = ""
        ms_RegistrationId = ""
        ms_MasterPIN = ""
    End Sub
    ''' <summary>
    ''' Loads one registration by Id from the common database. If no row matches, it stays new.
    ''' The common connection is opened and closed around it, as clsDDOrg does.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDb.OleDbConnection, ByVal ai_Id As Integer)
        Me.New()
        ao_CNN.Open()
        Dim lo_Cmd As New OleDb.OleDbCommand("SELECT * FROM aEFTPSRegistration WHERE Id = ?", ao_CNN)
        lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
        Dim lo_Reader As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
        If lo_Reader.Read() Then
            mi_Id = ai_Id
            mi_ListPosition = lo_Reader("ListPosition")
            ms_Title = lo_Reader("Title") & ""
            ms_RegistrationId = lo_Reader("RegistrationID") & ""
            ms_MasterPIN = lo_Reader("MasterPIN") & ""
        End If
        lo_Reader.Close()
        ao_CNN.Close()
    End Sub
#End Region
#Region "  Methods "
    ''' <summary>
    ''' Inserts the registration when Id is 0, last in the list, and updates its row otherwise.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDb.OleDbConnection)
        ao_CNN.Open()
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = ao_CNN
        If mi_Id = 0 Then
            lo_Cmd.CommandText = "SELECT MAX(ListPosition) FROM aEFTPSRegistration"
            Dim lo_Max As Object = lo_Cmd.ExecuteScalar()
            If lo_Max Is Nothing OrElse IsDBNull(lo_Max) Then mi_ListPosition = 1 Else mi_ListPosition = CInt(lo_Max) + 1
            lo_Cmd.CommandText = "INSERT INTO aEFTPSRegistration (ListPosition, Title, RegistrationID, MasterPIN) VALUES (?, ?, ?, ?)"
            lo_Cmd.Parameters.AddWithValue("@ListPosition", mi_ListPosition)
            lo_Cmd.Parameters.AddWithValue("@Title", ms_Title)
            lo_Cmd.Parameters.AddWithValue("@RegistrationID", ms_RegistrationId)
            lo_Cmd.Parameters.AddWithValue("@MasterPIN", ms_MasterPIN)
            lo_Cmd.ExecuteNonQuery()
            ' @@IDENTITY gives the autonumber just made on this connection.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT @@IDENTITY"
            mi_Id = CInt(lo_Cmd.ExecuteScalar())
        Else
            lo_Cmd.CommandText = "UPDATE aEFTPSRegistration SET Title = ?, RegistrationID = ?, MasterPIN = ? WHERE Id = ?"
            lo_Cmd.Parameters.AddWithValue("@Title", ms_Title)
            lo_Cmd.Parameters.AddWithValue("@RegistrationID", ms_RegistrationId)
            lo_Cmd.Parameters.AddWithValue("@MasterPIN", ms_MasterPIN)
            lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
            lo_Cmd.ExecuteNonQuery()
        End If
        ao_CNN.Close()
    End Sub
#End Region
#Region "  Properties "
    Public ReadOnly Property Id() As Integer
        Get
            Return mi_Id
        End Get
    End Property
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property
    Public Property RegistrationId() As String
        Get
            Return ms_RegistrationId
        End Get
        Set(ByVal value As String)
            ms_RegistrationId = value
        End Set
    End Property
    Public Property MasterPIN() As String
        Get
            Return ms_MasterPIN
        End Get
        Set(ByVal value As String)
            ms_MasterPIN = value
        End Set
    End Property
#End Region
End Class
End Namespace
