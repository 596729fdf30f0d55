' Holds program-wide state for the payroll application: the persisted configuration, the licensed
' edition, the employee limit, the demo flag and a shared OLE DB connection to the common Jet
' database. GetPersistedData loads the XML config next to the executable and passes its activation
' code to ValidateActivation. That call sets the edition, limit and demo flag that Feature,
' SetupComplete and CustomerNumber read. SetCmnConnection builds the connection from the persisted
' Jet folder and must run before GetSetting, SaveSetting, DeleteSetting or GetCompanyCount, each
' of which opens and closes that connection per call. SavePersistedData writes the config back and
' copies the Jet folder into the registry.
Imports System.Drawing.Printing

Public Class cProgram
    ' Common global variables and properties

    Private mb_Demo As Boolean
    Private mb_SetupComplete As Boolean
    Private mb_TechSupport As Boolean
    ''' <summary>
    ''' Written together with the employee limit and mb_Demo by ValidateActivation. Feature and
    ''' SetupComplete read it to decide what is enabled.
    ''' </summary>
    Private me_Edition As Support.cEnum.ProgramEdition
    Private me_EmployeeLimit As Support.cEnum.EmployeeLimit
    ''' <summary>
    ''' Starts at the Nothing member and changes only through the ProgramMode setter.
    ''' </summary>
    Private me_ProgramState As Support.cEnum.ProgramMode = Support.cEnum.ProgramMode.[Nothing]

    ''' <summary>
    ''' Created here so the FileNotFound path in GetPersistedData has an object to blank even when
    ''' no config file exists. A successful read replaces it wholesale.
    ''' </summary>
    Private mo_Persisted As New clsPersisted
    ''' <summary>
    ''' Stays Nothing until SetCmnConnection runs. It is kept closed between calls because each
    ''' settings method opens it itself.
    ''' </summary>
    Private moConnection As OleDb.OleDbConnection

    Private mo_State As cOpeningState

    Public Sub New()
        ' Upgrade pulls saved user settings into the current settings store. Clearing the flag
        ' keeps the upgrade from running again while it stays False.
        If My.Settings.CallUpgrade Then
            My.Settings.Upgrade()
            My.Settings.CallUpgrade = False
        End If

        ' Created here so OpeningState never returns Nothing unless a caller assigns Nothing.
        mo_State = New cOpeningState
    End Sub

    ''' <summary>
    ''' Returns True only when both the XML file and the registry value were written; any exception
    ''' from either step gives False with no message. The file is written first, so a registry
    ''' failure can leave a new file on disk and still return False.
    ''' </summary>
    Public Function SavePersistedData() As Boolean
        Try
            Dim write As System.Xml.Serialization.XmlSerializer
            write = New System.Xml.Serialization.XmlSerializer(GetType(clsPersisted))
            Dim ls_File As String
            ' The config path is the executable's folder plus N09.cfg, the same path
            ' GetPersistedData reads.
            ls_File = System.Windows.Forms.Application.ExecutablePath()
            ls_File = System.IO.Path.GetDirectoryName(ls_File)
            ls_File += "\N09.cfg"
            ' A StreamWriter opened on a path overwrites any existing file rather than appending.
            Dim writer As System.IO.TextWriter = New System.IO.StreamWriter(ls_File)
            write.Serialize(writer, mo_Persisted)
            writer.Close()
            writer = Nothing
            write = Nothing

            Dim skey = "SOFTWARE\\RenbeTix\\2009\\"
            Dim regKey As Microsoft.Win32.RegistryKey
            ' Opened writable, and created if missing. Writing under LocalMachine usually needs
            ' elevated rights, and a denial lands in the Catch.
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(skey, True)
            If regKey Is Nothing Then
                regKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(skey)
            End If
            ' Only the Jet folder goes to the registry; every other persisted field lives only in
            ' the config file.
            regKey.SetValue("JET Folder", Persisted.JETCommonFolder)
            regKey.Close()

            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the config, then applies its activation code so that edition, limit and demo match the
    ''' file. A missing file blanks the activation and reference on the existing object and does not
    ''' call ValidateActivation. Any other error is shown as exception text in a message box. In
    ''' every case the Finally step fills a blank printer name.
    ''' </summary>
    Public Sub GetPersistedData()
        Dim reader As System.IO.TextReader
        Dim write As System.Xml.Serialization.XmlSerializer
        write = New System.Xml.Serialization.XmlSerializer(GetType(clsPersisted))
        Dim ls_File As String
        ls_File = System.Windows.Forms.Application.ExecutablePath()
        ls_File = System.IO.Path.GetDirectoryName(ls_File)
        ls_File += "\N09.cfg"
        Try
            ' reader stays Nothing if this constructor throws, and the Finally check relies on
            ' that.
            reader = New System.IO.StreamReader(ls_File)
            ' Replaces the whole persisted object, so any earlier in-memory changes are discarded.
            mo_Persisted = CType(write.Deserialize(reader), clsPersisted)
            reader.Close()

            ' Must follow the deserialize, because it reads the activation code from the newly
            ' loaded object.
            Me.ValidateActivation(Me.Persisted.Authentication.Activation)

        Catch ex As System.IO.FileNotFoundException
            ' No Config file or deleted by user.
            mo_Persisted.Authentication.Activation = ""
            ' Probably the client is in Demo Mode
            mo_Persisted.Authentication.Reference = ""
            ' No action 
        Catch ex As System.Exception
            ' Covers malformed XML and access errors. When reading or deserializing fails, the
            ' assignment above never runs and mo_Persisted keeps its previous contents.
            MsgBox(ex.ToString)
        Finally
            If reader IsNot Nothing Then
                ' Closing again after a successful read is harmless for a StreamReader.
                reader.Close()
            End If
            reader = Nothing
            write = Nothing
            ' In VB, comparing with "" is also true for Nothing, so a missing name is filled as
            ' well. A new PrinterSettings reports the system default printer; a name already in
            ' the file is left alone.
            If mo_Persisted.PrinterName = "" Then
                Dim po_PrinterSettings As PrinterSettings
                po_PrinterSettings = New PrinterSettings()
                mo_Persisted.PrinterName = po_PrinterSettings.PrinterName
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the shared connection from the persisted Jet folder and tests it with a single open.
    ''' Returns True if the open succeeded. The Finally closes it in both cases, leaving
    ''' moConnection assigned and closed for the settings methods even when the result is False.
    ''' </summary>
    Public Function SetCmnConnection() As Boolean
        ' This function is called before any database or the security
        ' specified by the database (_DataCommon) has been opened

        Dim ls_database As String
        ' The Data Source is the Jet folder plus N09.cmn, the same file JETCommonFileSpec returns.
        ls_database = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & Persisted.JETCommonFolder & "\N09.cmn"

        ' Each call replaces the previous connection object.
        moConnection = New OleDb.OleDbConnection(ls_database)
        Try
            moConnection.Open()
            Return True
        Catch ex As System.Exception
            Return False
        Finally
            If moConnection.State = ConnectionState.Open Then
                moConnection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Reads one value from aSetting by section and key. A missing row returns the default, and a
    ''' stored empty value returns "". Any exception, including opening a connection that is already
    ''' open, also returns the default.
    ''' </summary>
    Public Function GetSetting(ByVal as_Section As String, _
  ByVal as_Key As String, ByVal as_DefaultValue As String) As String

        Dim ls_value As String
        Dim ao_command As OleDb.OleDbCommand

        Try
            moConnection.Open()

            'create and initialize command object
            ao_command = New OleDb.OleDbCommand
            ao_command.Connection = moConnection
            ' OLE DB placeholders are positional, so parameters must be added in the order of the
            ' question marks; the names given to AddWithValue are not matched.
            ao_command.CommandText = "SELECT [Value] FROM aSetting" & _
                " WHERE [Section] = ?" & _
                " AND [Key] = ?;"
            ao_command.Parameters.AddWithValue("Section", as_Section)
            ao_command.Parameters.AddWithValue("Key", as_Key)
            ' ExecuteScalar gives Nothing when no row matches. If several rows share the section
            ' and key, the first value returned wins.
            ls_value = CStr(ao_command.ExecuteScalar())
            If ls_value Is Nothing Then
                Return as_DefaultValue
            Else
                ' Both inner branches return the stored text unchanged, so an empty stored value
                ' comes back as "" rather than as the default.
                If ls_value = "" Then
                    Return ""
                Else
                    Return CStr(ls_value)
                End If
            End If
        Catch e As System.Exception
            Return as_DefaultValue
        Finally
            If moConnection.State = ConnectionState.Open Then
                moConnection.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Updates or inserts: it looks up the row Id for the section and key, updates that row's value
    ''' if found, and otherwise inserts a new row. Errors are shown in a message box and are not
    ''' reported back to the caller.
    ''' </summary>
    Public Sub SaveSetting(ByVal as_Section As String, _
    ByVal as_Key As String, _
    ByVal as_Value As String)

        Dim ls_value As String = as_Value

        Try
            Dim ao_command As OleDb.OleDbCommand
            Dim ln_id As Integer

            moConnection.Open()

            'create and initialize command object
            ao_command = New OleDb.OleDbCommand
            ao_command.Connection = moConnection
            ao_command.CommandText = "SELECT Id FROM aSetting" & _
                " WHERE [Section] = ?" & _
                " AND [Key] = ?;"
            ao_command.Parameters.AddWithValue("Section", as_Section)
            ao_command.Parameters.AddWithValue("Key", as_Key)
            ' No matching row gives Nothing, which CInt turns into 0 and so selects the insert
            ' branch. For example, a found Id of 12 produces UPDATE ... WHERE Id =12.
            ln_id = CInt(ao_command.ExecuteScalar())

            ' The same command object is reused, so the lookup's two parameters must be cleared
            ' before the next statement's placeholders are bound.
            ao_command.Parameters.Clear()
            If ln_id > 0 Then
                ao_command.CommandText = "UPDATE aSetting SET [Value] = ?" & _
                    " WHERE Id =" & ln_id
                ao_command.Parameters.AddWithValue("Value", ls_value)
            Else
                ao_command.CommandText = "INSERT INTO aSetting" & _
                    " ([Section], [Key], [Value])" & _
                    " VALUES (?, ?, ?)"
                ao_command.Parameters.AddWithValue("Section", as_Section)
                ao_command.Parameters.AddWithValue("Key", as_Key)
                ' The order matches the column list Section, Key, Value.
                ao_command.Parameters.AddWithValue("Value", ls_value)
            End If

            ao_command.ExecuteNonQuery()

        Catch e As Exception
            MsgBox(e.ToString)
        Finally
            If moConnection.State = ConnectionState.Open Then
                moConnection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Removes every row matching the section and key. No match is a silent no-op, and any
    ''' exception is swallowed without any signal to the caller.
    ''' </summary>
    Public Sub DeleteSetting(ByVal as_Section As String, _
        ByVal as_Key As String)

        Try

            Dim ao_command As OleDb.OleDbCommand

            moConnection.Open()

            'create and initialize command object
            ao_command = New OleDb.OleDbCommand
            ao_command.Connection = moConnection
            ao_command.CommandText = "DELETE FROM aSetting" & _
                " WHERE [Section] = ?" & _
                " AND [Key] = ?;"
            ao_command.Parameters.AddWithValue("Section", as_Section)
            ao_command.Parameters.AddWithValue("Key", as_Key)
            ao_command.ExecuteNonQuery()

        Catch e As Exception

        Finally
            If moConnection.State = ConnectionState.Open Then
                moConnection.Close()
            End If
        End Try

    End Sub

    Public Function GetCompanyCount() As Integer
        Dim ao_cmd As OleDb.OleDbCommand
        ' Unlike the setting methods, this has no Catch. An open or query failure propagates to the
        ' caller; once opened, the connection is closed on every path.
        moConnection.Open()
        Try
            ao_cmd = New OleDb.OleDbCommand
            ao_cmd.Connection = moConnection
            ' Status is compared with the integer value of DataState.Active, which is built into
            ' the SQL text.
            ao_cmd.CommandText = "SELECT COUNT(*) FROM aCompany " & _
            "WHERE Status = " & CInt(Support.cEnum.DataState.Active)

            ' Assigning to the function name sets the return value. COUNT(*) always returns one
            ' row, so no active companies gives 0.
            GetCompanyCount = CInt(ao_cmd.ExecuteScalar())
        Finally
            moConnection.Close()
        End Try
    End Function

#Region "Renbetix Properties"
    ''' <summary>
    ''' Fixed display strings; none of them depend on persisted data.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return "RenbeTix Payroll"
        End Get
    End Property

    Public ReadOnly Property Year() As String
        Get
            Return "2009"
        End Get
    End Property

    Public ReadOnly Property LastYear() As String
        Get
            ' Parses the fixed year text, subtracts one, and returns the result as a string
            ' through implicit conversion. NextYear adds one the same way.
            Return CInt("2009") - 1
        End Get
    End Property

    Public ReadOnly Property NextYear() As String
        Get
            Return CInt("2009") + 1
        End Get
    End Property

    Public ReadOnly Property Edition() As Support.cEnum.ProgramEdition
        Get
            Edition = me_Edition
        End Get
    End Property

    ''' <summary>
    ''' Reports whether a feature is enabled for me_Edition as last set by ValidateActivation. Most
    ''' features are off for the editions listed in their case and on for every other edition.
    ''' GarnishmentFee and the features after Setup reverse this and are on only for CyberRenbeTix.
    ''' A feature with no case falls out of the Select with no Return, so the property yields False.
    ''' For example, under GScale, Absence is False and AccrueManual is True.
    ''' </summary>
    Public ReadOnly Property Feature(ByVal ae_Feature As Support.cEnum.ProgramFeature) As Boolean
        Get
            Select Case ae_Feature
                ' Report, Backup, Restore, Import, Export and Utility share one rule: off for
                ' PowerPayroll only.
                Case Support.cEnum.ProgramFeature.Report
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Backup
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Restore
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Import
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Export
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Utility
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                ' Absence, Accrue, Loan, Process, ProcessLoad and Quarter exclude the same four
                ' editions. AccrueManual, DisabledAmerican and Division use the same list without
                ' GScale.
                Case Support.cEnum.ProgramFeature.Absence
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.AccrueManual
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Accrue
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                ' Benefit, Compensation, Department and Employee are off only for PowerPayroll and
                ' PenRenbeTix.
                Case Support.cEnum.ProgramFeature.Benefit
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll, _
                        Support.cEnum.ProgramEdition.PenRenbeTix
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Compensation
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll, _
                        Support.cEnum.ProgramEdition.PenRenbeTix
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Department
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll, _
                        Support.cEnum.ProgramEdition.PenRenbeTix
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.DisabledAmerican
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                ' Unlike its neighbours, this feature is on only for CyberRenbeTix, the same rule
                ' as the group after Setup.
                Case Support.cEnum.ProgramFeature.GarnishmentFee
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.Division
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Employee
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PowerPayroll, _
                        Support.cEnum.ProgramEdition.PenRenbeTix
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Loan
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Process
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.ProcessLoad
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                Case Support.cEnum.ProgramFeature.Quarter
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.PenRenbeTix, _
                        Support.cEnum.ProgramEdition.PowerPayrollFS, _
                        Support.cEnum.ProgramEdition.GScale, _
                        Support.cEnum.ProgramEdition.PowerPayroll
                            Return False
                        Case Else
                            Return True
                    End Select
                ' On for every edition, including the Nothing edition that an unrecognised code
                ' produces.
                Case Support.cEnum.ProgramFeature.Setup 'OK
                    Return True
                ' This and the following features are on only for CyberRenbeTix.
                Case Support.cEnum.ProgramFeature.MonetaryTable
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.ProcessExport
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.SchoolDistrict
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.SickLeave
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.Salary
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                Case Support.cEnum.ProgramFeature.State
                    Select Case me_Edition
                        Case Support.cEnum.ProgramEdition.CyberRenbeTix
                            Return True
                        Case Else
                            Return False
                    End Select
                End Select

        End Get
    End Property

    ''' <summary>
    ''' Reflects the last ValidateActivation call and is False until one has run.
    ''' </summary>
    Public ReadOnly Property Demo() As Boolean
        Get
            Return mb_Demo
        End Get
    End Property

    ''' <summary>
    ''' Re-runs ValidateActivation on the persisted code first, so reading this property refreshes
    ''' edition, limit and demo as a side effect. And binds tighter than Or, so the test is: Edition
    ''' is Nothing, or (no customer number and not demo). An unrecognised code gives False. A demo
    ''' code gives True even with no reference. A paid code whose reference yields "" gives False.
    ''' </summary>
    Public ReadOnly Property SetupComplete() As Boolean
        Get
            ValidateActivation(Me.Persisted.Authentication.Activation)
            If Me.Edition = Support.cEnum.ProgramEdition.[Nothing] Or Me.CustomerNumber = "" And Not mb_Demo Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Holds the Nothing member after an unrecognised code, and the enum's default value before
    ''' ValidateActivation has run.
    ''' </summary>
    Public ReadOnly Property EmployeeLimit() As Support.cEnum.EmployeeLimit
        Get
            Return me_EmployeeLimit
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Dim ls_Major As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString
            Dim ls_Minor As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString
            ls_Minor = Microsoft.VisualBasic.Right("00" & ls_Minor, 2)
            Dim ls_Build As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build.ToString
            Dim ls_Revision As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Revision.ToString
            ls_Revision = Microsoft.VisualBasic.Right("0" & ls_Revision, 2)
            Return ls_Major & "." & ls_Minor & "." & ls_Build & "." & ls_Revision
        End Get
    End Property

    ''' <summary>
    ''' Derives the customer number from the persisted reference as (reference - 7) / 215 and
    ''' returns it only when that is a whole number. For example, "2157" gives 2150 / 215 = 10, so
    ''' "10"; "2158" gives about 10.0047, so "". Demo mode returns "". An empty or non-numeric
    ''' reference becomes 0, and -7/215 is not whole, so it also returns "".
    ''' </summary>
    Public ReadOnly Property CustomerNumber() As String
        Get
            Dim ln_result As Integer
            Dim ld_Ref As Double
            If mb_Demo Then Return ""

            If Me.Persisted.Authentication.Reference = "" Then
                ln_result = 0
            Else
                If IsNumeric(Persisted.Authentication.Reference) Then
                    ' IsNumeric also accepts decimals, which CInt rounds, and values outside the
                    ' Integer range, which make CInt throw.
                    ln_result = CInt(Persisted.Authentication.Reference)
                Else
                    ln_result = 0
                End If
            End If
            ld_Ref = (ln_result - 7) / 215
            ' CInt rounds to the nearest integer, so any fractional part fails this equality and
            ' the result is "".
            If CInt(ld_Ref) <> ld_Ref Then
                Return ""
            Else
                Return CStr(ld_Ref)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only stored here; nothing in this class reads it.
    ''' </summary>
    Public Property TechSupport() As Boolean
        Get
            Return mb_TechSupport
        End Get
        Set(ByVal Value As Boolean)
            mb_TechSupport = Value
        End Set
    End Property

    Public ReadOnly Property JETCommonFileSpec() As String
        Get
            ' The same file that SetCmnConnection opens.
            Return Me.Persisted.JETCommonFolder & "\N09.cmn"
        End Get
    End Property

    ''' <summary>
    ''' The settings methods call Open themselves. If other code leaves this connection open, their
    ''' Open throws and they take their error paths.
    ''' </summary>
    Public ReadOnly Property Connection() As OleDb.OleDbConnection
        Get
            Return Me.moConnection
        End Get
    End Property

    Public Property ProgramMode() As Support.cEnum.ProgramMode
        Get
            Return Me.me_ProgramState
        End Get
        Set(ByVal Value As Support.cEnum.ProgramMode)
            Me.me_ProgramState = Value

        End Set
    End Property

    ''' <summary>
    ''' Assigning a new object does not re-run ValidateActivation. Edition, limit and demo change
    ''' only on the next GetPersistedData call, SetupComplete read, or direct ValidateActivation
    ''' call.
    ''' </summary>
    Public Property Persisted() As clsPersisted
        Get
            Return Me.mo_Persisted
        End Get
        Set(ByVal Value As clsPersisted)
            Me.mo_Persisted = Value
        End Set
    End Property

    Public Property OpeningState() As cOpeningState
        Get
            Return mo_State
        End Get
        Set(ByVal Value As cOpeningState)
            mo_State = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Maps an activation code to an edition, an employee limit and a demo flag, and always sets
    ''' all three together. Codes are matched exactly against the fixed strings below. In each
    ''' edition group, one code sets demo True with a 200 limit, and the others set demo False with
    ''' different limits. Any other code, including empty or Nothing, resets to the Nothing edition
    ''' and limit with demo True, which makes SetupComplete return False.
    ''' </summary>
    Public Sub ValidateActivation(ByVal as_Code As String)
        Select Case as_Code
            Case "HHAJG" 'BIG
                me_Edition = Support.cEnum.ProgramEdition.PowerPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                ' A demo code still sets a real edition, so Feature answers for that edition while
                ' CustomerNumber returns "".
                mb_Demo = True
            Case "FBINC" ' Special
                me_Edition = Support.cEnum.ProgramEdition.PowerPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_10
                mb_Demo = False
            Case "JXSRF" ' Special
                me_Edition = Support.cEnum.ProgramEdition.PowerPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_100
                mb_Demo = False
            Case "SJOBF" ' Special
                me_Edition = Support.cEnum.ProgramEdition.PowerPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
                ' PenRenbeTix:
            Case "TSNWP"
                me_Edition = Support.cEnum.ProgramEdition.PenRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = True
            Case "RFMLB"
                me_Edition = Support.cEnum.ProgramEdition.PenRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
            Case "WQEJD"
                me_Edition = Support.cEnum.ProgramEdition.PenRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_500
                mb_Demo = False
                ' Power Payroll
            Case "VENKR"
                me_Edition = Support.cEnum.ProgramEdition.PowerPayrollFS
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = True
            Case "UWOQD"
                me_Edition = Support.cEnum.ProgramEdition.PowerPayrollFS
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
            Case "AVYKT"
                me_Edition = Support.cEnum.ProgramEdition.PowerPayrollFS
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_500
                mb_Demo = False
            Case "VERUL"
                me_Edition = Support.cEnum.ProgramEdition.PowerPayrollFS
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_1000
                mb_Demo = False
                ' GScale
            Case "OUEUO"
                me_Edition = Support.cEnum.ProgramEdition.GScale
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = True
            Case "AOWMF"
                me_Edition = Support.cEnum.ProgramEdition.GScale
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
            Case "TTJNK"
                me_Edition = Support.cEnum.ProgramEdition.GScale
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_500
                mb_Demo = False
            Case "NWEKK"
                me_Edition = Support.cEnum.ProgramEdition.GScale
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_1000
                mb_Demo = False
            Case "XEXTP"
                me_Edition = Support.cEnum.ProgramEdition.GScale
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_2000
                mb_Demo = False
                ' Sensorial Payroll
            Case "VHBSG"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = True
            Case "RZKXP"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
            Case "BATVR"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_500
                mb_Demo = False
            Case "GZCKJ"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_1000
                mb_Demo = False
            Case "GMKAG"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_2000
                mb_Demo = False
            Case "ZZHJO"
                me_Edition = Support.cEnum.ProgramEdition.SensPayroll
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_Unlimited
                mb_Demo = False
                ' CyberRenbeTix
            Case "JWKES"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = True
            Case "TNEGO"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_200
                mb_Demo = False
            Case "UJMYI"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_500
                mb_Demo = False
            Case "MCJTE"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_1000
                mb_Demo = False
            Case "XCNJJ"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_2000
                mb_Demo = False
            Case "JWBMH"
                me_Edition = Support.cEnum.ProgramEdition.CyberRenbeTix
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.Limit_Unlimited
                mb_Demo = False
            Case Else  ' Nothing
                me_Edition = Support.cEnum.ProgramEdition.[Nothing]
                me_EmployeeLimit = Support.cEnum.EmployeeLimit.[Nothing]
                mb_Demo = True
        End Select
    End Sub

End Class
