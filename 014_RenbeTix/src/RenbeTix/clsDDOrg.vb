' Holds one row of the aDDOriginator table in memory: the constructor loads it by Id, the
' properties edit it, and Save writes it back or Delete removes it. Each database method opens the
' OleDb connection it is given and closes it before returning, so callers must pass a closed
' connection. An Id of 0 marks a record that has not been stored yet. Save inserts such a record
' and then reads back the new autonumber into Id, so later Saves update that same row.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class clsDDOrg
#Region "Instance Variables"
	''' <summary>
	''' Zero means the record has no row yet, and Save branches on this value to choose between
	''' insert and update.
	''' </summary>
	Private cst_Id As Integer = 0
	Private cst_SId As Integer = 0
	Private cev_Status As cEnum.Status = cEnum.Status.Active
	Private cst_OriginatorName As String = ""
	Private cst_OriginatorACH As String = ""
	Private cst_OriginatorFEIN As String = ""
	Private cet_OriginatorOption As cEnum.DDOriginatorOption = cEnum.DDOriginatorOption.OriginatorIncludesID
	Private cst_DestinationName As String = ""
	Private cst_DestinationACH As String = ""
	Private cst_DDFileSpec As String = "A:\ACHTRANS"
	Private cst_IdModifier As String = "A"
	Private cbo_IncludePayroll As Boolean = True
	Private cbo_IncludeDeposit As Boolean = True
	Private cbo_IncludePayment As Boolean = True
	Private cbo_IncludeForm1099MISC As Boolean = True
	Private cbo_IncludeForm1099DIV As Boolean = True
	Private cbo_IncludeForm1099INT As Boolean = True
	Private cbo_IncludeForm1099R As Boolean = True
	Private cbo_ExcludeProcessed As Boolean = True
	Private cbo_UseHeaderFile As Boolean = False
	Private cst_HeaderFileSpec As String = ""
#End Region

#Region "Constructors"
	''' <summary>
	''' Leaves every field at its declared default, including Id 0, so the first Save on this object
	''' inserts a new row.
	''' </summary>
	Sub New()
	End Sub
	''' <summary>
	''' Loads the row whose Id equals ai_Id, and each column is converted to its field's type on
	''' assignment. If no row matches, Read returns False and the first Item access throws, while
	''' the Finally block still closes the connection. A DBNull in any column cannot be converted,
	''' so every column must hold a value.
	''' </summary>
	Sub New(ByVal ao_CNN As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer)
		ao_CNN.Open()
		Try

			Dim lo_CMD As New System.Data.OleDb.OleDbCommand
			lo_CMD.Connection = ao_CNN
			' The Id is joined into the SQL as integer text, so only a number can reach the query.
			lo_CMD.CommandText = "SELECT * FROM aDDOriginator WHERE Id = " & ai_Id
			Dim lo_DR As System.Data.OleDb.OleDbDataReader = lo_CMD.ExecuteReader
			lo_DR.Read()

			cst_Id = ai_Id 'Must be set separately, since it is the key
			cst_SId = lo_DR.Item("SId")
			cev_Status = lo_DR.Item("Status")
			cst_OriginatorName = lo_DR.Item("OriginatorName")
			cst_OriginatorACH = lo_DR.Item("OriginatorACH")
			cst_OriginatorFEIN = lo_DR.Item("OriginatorFEIN")
			cet_OriginatorOption = lo_DR.Item("OriginatorOption")
			cst_DestinationName = lo_DR.Item("DestinationName")
			cst_DestinationACH = lo_DR.Item("DestinationACH")
			cst_DDFileSpec = lo_DR.Item("DDFileSpec")
			cst_IdModifier = lo_DR.Item("IdModifier")
			cbo_IncludePayroll = lo_DR.Item("IncludePayroll")
			cbo_IncludeDeposit = lo_DR.Item("IncludeDeposit")
			cbo_IncludePayment = lo_DR.Item("IncludePayment")
			cbo_IncludeForm1099MISC = lo_DR.Item("IncludeForm1099MISC")
			cbo_IncludeForm1099DIV = lo_DR.Item("IncludeForm1099DIV")
			cbo_IncludeForm1099INT = lo_DR.Item("IncludeForm1099INT")
			cbo_IncludeForm1099R = lo_DR.Item("IncludeForm1099R")
			cbo_ExcludeProcessed = lo_DR.Item("ExcludeProcessed")
			cbo_UseHeaderFile = lo_DR.Item("UseHeaderFile")
			cst_HeaderFileSpec = lo_DR.Item("HeaderFileSpec")

			lo_DR.Close()
		Finally
			ao_CNN.Close()
		End Try
	End Sub
