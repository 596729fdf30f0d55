' Wraps one recipient record (a clsRc held in mo_Rc) from the open company's aRc table and exposes
' it through typed properties that truncate strings, format tax numbers and map between the cEnum
' and ppxEnum enumerations. Shared functions list active and inactive recipients as DataSets. The
' constructors either load an existing record by Id, SSAN/FEIN or GUID, or build a new one from
' company default settings. Compensation edits are staged in RcCompensation wrappers in
' RcCompensationList and copied into mo_Rc.CmpAL by UpdateCmpList. Save writes the record only if
' it has a non-blank last name.
Imports Microsoft.VisualBasic
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum

''' <summary>
''' Each instance owns one clsRc. Every property reads or writes that object directly, so changes
''' stay in memory until Save is called.
''' </summary>
Public Class Recipient
    ''' <summary>
    ''' Set by every constructor that returns normally. Property access before construction
    ''' completes has no record to work on.
    ''' </summary>
    Private mo_Rc As clsRc

    ''' <summary>
    ''' Starts empty. Only the GUID constructor and the form-type-with-DUMMY constructor fill it, so
    ''' after the other constructors it stays empty until a caller sets or adds to it.
    ''' </summary>
    Private mo_RcCompensationList As New List(Of RcCompensation)

    ''' <summary>
    ''' Returns a dataset of Recipient table
    ''' </summary>
    ''' <returns>DataSet</returns>
    ''' <remarks>DataTable Name : "Recipient". Fields : Id, FederalEIN, SSAN, LastName, FirstName, MiddleName, FormType, RcGUID</remarks>
    Public Shared Function GetRecipients() As DataSet
        ' The database is reached only through the company's shared connection, so the query runs
        ' only when that company is open; otherwise CompanyNotOpenException is raised.
        If modMain.go_Company.IsOpen Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' Only Active and Inactive rows are returned, so recipients with any other status (for
            ' example Deleted) never appear. Rows come back in ListPosition order.
            lo_Cmd.CommandText = "SELECT Id, FederalEIN, SSAN, LastName, FirstName, MiddleName, FormType, RcGUID" _
            & " FROM aRc WHERE Status = " & cEnum.Status.Active _
            & " OR Status = " & cEnum.Status.Inactive & " ORDER BY ListPosition"
            Dim lo_DataAdapter As New OleDb.OleDbDataAdapter
            lo_DataAdapter.SelectCommand = lo_Cmd

            Dim lo_DataSet As New DataSet
            ' Fill puts the rows into a DataTable named "Recipient", which is the name callers
            ' must use to read the result.
            lo_DataAdapter.Fill(lo_DataSet, "Recipient")

            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If

    End Function

    ''' <summary>
    ''' Returns a dataset of Recipient table
    ''' </summary>
    ''' <returns>DataSet</returns>
    ''' <remarks>DataTable Name : "Recipient". Fields : Id, FederalEIN, SSAN, LastName, FirstName, MiddleName, FormType, RcGUID</remarks>
    Public Shared Function GetRecipients_MISC() As DataSet
        ' This runs the same check and query as GetRecipients, with one added filter that keeps
        ' only MISC-form recipients.
        If modMain.go_Company.IsOpen Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' The parentheses around the two Status tests are needed because SQL AND binds tighter
            ' than OR. Without them, Inactive recipients of every form type would also be
            ' returned.
            lo_Cmd.CommandText = "SELECT Id, FederalEIN, SSAN, LastName, FirstName, MiddleName, FormType, RcGUID" _
            & " FROM aRc WHERE FormType = " & Form1099Type.MISC & " AND (Status = " & cEnum.Status.Active _
            & " OR Status = " & cEnum.Status.Inactive & ") ORDER BY ListPosition"
            Dim lo_DataAdapter As New OleDb.OleDbDataAdapter
            lo_DataAdapter.SelectCommand = lo_Cmd

            Dim lo_DataSet As New DataSet
            lo_DataAdapter.Fill(lo_DataSet, "Recipient")

            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If

    End Function

    ''' <summary>
    ''' Creates new instance of Recipient class
    ''' </summary>
    ''' <param name="FormType">Enumeration ppxEnum.FormType</param>
    ''' <remarks>Use Save method to save new Recipient</remarks>
    Public Sub New(ByVal FormType As ppxEnum.FormType)
        ' A new, unsaved record is built from company settings. The form type selects which
        ' default-Id setting is read.
        If modMain.go_Company.IsOpen Then
            Dim li_Id As Integer
            Dim le_FormType As Form1099Type
            ' Each supported form type reads its own "Id Default <type>" setting, falling back to
            ' "0". A value outside these four cases leaves li_Id at 0 and le_FormType at its
            ' default value.
            Select Case FormType
                Case ppxEnum.FormType.MISC
                    ' GetSetting's text result is converted to Integer on assignment. For example,
                    ' a stored "14" gives li_Id = 14 as the default record passed to clsRc.
                    li_Id = modMain.go_Company.GetSetting("Recipients", "Id Default MISC", "0")
                    le_FormType = Form1099Type.MISC
                Case ppxEnum.FormType.DIV
                    li_Id = modMain.go_Company.GetSetting("Recipients", "Id Default DIV", "0")
                    le_FormType = Form1099Type.DIV
                Case ppxEnum.FormType.INT
                    li_Id = modMain.go_Company.GetSetting("Recipients", "Id Default INT", "0")
                    le_FormType = Form1099Type.INT
                Case ppxEnum.FormType.R
                    li_Id = modMain.go_Company.GetSetting("Recipients", "Id Default R", "0")
                    le_FormType = Form1099Type.R
            End Select
            ' The company's own address state becomes the starting state for the new recipient, or
            ' an empty string if none is set.
            Dim ls_State As String = modMain.go_Company.GetSetting("Address", "State", "")
            mo_Rc = New clsRc(le_FormType, li_Id, ls_State)
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Creates a new instance of Recipient class
    ''' </summary>
    ''' <param name="Id">Recipient Id</param>
    ''' <remarks>Please use property Status to determine if Recipient is active or inactive,
    ''' finally use New SSAN or New FEIN to load recipient</remarks>
    Public Sub New(ByVal Id As Integer)
        ' This loads an existing recipient by primary key after first confirming that the row
        ' exists.
        If modMain.go_Company.IsOpen Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' Id is an Integer, so the concatenated text can only be a number.
            lo_Cmd.CommandText = "SELECT Id FROM aRc WHERE Id = " & Id

            ' ExecuteScalar returns Nothing when the query yields no row. That is the not-found
            ' case, and it throws before clsRc tries to load a missing record.
            If IsNothing(lo_Cmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("Id: " & Id & " not found")
            End If
            mo_Rc = New clsRc(Id)
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Create a new instance of Recipient class
    ''' </summary>
    ''' <param name="SSANorFEIN">SSAN or FEIN</param>
    ''' <remarks>Please use property Status to determine if Recipient is active or inactive</remarks>
    Public Sub New(ByVal SSANorFEIN As String)
        ' The same input is normalised twice, once as an SSAN and once as an EIN. The lookup
        ' therefore works whichever kind of number the caller passes, in whatever punctuation the
        ' caller used.
        Dim ls_SSAN As String = cGen.FormatString(SSANorFEIN, ValidateDataType.SSAN, False)
        Dim ls_FEIN As String = cGen.FormatString(SSANorFEIN, ValidateDataType.EIN, False)
        If modMain.go_Company.IsOpen Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' One row matching either column is enough. When several rows match, ExecuteScalar
            ' takes the Id from the first row returned.
            lo_Cmd.CommandText = "SELECT Id FROM aRc WHERE SSAN = ? OR " _
                & "FederalEIN = ?"
            ' If() replaces a Nothing result from FormatString with an empty string, because a
            ' parameter value cannot be Nothing. The parameters are positional, so SSAN must be
            ' added before FEIN to match the two ? markers.
            lo_Cmd.Parameters.AddWithValue("@SSAN", If(ls_SSAN, ""))
            lo_Cmd.Parameters.AddWithValue("@FEIN", If(ls_FEIN, ""))

            ' The message reports the caller's original text, not the formatted forms used in the
            ' query.
            If IsNothing(lo_Cmd.ExecuteScalar) Then
                Throw New RecipientNotFoundException("Number: " & SSANorFEIN & " not found")
            End If

            ' The query is run a second time to read the Id, which is then converted to Integer.
            Dim li_Id As Integer = lo_Cmd.ExecuteScalar
            mo_Rc = New clsRc(li_Id)
            lo_Cmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Saves a newly created Recipient data
    ''' </summary>
    Public Sub Save()
        ' Save refuses both a closed company and a missing last name before handing off to
        ' clsRc.Save.
        If modMain.go_Company.IsOpen Then
            ' A last name made only of spaces counts as missing, because it is trimmed before its
            ' length is checked.
            If mo_Rc.Name.Last.Trim.Length = 0 Then
                Throw New NoLastNameException
            Else
                mo_Rc.Save()
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    ''' <summary>
    ''' Creates a new instance of Recipient class
    ''' </summary>
    ''' <param name="RcGUID">Recipient GUID</param>
    ''' <param name="DUMMY">Int32</param>
    Public Sub New(ByVal RcGUID As String, ByVal DUMMY As Int32)

        ' This loads an existing recipient by GUID and also builds one RcCompensation wrapper for
        ' each compensation the record already has.
        If modMain.go_Company.IsOpen Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' The GUID is passed as a parameter; a Nothing GUID is sent as an empty string.
            lo_Cmd.CommandText = "SELECT Id FROM aRc WHERE RcGUID = ?"
            lo_Cmd.Parameters.AddWithValue("@RcGUID", If(RcGUID, ""))

            ' No matching GUID means ExecuteScalar returns Nothing, and construction stops with
            ' the not-found exception.
            If IsNothing(lo_Cmd.ExecuteScalar) Then
                Throw New EmployeeNotFoundException("GUID: " & RcGUID & " not found")
            End If
            Dim li_Id As Integer = lo_Cmd.ExecuteScalar
            Me.mo_Rc = New clsRc(li_Id)
            lo_Cmd = Nothing
            ' The list is cleared so that it mirrors CmpAL exactly.
            Me.mo_RcCompensationList.Clear()

            ' Each wrapper loads its own clsRcCmp by Id, which is a separate object from the CmpAL
            ' entry. Edits made through the wrappers reach mo_Rc only when UpdateCmpList copies
            ' them across.
            For Each lo_RcCmp As clsRcCmp In Me.mo_Rc.CmpAL
                Me.mo_RcCompensationList.Add(New RcCompensation(lo_RcCmp.Id))
            Next
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Creates a new instance of Recipient class
    ''' </summary>
    Public Sub New(ByVal ae_FormType As ppxEnum.FormType, ByVal DUMMY As Int32)
        ' This builds a new recipient from the single "Id Default" setting rather than the
        ' per-form-type settings used by New(FormType). It also prepares compensation wrappers.
        If modMain.go_Company.IsOpen Then
            ' CType converts by numeric value, so each ppxEnum.FormType member becomes the
            ' Form1099Type member with the same underlying number.
            Dim le_FormType = CType(ae_FormType, Form1099Type)
            ' A missing setting gives "0", which is converted to Integer 0 for the default record
            ' Id.
            Dim li_IdRc As Integer = modMain.go_Company.GetSetting("Recipients", "Id Default", "0")
            Dim ls_State As String = modMain.go_Company.GetSetting("Address", "State", "")
            Me.mo_Rc = New clsRc(le_FormType, li_IdRc, ls_State)

            '*** Populate RcCmp from CoCmp
            Me.mo_RcCompensationList.Clear()

            ' The new record has no saved compensation rows yet. Each wrapper is therefore built
            ' with Id 0 from the company compensation Id of a CmpAL entry. UpdateCmpList later
            ' pairs them again by Id 0 plus IdCoCmp.
            For Each lo_RcCmp As clsRcCmp In Me.mo_Rc.CmpAL
                Me.mo_RcCompensationList.Add(New RcCompensation(0, lo_RcCmp.IdCoCmp))
            Next
        Else
            Throw New CompanyNotOpenException
        End If

    End Sub

    ''' <summary>
    ''' Pushes edits made through RcCompensationList back into mo_Rc.CmpAL. Entries flagged
    ''' IsNew are appended once, unless they are deleted. All other entries are matched to CmpAL
    ''' by Id (and by company compensation Id when the Id is 0) and get their Rate and Basis
    ''' copied. Deleted entries stay in CmpAL with Status Deleted rather than being removed.
    ''' </summary>
    Public Sub UpdateCmpList()
        ' Only the current RcCompensationList is walked. Any list assigned through the property
        ' setter replaces the one built by the constructor.
        For Each lo_RcCmp As RcCompensation In Me.mo_RcCompensationList
            ' Wrappers built from a GUID are marked IsNew, even when they loaded an existing
            ' aRcCmp row.
            If lo_RcCmp.IsNew Then
                ' A new entry that was deleted before being pushed is only marked Deleted on its
                ' own object and is never added to CmpAL.
                If lo_RcCmp.IsDeleted Then
                    lo_RcCmp.RcCmp.Status = cEnum.Status.Deleted
                ElseIf Not Me.mo_Rc.CmpAL.Contains(lo_RcCmp.RcCmp) Then
                    Me.mo_Rc.CmpAL.Add(lo_RcCmp.RcCmp)
                End If
            Else
                ' Every CmpAL entry is checked against the wrapper, so each entry whose key
                ' matches receives the copied values.
                For Each lo_RcCmpExist As clsRcCmp In Me.mo_Rc.CmpAL
                    ' A non-zero Id is enough to identify a row. Unsaved rows all share Id 0, so
                    ' company compensation Id is also compared. For example, a wrapper with Id 0
                    ' and IdCoCmp 7 updates only the CmpAL entry with Id 0 and IdCoCmp 7, while a
                    ' wrapper with Id 12 updates the entry with Id 12.
                    If lo_RcCmpExist.Id = lo_RcCmp.RcCmpId AndAlso _
                        (lo_RcCmpExist.Id <> 0 OrElse lo_RcCmpExist.IdCoCmp = lo_RcCmp.RcCmp.IdCoCmp) Then
                        ' Both Rate and Basis are copied, because the wrapper's Rate property
                        ' writes to one or the other depending on Calculation.
                        lo_RcCmpExist.Rate = lo_RcCmp.RcCmp.Rate
                        lo_RcCmpExist.Basis = lo_RcCmp.RcCmp.Basis
                        ' Deletion is recorded by setting Status, so the entry stays in CmpAL.
                        If lo_RcCmp.IsDeleted Then
                            lo_RcCmpExist.Status = cEnum.Status.Deleted
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    'Information
    Public ReadOnly Property Id() As Integer
        Get
            Return mo_Rc.Id
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets Recipient GUID
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Property RcGUID() As String
        Get
            Return mo_Rc.RcGUID
        End Get
        Set(ByVal ls_RcGUID As String)
            mo_Rc.RcGUID = ls_RcGUID
        End Set
    End Property

    ''' <summary>
    ''' Gets Recipient Form Type
    ''' </summary>
    ''' <value>Enumeration ppxEnum.FormType</value>
    ''' <returns>Enumeration ppxEnum.FormType</returns>
    Public ReadOnly Property FormType() As ppxEnum.FormType
        Get
            ' Each Form1099Type member is mapped to the ppxEnum member of the same name. A stored
            ' value outside these four cases returns the enum's default value.
            Select Case mo_Rc.FormType
                Case Form1099Type.MISC
                    Return ppxEnum.FormType.MISC
                Case Form1099Type.DIV
                    Return ppxEnum.FormType.DIV
                Case Form1099Type.INT
                    Return ppxEnum.FormType.INT
                Case Form1099Type.R
                    Return ppxEnum.FormType.R
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Only Active and Inactive are exposed outside the class. Every other internal status is
    ''' reported as Active.
    ''' </summary>
    Public Property Status() As ppxEnum.Status
        Get
            ' For example, a record whose stored status is Deleted reads back here as Active.
            Select Case mo_Rc.Status
                Case cEnum.Status.Active
                    Return ppxEnum.Status.Active
                Case cEnum.Status.Inactive
                    Return ppxEnum.Status.Inactive
                Case Else
                    Return ppxEnum.Status.Active
            End Select
        End Get
        Set(ByVal le_Status As ppxEnum.Status)
            ' Any value other than Inactive, including out-of-range values, is stored as Active.
            Select Case le_Status
                Case ppxEnum.Status.Active
                    mo_Rc.Status = cEnum.Status.Active
                Case ppxEnum.Status.Inactive
                    mo_Rc.Status = cEnum.Status.Inactive
                Case Else
                    mo_Rc.Status = cEnum.Status.Active
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The FEIN is returned exactly as stored. Writes go through EIN formatting first.
    ''' </summary>
    Public Property FEIN() As String
        Get
            Return mo_Rc.FederalEIN
        End Get
        Set(ByVal value As String)
            ' cGen.FormatString with ValidateDataType.EIN normalises the number before it is
            ' stored.
            mo_Rc.FederalEIN = cGen.FormatString(value, ValidateDataType.EIN, False)
        End Set
    End Property

    ''' <summary>
    ''' The SSAN is stored in the same normalised form that the SSAN/FEIN constructor uses for its
    ''' lookup.
    ''' </summary>
    Public Property SSAN() As String
        Get
            Return mo_Rc.SSAN
        End Get
        Set(ByVal ssn As String)
            ' The value is formatted as an SSAN before storing, matching the formatting applied in
            ' New(SSANorFEIN).
            mo_Rc.SSAN = cGen.FormatString(ssn, ValidateDataType.SSAN, False)
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return mo_Rc.Notes
        End Get
        Set(ByVal value As String)
            mo_Rc.Notes = value
        End Set
    End Property

    'Name
    Public Property Prefix() As String
        Get
            Return mo_Rc.Name.Prefix
        End Get
        Set(ByVal value As String)
            ' The name setters truncate rather than reject: prefix and suffix are limited to 5
            ' characters, and first, middle and last names to 25. A Nothing value would fail at
            ' .Length, so callers must pass a string.
            If value.Length > 5 Then
                mo_Rc.Name.Prefix = value.Substring(0, 5)
            Else
                mo_Rc.Name.Prefix = value
            End If

        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return mo_Rc.Name.First
        End Get
        Set(ByVal value As String)
            If value.Length > 25 Then
                mo_Rc.Name.First = value.Substring(0, 25)
            Else
                mo_Rc.Name.First = value
            End If
        End Set
    End Property

    Public Property MiddleName() As String
        Get
            Return mo_Rc.Name.Middle
        End Get
        Set(ByVal value As String)
            If value.Length > 25 Then
                mo_Rc.Name.Middle = value.Substring(0, 25)
            Else
                mo_Rc.Name.Middle = value
            End If
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return mo_Rc.Name.Last
        End Get
        Set(ByVal value As String)
            If value.Length > 25 Then
                mo_Rc.Name.Last = value.Substring(0, 25)
            Else
                mo_Rc.Name.Last = value
            End If
        End Set
    End Property

    Public Property Suffix() As String
        Get
            Return mo_Rc.Name.Suffix
        End Get
        Set(ByVal value As String)
            If value.Length > 5 Then
                mo_Rc.Name.Suffix = value.Substring(0, 5)
            Else
                mo_Rc.Name.Suffix = value
            End If
        End Set
    End Property

    'Address
    Public Property Street1() As String
        Get
            Return mo_Rc.Address.Street1
        End Get
        Set(ByVal street As String)
            ' Both street lines are cut to 30 characters. For example, a 34-character street keeps
            ' its first 30 characters.
            If street.Length > 30 Then
                mo_Rc.Address.Street1 = street.Substring(0, 30)
            Else
                mo_Rc.Address.Street1 = street
            End If
        End Set
    End Property

    Public Property Street2() As String
        Get
            Return mo_Rc.Address.Street2
        End Get
        Set(ByVal street As String)
            If street.Length > 30 Then
                mo_Rc.Address.Street2 = street.Substring(0, 30)
            Else
                mo_Rc.Address.Street2 = street
            End If
        End Set
    End Property

    Public Property City() As String
        Get
            Return mo_Rc.Address.City
        End Get
        Set(ByVal value As String)
            ' City is limited to 20 characters.
            If value.Length > 20 Then
                mo_Rc.Address.City = value.Substring(0, 20)
            Else
                mo_Rc.Address.City = value
            End If
        End Set
    End Property

    Public Property State() As String
        Get
            Return mo_Rc.Address.State
        End Get
        Set(ByVal value As String)
            ' State keeps only its first two characters. For example, "Texas" would be stored as
            ' "Te".
            If value.Length > 2 Then
                mo_Rc.Address.State = value.Substring(0, 2)
            Else
                mo_Rc.Address.State = value
            End If
        End Set
    End Property

    Public Property PostalCode() As String
        Get
            Return mo_Rc.Address.PostalCode
        End Get
        Set(ByVal value As String)
            Dim ls_PostalCode As String
            ' An empty value skips formatting and clears the postal code.
            If value.Length > 0 Then
                ls_PostalCode = cGen.FormatString(value, ValidateDataType.PostalCode, False)
            Else
                ls_PostalCode = ""
            End If

            ' The length limit is applied after formatting, so it counts any characters the
            ' formatter adds or removes.
            If ls_PostalCode.Length > 10 Then
                mo_Rc.Address.PostalCode = ls_PostalCode.Substring(0, 10)
            Else
                mo_Rc.Address.PostalCode = ls_PostalCode
            End If
        End Set
    End Property

    Public Property Country() As String
        Get
            Return mo_Rc.Address.Country
        End Get
        Set(ByVal value As String)
            ' Country is limited to 30 characters.
            If value.Length > 30 Then
                mo_Rc.Address.Country = value.Substring(0, 30)
            Else
                mo_Rc.Address.Country = value
            End If
        End Set
    End Property

    'Phone Number
    Public Property HomePhone() As String
        Get
            Return mo_Rc.HomePhone
        End Get
        Set(ByVal value As String)
            ' Every phone setter truncates to 16 characters, including any formatting characters
            ' the caller included.
            If value.Length > 16 Then
                mo_Rc.HomePhone = value.Substring(0, 16)
            Else
                mo_Rc.HomePhone = value
            End If
        End Set
    End Property

    'Spouse Name
    Public Property SpouseName() As String
        Get
            Return mo_Rc.SpouseName
        End Get
        Set(ByVal value As String)
            ' Spouse name is limited to 20 characters.
            If value.Length > 20 Then
                mo_Rc.SpouseName = value.Substring(0, 20)
            Else
                mo_Rc.SpouseName = value
            End If
        End Set
    End Property

    'Emergency Phone
    Public Property EmergencyPhone() As String
        Get
            Return mo_Rc.EmergencyPhone
        End Get
        Set(ByVal value As String)
            If value.Length > 16 Then
                mo_Rc.EmergencyPhone = value.Substring(0, 16)
            Else
                mo_Rc.EmergencyPhone = value
            End If
        End Set
    End Property

    'Contact Name
    Public Property ContactName() As String
        Get
            Return mo_Rc.ContactName
        End Get
        Set(ByVal value As String)
            ' Contact name is limited to 20 characters.
            If value.Length > 20 Then
                mo_Rc.ContactName = value.Substring(0, 20)
            Else
                mo_Rc.ContactName = value
            End If
        End Set
    End Property

    'Mobile number
    Public Property MobilePhone() As String
        Get
            Return mo_Rc.MobilePhone
        End Get
        Set(ByVal value As String)
            If value.Length > 16 Then
                mo_Rc.MobilePhone = value.Substring(0, 16)
            Else
                mo_Rc.MobilePhone = value
            End If
        End Set
    End Property

    'E-mail address
    Public Property EmailAddress() As String
        Get
            Return mo_Rc.EMailAddress
        End Get
        Set(ByVal value As String)
            ' The email address is cut to 50 characters without any check of its format.
            If value.Length > 50 Then
                mo_Rc.EMailAddress = value.Substring(0, 50)
            Else
                mo_Rc.EMailAddress = value
            End If
        End Set
    End Property

    'Statistical
    Public Property Sex() As ppxEnum.Sex
        Get
            ' Sex is stored as a one-letter code. Only "M" and "F" are recognised, and anything
            ' else, including an empty string, reads as Unknown.
            Dim ls_Sex As String = mo_Rc.Sex
            Select Case ls_Sex
                Case "M"
                    Return ppxEnum.Sex.Male
                Case "F"
                    Return ppxEnum.Sex.Female
                Case Else
                    Return ppxEnum.Sex.Unknown
            End Select
        End Get
        Set(ByVal value As ppxEnum.Sex)
            ' Unknown, or any unmapped value, is stored as an empty string. That empty string then
            ' reads back as Unknown.
            Select Case value
                Case ppxEnum.Sex.Male
                    mo_Rc.Sex = "M"
                Case ppxEnum.Sex.Female
                    mo_Rc.Sex = "F"
                Case Else
                    mo_Rc.Sex = ""
            End Select
        End Set
    End Property

    Public Property Race() As String
        Get
            Return mo_Rc.Race
        End Get
        Set(ByVal value As String)
            ' Race is free text limited to 16 characters.
            If value.Length > 16 Then
                mo_Rc.Race = value.Substring(0, 16)
            Else
                mo_Rc.Race = value
            End If
        End Set
    End Property

    Public Property DateOfBirth() As DateTime
        Get
            Return mo_Rc.DateOfBirth
        End Get
        Set(ByVal Dob As DateTime)
            mo_Rc.DateOfBirth = Dob
        End Set
    End Property

    'Employee
    Public Property Contract() As String
        Get
            Return mo_Rc.Contract
        End Get
        Set(ByVal value As String)
            ' Contract and Account are each limited to 30 characters.
            If value.Length > 30 Then
                mo_Rc.Contract = value.Substring(0, 30)
            Else
                mo_Rc.Contract = value
            End If
        End Set
    End Property

    Public Property Account() As String
        Get
            Return mo_Rc.Account
        End Get
        Set(ByVal value As String)
            If value.Length > 30 Then
                mo_Rc.Account = value.Substring(0, 30)
            Else
                mo_Rc.Account = value
            End If
        End Set
    End Property


    Public Property DateStarted() As DateTime
        Get
            Return mo_Rc.DateStart
        End Get
        Set(ByVal value As DateTime)
            mo_Rc.DateStart = value
        End Set
    End Property
    ''' <summary>
    ''' IsTerminated and DateTerminated are stored independently. Setting one does not change the
    ''' other.
    ''' </summary>
    Public Property IsTerminated() As Boolean
        Get
            Return mo_Rc.IsTerminated
        End Get
        Set(ByVal value As Boolean)
            mo_Rc.IsTerminated = value
        End Set
    End Property

    Public Property DateTerminated() As DateTime
        Get
            Return mo_Rc.DateTerminated
        End Get
        Set(ByVal value As DateTime)
            mo_Rc.DateTerminated = value
        End Set
    End Property

    Public Property ReasonForTermnation() As String
        Get
            Return mo_Rc.TerminationReason
        End Get
        Set(ByVal ReasonForTermination As String)
            ' The termination reason is limited to 30 characters.
            If ReasonForTermination.Length > 30 Then
                mo_Rc.TerminationReason = ReasonForTermination.Substring(0, 30)
            Else
                mo_Rc.TerminationReason = ReasonForTermination
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each frequency is mapped by name between cEnum and ppxEnum. A value outside the seven cases
    ''' is left unchanged by the setter, and the getter returns the enum's default.
    ''' </summary>
    Public Property Frequency() As ppxEnum.Frequency
        Get
            Select Case mo_Rc.Frequency
                Case cEnum.Frequency.Weekly
                    Return ppxEnum.Frequency.Weekly
                Case cEnum.Frequency.Biweekly
                    Return ppxEnum.Frequency.Biweekly
                Case cEnum.Frequency.Semimonthly
                    Return ppxEnum.Frequency.Semimonthly
                Case cEnum.Frequency.Monthly
                    Return ppxEnum.Frequency.Monthly
                Case cEnum.Frequency.Quarterly
                    Return ppxEnum.Frequency.Quarterly
                Case cEnum.Frequency.Semiannually
                    Return ppxEnum.Frequency.Semiannually
                Case cEnum.Frequency.Annually
                    Return ppxEnum.Frequency.Annually
            End Select
        End Get
        Set(ByVal value As ppxEnum.Frequency)
            Select Case value
                Case ppxEnum.Frequency.Weekly
                    mo_Rc.Frequency = cEnum.Frequency.Weekly
                Case ppxEnum.Frequency.Biweekly
                    mo_Rc.Frequency = cEnum.Frequency.Biweekly
                Case ppxEnum.Frequency.Semimonthly
                    mo_Rc.Frequency = cEnum.Frequency.Semimonthly
                Case ppxEnum.Frequency.Monthly
                    mo_Rc.Frequency = cEnum.Frequency.Monthly
                Case ppxEnum.Frequency.Quarterly
                    mo_Rc.Frequency = cEnum.Frequency.Quarterly
                Case ppxEnum.Frequency.Semiannually
                    mo_Rc.Frequency = cEnum.Frequency.Semiannually
                Case ppxEnum.Frequency.Annually
                    mo_Rc.Frequency = cEnum.Frequency.Annually
            End Select
        End Set
    End Property

    'Job
    Public Property DefaultDepartment() As String
        Get
            ' The record stores only the department Id. The title is looked up through clsCoJob on
            ' each read.
            Return clsCoJob.GetTitle(mo_Rc.IdDp, cEnum.JobType.Department)
        End Get
        Set(ByVal Department As String)
            ' The title is converted back to an Id. The If test treats any non-zero Integer as
            ' True, so a lookup that returns 0 leaves the current department unchanged.
            Dim li_IdDP As Integer = clsCoJob.GetIdFromTitle(Department, cEnum.JobType.Department)
            If li_IdDP Then
                mo_Rc.IdDp = li_IdDP
            End If

        End Set
    End Property

    ''' <summary>
    ''' This gives direct access to the department Id with no lookup and no check that the Id
    ''' exists.
    ''' </summary>
    Public Property IdDp() As Integer
        Get
            Return mo_Rc.IdDp
        End Get
        Set(ByVal value As Integer)
            mo_Rc.IdDp = value
        End Set
    End Property

    Public Property DefaultJobCode() As String
        Get
            Return clsCoJob.GetTitle(mo_Rc.IdJ1, cEnum.JobType.JobCode)
        End Get
        Set(ByVal JobCode As String)
            Dim li_IdJ1 As Integer = clsCoJob.GetIdFromTitle(JobCode, cEnum.JobType.JobCode)
            ' As with department, a job code title that resolves to 0 leaves IdJ1 unchanged.
            If li_IdJ1 Then
                mo_Rc.IdJ1 = li_IdJ1
            End If

        End Set
    End Property

    Public Property DefaultJobClass() As String
        Get
            Return clsCoJob.GetTitle(mo_Rc.IdJ2, cEnum.JobType.JobClass)
        End Get
        Set(ByVal JobClass As String)
            Dim li_IdJ2 As Integer = clsCoJob.GetIdFromTitle(JobClass, cEnum.JobType.JobClass)
            ' A job class title that resolves to 0 leaves IdJ2 unchanged.
            If li_IdJ2 Then
                mo_Rc.IdJ2 = li_IdJ2
            End If

        End Set
    End Property

    Public Property DefaultJobCategory() As String
        Get
            Return clsCoJob.GetTitle(mo_Rc.IdJ3, cEnum.JobType.JobCategory)
        End Get
        Set(ByVal JobCategory As String)
            Dim li_IdJ3 As Integer = clsCoJob.GetIdFromTitle(JobCategory, cEnum.JobType.JobCategory)
            ' A job category title that resolves to 0 leaves IdJ3 unchanged.
            If li_IdJ3 Then
                mo_Rc.IdJ3 = li_IdJ3
            End If

        End Set
    End Property

    ''' <summary>
    ''' A new DataSet is built on every read from the in-memory CmpAL, so it reflects unsaved
    ''' changes and edits to it do not flow back.
    ''' </summary>
    Public ReadOnly Property Compensations() As DataSet
        Get
            Dim lo_CmpTable As New DataTable("Compensation")
            lo_CmpTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_CmpTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_CmpTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_CmpTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            Dim lo_DataSet As New DataSet
            lo_DataSet.Tables.Add(lo_CmpTable)
            For Each lo_RcCmp As clsRcCmp In mo_Rc.CmpAL
                Dim lo_DataRow As DataRow = lo_CmpTable.NewRow()
                ' The Id column holds the company compensation Id, not the recipient compensation
                ' row Id.
                lo_DataRow("Id") = lo_RcCmp.IdCoCmp
                lo_DataRow("Title") = lo_RcCmp.Title
                lo_DataRow("Calculation") = lo_RcCmp.Calculation

                ' Hourly, Piece and PercentOfSales compensations report Rate; every other
                ' calculation reports Basis. RcCompensation.Rate makes the same choice, so both
                ' views show the same number.
                Select Case lo_RcCmp.Calculation
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.PercentOfSales
                        lo_DataRow("Rate") = lo_RcCmp.Rate
                    Case Else
                        lo_DataRow("Rate") = lo_RcCmp.Basis
                End Select
                lo_CmpTable.Rows.Add(lo_DataRow)
            Next
            Return lo_DataSet
        End Get
    End Property

    ''' <summary>
    ''' Taxes and Deductions both read TaxAL and differ only in the TaxDed value they keep and the
    ''' table name they use.
    ''' </summary>
    Public ReadOnly Property Taxes() As DataSet
        Get
            Dim lo_TaxTable As New DataTable("Tax")
            lo_TaxTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_TaxTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            Dim lo_DataSet As New DataSet
            lo_DataSet.Tables.Add(lo_TaxTable)
            For Each lo_Tax As clsRcTax In mo_Rc.TaxAL
                ' Only entries marked TaxDed.Tax are included; deductions from the same list are
                ' skipped.
                If lo_Tax.TaxDed = TaxDed.Tax Then
                    Dim lo_DataRow As DataRow = lo_TaxTable.NewRow()
                    lo_DataRow("Id") = lo_Tax.IdCoTax
                    lo_DataRow("Title") = lo_Tax.Title
                    lo_DataRow("Calculation") = lo_Tax.Calculation

                    ' Percent and Hourly taxes report Rate, and Variable and Fixed report Basis.
                    Select Case lo_Tax.Calculation
                        Case TaxCalculation.Percent, TaxCalculation.Hourly
                            lo_DataRow("Rate") = lo_Tax.Rate
                        Case TaxCalculation.Variable, TaxCalculation.Fixed
                            lo_DataRow("Rate") = lo_Tax.Basis
                        ' Any other calculation type shows 0 rather than a stored amount.
                        Case Else
                            lo_DataRow("Rate") = 0
                    End Select

                    lo_TaxTable.Rows.Add(lo_DataRow)
                End If
            Next

            Return lo_DataSet
        End Get
    End Property

    ''' <summary>
    ''' This is the deduction counterpart of Taxes. It builds a table named "Deduction" using the
    ''' same columns and the same Rate/Basis rule.
    ''' </summary>
    Public ReadOnly Property Deductions() As DataSet
        Get
            Dim lo_TaxTable As New DataTable("Deduction")
            lo_TaxTable.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
            lo_TaxTable.Columns.Add(New DataColumn("Calculation", Type.GetType("System.Int32")))
            lo_TaxTable.Columns.Add(New DataColumn("Rate", Type.GetType("System.Decimal")))

            Dim lo_DataSet As New DataSet
            lo_DataSet.Tables.Add(lo_TaxTable)
            For Each lo_Tax As clsRcTax In mo_Rc.TaxAL
                ' Only entries marked TaxDed.Deduction are included.
                If lo_Tax.TaxDed = TaxDed.Deduction Then
                    Dim lo_DataRow As DataRow = lo_TaxTable.NewRow()
                    lo_DataRow("Id") = lo_Tax.IdCoTax
                    lo_DataRow("Title") = lo_Tax.Title
                    lo_DataRow("Calculation") = lo_Tax.Calculation

                    Select Case lo_Tax.Calculation
                        Case TaxCalculation.Percent, TaxCalculation.Hourly
                            lo_DataRow("Rate") = lo_Tax.Rate
                        Case TaxCalculation.Variable, TaxCalculation.Fixed
                            lo_DataRow("Rate") = lo_Tax.Basis
                        Case Else
                            lo_DataRow("Rate") = 0
                    End Select

                    lo_TaxTable.Rows.Add(lo_DataRow)
                End If
            Next

            Return lo_DataSet
        End Get
    End Property

    ''' <summary>
    ''' This is an editable view of one recipient compensation row. It wraps its own clsRcCmp, and
    ''' UpdateCmpList uses IsNew, IsDeleted and RcCmpId to decide whether to append that object to
    ''' the recipient or to copy its values onto a matching entry.
    ''' </summary>
    Public Class RcCompensation
        ''' <summary>
        ''' Starts False and can only be set to True; see the IsDeleted setter.
        ''' </summary>
        Private mb_IsDeleted As Boolean
        ''' <summary>
        ''' Only the GUID constructor sets this flag.
        ''' </summary>
        Private mb_IsNew As Boolean = False

        Private mo_RcCmp As clsRcCmp
        Private mi_IdRcCmp As Integer
        ''' <summary>
        ''' The company compensation GUID, either looked up from IdCoCmp or taken from the caller.
        ''' </summary>
        Private ms_CmpGUID As String

        ''' <summary>
        ''' This loads an existing recipient compensation row by its own Id and looks up the GUID of
        ''' its company compensation.
        ''' </summary>
        Public Sub New(ByVal Id As Integer)
            mo_RcCmp = New clsRcCmp(Id)
            ms_CmpGUID = clsCoCmp.GetGUID(mo_RcCmp.IdCoCmp)
        End Sub

        ''' <summary>
        ''' This builds an unsaved entry from a company compensation Id; the row Id passed to
        ''' clsRcCmp is 0.
        ''' </summary>
        Public Sub New(ByVal DUMMY As Int32, ByVal ai_IdCoCmp As Integer)
            mo_RcCmp = New clsRcCmp(0, ai_IdCoCmp)
            ms_CmpGUID = clsCoCmp.GetGUID(Me.mo_RcCmp.IdCoCmp)
        End Sub

        ''' <summary>
        ''' This resolves a company compensation GUID for recipient IdRc and marks the wrapper IsNew
        ''' whether or not a matching row already exists.
        ''' </summary>
        Public Sub New(ByVal IdRc As Integer, ByVal CmpGUID As String)
            Me.mb_IsNew = True
            ' The GUID is converted to the company compensation Id that aRcCmp stores.
            Dim li_IdCoCmp As Integer = clsCoCmp.GetId_FromGUID(CmpGUID)
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = modMain.go_Company.Connection
            ' Both values are Integers, so the concatenated text contains only numbers.
            lo_Cmd.CommandText = "SELECT Id FROM aRcCmp WHERE IdRc = " & IdRc _
                & " AND IdCoCmp = " & li_IdCoCmp

            Dim li_Id As Integer
            ' No matching row makes ExecuteScalar return Nothing, which is treated as Id 0.
            If Not IsNothing(lo_Cmd.ExecuteScalar) Then
                li_Id = lo_Cmd.ExecuteScalar
            Else
                li_Id = 0
            End If

            ' A positive Id reuses the stored row for this recipient and compensation. Otherwise
            ' the entry starts from the company compensation's defaults.
            If li_Id > 0 Then
                'Load data from aRcCmp
                Me.mo_RcCmp = New clsRcCmp(li_Id)
            Else
                'Load default data from CoCmp
                Me.mo_RcCmp = New clsRcCmp(IdRc, li_IdCoCmp)
            End If
            ' The caller's GUID is kept as given rather than looked up again.
            Me.ms_CmpGUID = CmpGUID
        End Sub

        ''' <summary>
        ''' True only for wrappers built from a GUID. UpdateCmpList appends these instead of
        ''' matching them against existing entries.
        ''' </summary>
        Public ReadOnly Property IsNew() As Boolean
            Get
                Return Me.mb_IsNew
            End Get
        End Property

        Public ReadOnly Property CmpGUID() As String
            Get
                Return Me.ms_CmpGUID
            End Get
        End Property

        Public ReadOnly Property RcCmpId() As Integer
            Get
                Return Me.mo_RcCmp.Id
            End Get
        End Property

        Friend ReadOnly Property RcCmp() As clsRcCmp
            Get
                Return Me.mo_RcCmp
            End Get
        End Property

        ''' <summary>
        ''' Deletion is only a flag read by UpdateCmpList. Nothing is removed until that method
        ''' marks the status.
        ''' </summary>
        Public Property IsDeleted() As Boolean
            Get
                Return Me.mb_IsDeleted
            End Get
            Set(ByVal Value As Boolean)
                ' Setting False is ignored, so a deleted entry cannot be restored through this
                ' property.
                If Value Then
                    Me.mb_IsDeleted = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' This follows the same Rate/Basis split as the Compensations table. For example, for an
        ''' Hourly entry, setting 25 writes to Rate; for any calculation outside Hourly, Piece and
        ''' PercentOfSales it writes to Basis.
        ''' </summary>
        Public Property Rate() As Decimal
            Get
                Select Case Me.mo_RcCmp.Calculation
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.PercentOfSales
                        Return Me.mo_RcCmp.Rate
                    Case Else
                        Return Me.mo_RcCmp.Basis
                End Select
            End Get
            Set(ByVal Value As Decimal)
                Select Case Me.mo_RcCmp.Calculation
                    Case CmpCalculation.Hourly, CmpCalculation.Piece, CmpCalculation.PercentOfSales
                        Me.mo_RcCmp.Rate = Value
                    Case Else
                        Me.mo_RcCmp.Basis = Value
                End Select
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The setter replaces the whole list by reference. UpdateCmpList then works on the caller's
    ''' list, and later changes the caller makes to that list are seen here.
    ''' </summary>
    Public Property RcCompensationList() As List(Of RcCompensation)
        Get
            Return Me.mo_RcCompensationList
        End Get
        Set(ByVal Value As List(Of RcCompensation))
            Me.mo_RcCompensationList = Value
        End Set
    End Property


End Class
