' Holds one row of the aUser table: name parts, logon name, control text, a flag string, status,
' record type, last logon date, printer choice and four LastFour integers. A user is made either
' blank with defaults and Id 0, or by loading the row with a given Id over an OleDb connection.
' Save writes back to that row, or inserts a new one while Id is still 0 and then takes the new
' identity as its Id, so later saves update that row. Each method that takes a connection opens it
' itself, so the connection must arrive closed, since Open throws on an already open connection.
' The Setting_ properties read and change numbered positions of the Flags string through
' cGen.BitCheck, BitSet and BitReset.
Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic

Public Class cUser

    ''' <summary>
    ''' Zero means the user has no row yet. Save uses it to choose between insert and update. Only
    ''' the load constructor and Save assign it, because Id is read-only.
    ''' </summary>
    Private bx_Id As Integer
    ''' <summary>
    ''' Has no public property here. It is only loaded from and written back to the ListPosition
    ''' column, and stays 0 for a blank user.
    ''' </summary>
    Private p_ListPosition As Integer

    ' Name
    Private p_Name As New RenbeTix.Support.cName
    Private p_LogonName As String
    ''' <summary>
    ''' Backs the Password property. The blank constructor fills it with cGen.EncryptString output,
    ''' and the load constructor copies the stored column as it is.
    ''' </summary>
    Private p_ControlText As String

    ' Data
    Private p_Flags As String
    Private p_Status As Support.cEnum.Status
    Private p_RecordType As Support.cEnum.RecordType
    Private p_DateLogon As Date
    Private p_PrinterName As String
    Private p_PaperSource As Integer
    Private p_PaperSourceName As String
    ''' <summary>
    ''' The four LastFour values are plain integers copied to and from columns of the same names;
    ''' blank users start with all four at 0.
    ''' </summary>
    Private p_LastFour0 As Integer
    Private p_LastFour1 As Integer
    Private p_LastFour2 As Integer
    Private p_LastFour3 As Integer

    ' BLANK constructor
    Public Sub New()
        ' An Id of 0 makes a later Save insert a new row instead of updating one.
        bx_Id = 0
        p_Name = New RenbeTix.Support.cName
        p_LogonName = ""
        p_ControlText = RenbeTix.Support.cGen.EncryptString("PASSWORD")
        ' After this seed the string is changed only through BitSet and BitReset. Positions 1 to
        ' 7, 10 and 11 end up set and 8, 12 and 13 reset. Position 9 is not touched, so
        ' Setting_ModifyDDOriginator for a blank user reads whatever BitCheck finds in the seed.
        p_Flags = "FFFFF"

        p_Flags = Support.cGen.BitSet(p_Flags, 1)
        p_Flags = Support.cGen.BitSet(p_Flags, 2)
        p_Flags = Support.cGen.BitSet(p_Flags, 3)
        p_Flags = Support.cGen.BitSet(p_Flags, 4)
        p_Flags = Support.cGen.BitSet(p_Flags, 5)
        p_Flags = Support.cGen.BitSet(p_Flags, 6)
        p_Flags = Support.cGen.BitSet(p_Flags, 7)
        p_Flags = Support.cGen.BitReset(p_Flags, 8)
        p_Flags = Support.cGen.BitSet(p_Flags, 10)
        p_Flags = Support.cGen.BitSet(p_Flags, 11)
        p_Flags = Support.cGen.BitReset(p_Flags, 12)
        p_Flags = Support.cGen.BitReset(p_Flags, 13)

        p_Status = Support.cEnum.Status.Active
        p_ControlText = RenbeTix.Support.cGen.EncryptString("PASSWORD")
        p_RecordType = Support.cEnum.RecordType.Personal
        ' The logon date of a blank user is the moment it was constructed.
        p_DateLogon = Now()
        ' A fresh PrinterSettings reports the system default printer, so a blank user starts on
        ' that printer with paper source 0.
        p_PrinterName = New Drawing.Printing.PrinterSettings().PrinterName
        p_PaperSource = 0
        p_PaperSourceName = "Auto Select"
        p_LastFour0 = 0
        p_LastFour1 = 0
        p_LastFour2 = 0
        p_LastFour3 = 0
    End Sub

    ' User constructor (Single record from the database)
    Public Sub New(ByVal ai_Id As Integer, ByVal ao_CmnCNN As OleDb.OleDbConnection)
        ' The Finally block closes the connection whether the row loads, is missing, or the load
        ' throws.
        Try
            ao_CmnCNN.Open()
            Dim lc_SQL As String
            Dim ec_cmdGET As OleDb.OleDbCommand
            Dim ed_recGET As OleDb.OleDbDataReader

            ' When no row has this Id, the loop body never runs. Id stays 0, p_Name is the empty
            ' cName from its field initializer, the other string fields stay Nothing, and Status
            ' takes the enum's zero value.
            lc_SQL = "SELECT * " & _
                     "FROM aUser " & _
                     "WHERE Id=" & ai_Id

            ec_cmdGET = New OleDb.OleDbCommand(lc_SQL, ao_CmnCNN)
            ed_recGET = ec_cmdGET.ExecuteReader
            ' If more than one row matched, every field ends up holding the last row read.
            Do While ed_recGET.Read
                bx_Id = CInt(ed_recGET.Item("Id"))
                p_ListPosition = CInt(ed_recGET.Item("ListPosition"))
                p_Name.Last = CStr(ed_recGET.Item("LastName"))
                ' First and middle name are tested for null by position 3 and 4 of SELECT *, so
                ' those columns must sit at those places in aUser. The other columns are read by
                ' name, and a null in any of them makes CStr, CInt or CDate throw into the Catch
                ' below.
                If ed_recGET.IsDBNull(3) Then
                    p_Name.First = ""
                Else
                    p_Name.First = CStr(ed_recGET.Item("FirstName"))
                End If
                If ed_recGET.IsDBNull(4) Then
                    p_Name.Middle = ""
                Else
                    p_Name.Middle = CStr(ed_recGET.Item("MiddleName"))
                End If
                p_LogonName = CStr(ed_recGET.Item("LogonName"))
                p_ControlText = CStr(ed_recGET.Item("ControlText"))
                p_Flags = CStr(ed_recGET.Item("Flags"))
                p_Status = CType(ed_recGET.Item("Status"), Support.cEnum.Status)
                p_RecordType = CType(ed_recGET.Item("RecordType"), Support.cEnum.RecordType)
                p_PrinterName = CStr(ed_recGET.Item("PrinterName"))
                ' PaperSource and PaperSourceName may be null in the table, and they fall back to
                ' 0 and "Automatically Select".
                If Not IsDBNull(ed_recGET.Item("PaperSource")) Then
                    p_PaperSource = CInt(ed_recGET.Item("PaperSource"))
                Else
                    p_PaperSource = 0
                End If
                If Not IsDBNull(ed_recGET.Item("PaperSourceName")) Then
                    p_PaperSourceName = CStr(ed_recGET.Item("PaperSourceName"))
                Else
                    p_PaperSourceName = "Automatically Select"
                End If
                p_DateLogon = CDate(ed_recGET.Item("DateLogon"))
                p_LastFour0 = CInt(ed_recGET.Item("LastFour0"))
                p_LastFour1 = CInt(ed_recGET.Item("LastFour1"))
                p_LastFour2 = CInt(ed_recGET.Item("LastFour2"))
                p_LastFour3 = CInt(ed_recGET.Item("LastFour3"))
            Loop
            ed_recGET.Close()

        Catch ex As System.Exception
            ' Status is marked Inactive before the rethrow test runs. If opening the connection
            ' fails, for example, Id is still 0, the error is swallowed, and the caller gets an
            ' Inactive user with Id 0; saving that user would insert a new row.
            p_Status = Support.cEnum.Status.Inactive ' Set user updatibility to D.A. so catastrophic failure
            ' An error once the row is found is passed on, so a half-filled user never reaches the
            ' caller to be saved over its row. An error before that leaves Id 0, and a missing row
            ' is no error.
            If bx_Id <> 0 Then Throw
        Finally
            If ao_CmnCNN.State = ConnectionState.Open Then
                ao_CmnCNN.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The select by Id feeds a DataTable through an adapter. The command builder derives the
    ''' INSERT and UPDATE from that select, so the table name and its key must allow it. With Id 0
    ''' the select returns no rows.
    ''' </summary>
    Public Sub Save(ByVal ao_CmnCNN As OleDb.OleDbConnection)
        ao_CmnCNN.Open()

        Dim lc_cmd As New OleDb.OleDbCommand
        lc_cmd.Connection = ao_CmnCNN
        lc_cmd.CommandText = "SELECT TOP 1 * FROM aUser" & _
                             " WHERE Id =" & bx_Id
        Dim lc_adp As New OleDb.OleDbDataAdapter
        lc_adp.SelectCommand = lc_cmd
        Dim lc_CmdBld As New OleDb.OleDbCommandBuilder(lc_adp)
        Dim lc_dt As New DataTable
        lc_adp.Fill(lc_dt)
        Dim lc_dr As DataRow
        ' A nonzero Id takes Rows(0), so the row must still exist in the table; otherwise the
        ' index throws.
        If bx_Id = 0 Then
            lc_dr = lc_dt.NewRow
        Else
            lc_dr = lc_dt.Rows(0)
        End If
        ' Every column except Id is overwritten from the fields, so the whole row takes this
        ' object's current state. On insert, the database supplies Id.
        lc_dr("ListPosition") = p_ListPosition
        lc_dr("LastName") = p_Name.Last
        lc_dr("FirstName") = p_Name.First
        lc_dr("MiddleName") = p_Name.Middle
        lc_dr("LogonName") = p_LogonName
        lc_dr("ControlText") = p_ControlText
        lc_dr("Flags") = p_Flags
        lc_dr("Status") = p_Status
        lc_dr("RecordType") = p_RecordType
        lc_dr("DateLogon") = p_DateLogon
        lc_dr("PrinterName") = p_PrinterName
        lc_dr("PaperSource") = p_PaperSource
        lc_dr("PaperSourceName") = p_PaperSourceName
        lc_dr("LastFour0") = p_LastFour0
        lc_dr("LastFour1") = p_LastFour1
        lc_dr("LastFour2") = p_LastFour2
        lc_dr("LastFour3") = p_LastFour3
        ' Only a new row is added to the table. An existing row is already there and marked
        ' modified by the assignments above, so Update issues an UPDATE for it or an INSERT for
        ' the new one.
        If bx_Id = 0 Then lc_dt.Rows.Add(lc_dr)
        lc_adp.Update(lc_dt)
        If bx_Id = 0 Then
            ' The identity query runs on the same still-open connection that performed the insert,
            ' so it returns the value that insert generated. For example, if the database assigns
            ' 17, Id becomes 17, and the next Save selects Id = 17 and takes the update path.
            lc_cmd.CommandText = "SELECT @@IDENTITY as IdNew FROM aUser"
            bx_Id = CInt(lc_cmd.ExecuteScalar)
        End If
        If ao_CmnCNN.State = ConnectionState.Open Then
            ao_CmnCNN.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the formatted name of the user with this Id without loading the whole record. It
    ''' opens and closes the passed connection and expects the row to exist with its last name
    ''' filled; an empty first or middle name reads as "".
    ''' </summary>
    Public Shared Function GetName(ByVal ao_CmnCNN As OleDb.OleDbConnection, ByVal ai_Id As Integer, ByVal ae_Format As Support.cEnum.FormatName) As String
        ao_CmnCNN.Open()
        Dim lo_cmd As New OleDb.OleDbCommand
        lo_cmd.Connection = ao_CmnCNN
        lo_cmd.CommandText = "SELECT FirstName, MiddleName, LastName FROM aUser" & _
                             " WHERE Id = " & ai_Id
        Dim lo_rec As OleDb.OleDbDataReader
        lo_rec = lo_cmd.ExecuteReader
        lo_rec.Read()
        Dim lc_Name As String = Support.cGen.FormatName(ae_Format, lo_rec("FirstName").ToString, lo_rec("MiddleName").ToString, CStr(lo_rec("LastName")), "", "")
        lo_rec.Close()
        If ao_CmnCNN.State = ConnectionState.Open Then
            ao_CmnCNN.Close()
        End If
        Return lc_Name
    End Function

    ''' <summary>
    ''' Read-only, so a caller cannot point a loaded user at another row; only loading and Save
    ''' change it.
    ''' </summary>
    Public ReadOnly Property Id() As Integer
        Get
            Return bx_Id
        End Get
    End Property

    Public Property Name() As RenbeTix.Support.cName
        Get
            Return p_Name
        End Get
        Set(ByVal Value As RenbeTix.Support.cName)
            p_Name = Value
        End Set
    End Property

    Public Property LogonName() As String
        Get
            Return p_LogonName
        End Get
        Set(ByVal Value As String)
            p_LogonName = Value
        End Set
    End Property

    ''' <summary>
    ''' Formats through the Name property, so a cName replaced via Name is used, always in
    ''' LastFirst_Middle order.
    ''' </summary>
    Public ReadOnly Property DisplayName() As String
        Get
            Return Name.FormattedAs(Support.cEnum.FormatName.LastFirst_Middle)
        End Get
    End Property

    ''' <summary>
    ''' Gets and sets the control text exactly as held; nothing is encrypted or decrypted here,
    ''' unlike the blank default, which passes through cGen.EncryptString.
    ''' </summary>
    Public Property Password() As String
        Get
            Return p_ControlText
        End Get
        Set(ByVal Value As String)
            p_ControlText = Value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the whole string changes every Setting_ property below at once, since each of them
    ''' reads one numbered position of it.
    ''' </summary>
    Public Property Flags() As String
        Get
            Return p_Flags
        End Get
        Set(ByVal Value As String)
            p_Flags = Value
        End Set
    End Property

    Public Property Status() As Support.cEnum.Status
        Get
            Return p_Status
        End Get
        Set(ByVal Value As Support.cEnum.Status)
            p_Status = Value
        End Set
    End Property

    Public Property RecordType() As Support.cEnum.RecordType
        Get
            Return p_RecordType
        End Get
        Set(ByVal Value As Support.cEnum.RecordType)
            p_RecordType = Value
        End Set
    End Property

    Public Property DateLogon() As Date
        Get
            Return p_DateLogon
        End Get
        Set(ByVal Value As Date)
            p_DateLogon = Value
        End Set
    End Property

    Public Property PrinterName() As String
        Get
            Return p_PrinterName
        End Get
        Set(ByVal Value As String)
            p_PrinterName = Value
        End Set
    End Property

    Public Property PaperSource() As Integer
        Get
            Return p_PaperSource
        End Get
        Set(ByVal Value As Integer)
            p_PaperSource = Value
        End Set
    End Property

    Public Property PaperSourceName() As String
        Get
            Return p_PaperSourceName
        End Get
        Set(ByVal Value As String)
            p_PaperSourceName = Value
        End Set
    End Property

    Public Property LastFour0() As Integer
        Get
            Return p_LastFour0
        End Get
        Set(ByVal Value As Integer)
            p_LastFour0 = Value
        End Set
    End Property

    Public Property LastFour1() As Integer
        Get
            Return p_LastFour1
        End Get
        Set(ByVal Value As Integer)
            p_LastFour1 = Value
        End Set
    End Property

    Public Property LastFour2() As Integer
        Get
            Return p_LastFour2
        End Get
        Set(ByVal Value As Integer)
            p_LastFour2 = Value
        End Set
    End Property

    Public Property LastFour3() As Integer
        Get
            Return p_LastFour3
        End Get
        Set(ByVal Value As Integer)
            p_LastFour3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Position 1. Each Setting_ property maps one position from 1 to 13 to a Boolean: the getter
    ''' asks BitCheck, and the setter stores the string that BitSet or BitReset returns. A blank
    ''' user starts with this one set.
    ''' </summary>
    Public Property Setting_Administrator() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 1)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 1)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 1)
            End If
        End Set
    End Property

    Public Property Setting_AddUser() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 2)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 2)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 2)
            End If
        End Set
    End Property

    Public Property Setting_AddCompany() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 3)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 3)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 3)
            End If
        End Set
    End Property

    Public Property Setting_RestoreData() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 4)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 4)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 4)
            End If
        End Set
    End Property

    Public Property Setting_TabOnEnter() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 5)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 5)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 5)
            End If
        End Set
    End Property

    Public Property Setting_UseSound() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 6)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 6)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 6)
            End If
        End Set
    End Property

    Public Property Setting_AutoCapitals() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 7)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 7)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 7)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Position 8 is reset for a blank user, so a new user starts with this setting False.
    ''' </summary>
    Public Property Setting_ShowPrinterDialog() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 8)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 8)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 8)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Position 9 is the only one the blank constructor leaves alone.
    ''' </summary>
    Public Property Setting_ModifyDDOriginator() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 9)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 9)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 9)
            End If
        End Set
    End Property

    Public Property Setting_AutoTelephone() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 10)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 10)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 10)
            End If
        End Set
    End Property

    Public Property Setting_UseAntiAlias() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 11)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 11)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 11)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Positions 12 and 13 are both reset for a blank user, so DirectExport and SetDefaultPrinter
    ''' start False.
    ''' </summary>
    Public Property Setting_DirectExport() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 12)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 12)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 12)
            End If
        End Set
    End Property

    Public Property Setting_SetDefaultPrinter() As Boolean
        Get
            Return Support.cGen.BitCheck(p_Flags, 13)
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                p_Flags = Support.cGen.BitSet(p_Flags, 13)
            Else
                p_Flags = Support.cGen.BitReset(p_Flags, 13)
            End If
        End Set
    End Property
End Class