#End Region

	''' <summary>
	''' Writes every field except Id into aDDOriginator. It inserts when Id is 0 and otherwise
	''' updates the row with the current Id.
	''' </summary>
	Public Sub Save(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
		ao_CNN.Open()
		Try

			'get the matching records
			Dim lo_CMD As New System.Data.OleDb.OleDbCommand
			lo_CMD.Connection = ao_CNN
			' For an existing record this fetches the row to edit. For Id 0 the query is needed
			' only to give lo_DT the table's columns, so NewRow has the right schema.
			lo_CMD.CommandText = "SELECT TOP 1 * FROM aDDOriginator WHERE Id = " & cst_Id
			Dim lo_DA As New System.Data.OleDb.OleDbDataAdapter
			lo_DA.SelectCommand = lo_CMD
			' The builder derives the INSERT and UPDATE commands that lo_DA.Update runs from this
			' SELECT, so the SELECT must keep returning the table's key column.
			Dim lo_CB As New System.Data.OleDb.OleDbCommandBuilder(lo_DA)
			Dim lo_DT As New System.Data.DataTable
			lo_DA.Fill(lo_DT)

			'get row to update (or create a new one)
			Dim lo_DR As System.Data.DataRow
			' A nonzero Id assumes the row still exists, and Rows(0) throws if the SELECT returned
			' nothing.
			If cst_Id = 0 Then
				'new record
				lo_DR = lo_DT.NewRow
			Else
				'existing record
				lo_DR = lo_DT.Rows(0)
			End If

			' The Id column is not written because it is the autonumber key that the database
			' assigns.
			lo_DR.Item("SId") = cst_SId
			lo_DR.Item("Status") = cev_Status
			lo_DR.Item("OriginatorName") = cst_OriginatorName
			lo_DR.Item("OriginatorACH") = cst_OriginatorACH
			lo_DR.Item("OriginatorFEIN") = cst_OriginatorFEIN
			lo_DR.Item("OriginatorOption") = cet_OriginatorOption
			lo_DR.Item("DestinationName") = cst_DestinationName
			lo_DR.Item("DestinationACH") = cst_DestinationACH
			lo_DR.Item("DDFileSpec") = cst_DDFileSpec
			lo_DR.Item("IdModifier") = cst_IdModifier
			lo_DR.Item("IncludePayroll") = cbo_IncludePayroll
			lo_DR.Item("IncludeDeposit") = cbo_IncludeDeposit
			lo_DR.Item("IncludePayment") = cbo_IncludePayment
			lo_DR.Item("IncludeForm1099MISC") = cbo_IncludeForm1099MISC
			lo_DR.Item("IncludeForm1099DIV") = cbo_IncludeForm1099DIV
			lo_DR.Item("IncludeForm1099INT") = cbo_IncludeForm1099INT
			lo_DR.Item("IncludeForm1099R") = cbo_IncludeForm1099R
			lo_DR.Item("ExcludeProcessed") = cbo_ExcludeProcessed
			lo_DR.Item("UseHeaderFile") = cbo_UseHeaderFile
			lo_DR.Item("HeaderFileSpec") = cst_HeaderFileSpec

			' Only a new row has to be added to the table. An existing row is already in lo_DT,
			' and the edits above mark it as modified, so Update issues an UPDATE for it.
			If cst_Id = 0 Then
				lo_DT.Rows.Add(lo_DR) 'New record
			End If
			lo_DA.Update(lo_DT)

			'get autonumber (filled in by Jet engine during update) for new records
			If cst_Id = 0 Then
				' @@IDENTITY gives the last autonumber produced on this connection, so this query
				' must run before the Finally block closes it. For example, if the insert is given
				' Id 57, cst_Id becomes 57 and the next Save takes the update branch.
				lo_CMD.CommandText = "SELECT @@IDENTITY AS IdNew FROM aDDOriginator"
				' ExecuteScalar returns an Object, which is converted to Integer on assignment.
				cst_Id = lo_CMD.ExecuteScalar()
			End If

		Finally
			ao_CNN.Close()
		End Try
    End Sub

#Region "Delete"
    ''' <summary>
    ''' Runs a DELETE for the current Id and returns True whether zero or one row was removed, for
    ''' example when Id is still 0. The object's fields, including Id, are left as they were.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As System.Data.OleDb.OleDbConnection) As Boolean
        ao_CNN.Open()

        Dim lo_CMD As New System.Data.OleDb.OleDbCommand
        lo_CMD.Connection = ao_CNN
        lo_CMD.CommandText = "DELETE FROM aDDOriginator WHERE Id=" & cst_Id
        lo_CMD.ExecuteNonQuery()
        ao_CNN.Close()

        Delete = True
    End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Setting Id changes which row Save targets, and setting it to 0 makes the next Save insert a
	''' new row.
	''' </summary>
	Public Property Id() As Integer
		Get
			Id = cst_Id
		End Get
		Set(ByVal Value As Integer)
			cst_Id = Value
		End Set
	End Property
	Public Property SId() As Integer
		Get
			SId = cst_SId
		End Get
		Set(ByVal Value As Integer)
			cst_SId = Value
		End Set
	End Property
	''' <summary>
	''' Unlike most properties here, Status and OriginatorOption are Friend, so they can be read and
	''' set only from within this assembly.
	''' </summary>
	Friend Property Status() As cEnum.Status
		Get
			Status = cev_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			cev_Status = Value
		End Set
	End Property
	Public Property OriginatorName() As String
		Get
			OriginatorName = cst_OriginatorName
		End Get
		Set(ByVal Value As String)
			cst_OriginatorName = Value
		End Set
	End Property
	Public Property OriginatorACH() As String
		Get
			OriginatorACH = cst_OriginatorACH
		End Get
		Set(ByVal Value As String)
			cst_OriginatorACH = Value
		End Set
	End Property
	Public Property OriginatorFEIN() As String
		Get
			OriginatorFEIN = cst_OriginatorFEIN
		End Get
		Set(ByVal Value As String)
			cst_OriginatorFEIN = Value
		End Set
	End Property
	Friend Property OriginatorOption() As cEnum.DDOriginatorOption
		Get
			OriginatorOption = cet_OriginatorOption
		End Get
		Set(ByVal Value As cEnum.DDOriginatorOption)
			cet_OriginatorOption = Value
		End Set
	End Property
	Public Property DestinationName() As String
		Get
			DestinationName = cst_DestinationName
		End Get
		Set(ByVal Value As String)
			cst_DestinationName = Value
		End Set
	End Property
	Public Property DestinationACH() As String
		Get
			DestinationACH = cst_DestinationACH
		End Get
		Set(ByVal Value As String)
			cst_DestinationACH = Value
		End Set
	End Property
	Public Property DDFileSpec() As String
		Get
			DDFileSpec = cst_DDFileSpec
		End Get
		Set(ByVal Value As String)
			cst_DDFileSpec = Value
		End Set
	End Property
	Public Property IdModifier() As String
		Get
			IdModifier = cst_IdModifier
		End Get
		Set(ByVal Value As String)
			cst_IdModifier = Value
		End Set
	End Property
	Public Property IncludePayroll() As Boolean
		Get
			IncludePayroll = cbo_IncludePayroll
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludePayroll = Value
		End Set
	End Property
	Public Property IncludeDeposit() As Boolean
		Get
			IncludeDeposit = cbo_IncludeDeposit
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludeDeposit = Value
		End Set
	End Property
	Public Property IncludePayment() As Boolean
		Get
			IncludePayment = cbo_IncludePayment
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludePayment = Value
		End Set
	End Property
	Public Property IncludeForm1099MISC() As Boolean
		Get
			IncludeForm1099MISC = cbo_IncludeForm1099MISC
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludeForm1099MISC = Value
		End Set
	End Property
	Public Property IncludeForm1099DIV() As Boolean
		Get
			IncludeForm1099DIV = cbo_IncludeForm1099DIV
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludeForm1099DIV = Value
		End Set
	End Property
	Public Property IncludeForm1099INT() As Boolean
		Get
			IncludeForm1099INT = cbo_IncludeForm1099INT
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludeForm1099INT = Value
		End Set
	End Property
	Public Property IncludeForm1099R() As Boolean
		Get
			IncludeForm1099R = cbo_IncludeForm1099R
		End Get
		Set(ByVal Value As Boolean)
			cbo_IncludeForm1099R = Value
		End Set
	End Property
	Public Property ExcludeProcessed() As Boolean
		Get
			ExcludeProcessed = cbo_ExcludeProcessed
		End Get
		Set(ByVal Value As Boolean)
			cbo_ExcludeProcessed = Value
		End Set
	End Property
	''' <summary>
	''' This class stores and loads the flag and HeaderFileSpec independently and does not check one
	''' against the other.
	''' </summary>
	Public Property UseHeaderFile() As Boolean
		Get
			UseHeaderFile = cbo_UseHeaderFile
		End Get
		Set(ByVal Value As Boolean)
			cbo_UseHeaderFile = Value
		End Set
	End Property
	Public Property HeaderFileSpec() As String
		Get
			HeaderFileSpec = cst_HeaderFileSpec
		End Get
		Set(ByVal Value As String)
			cst_HeaderFileSpec = Value
		End Set
	End Property
#End Region
End Class
End Namespace
