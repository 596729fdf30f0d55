' Lets the user pick an XML file and import its records into the current company, either as
' employees or as Form 1099 recipients depending on the program mode read from AppState.
' DefInstance hands out one shared form, and Load builds an ImportController for the current mode
' and fills the file box and options from its saved settings. cmd_Save writes those settings back
' before each import and when the form closes. btnImport_Click routes to ImportEmployees or
' ImportRecipients, which load the document, walk the selected nodes, match each one to an
' existing record by SSAN or FEIN or create a new one, copy the elements that are present, save it
' and report counts in a message box. Both importers drive the main form's progress bar and stop
' adding records once the record limit is reached.
Imports System.IO
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' MDI child form that serves both import modes; which panel, importer, settings keys and help
''' topic are used depends on AppState.Program.ProgramMode, read in the constructor, Load, the
''' import click, cmd_Save and imHelp.
''' </summary>
Public Class frmIm_Employees

    ''' <summary>
    ''' Settings store for this import, created in Load with the identifier for the current mode.
    ''' cmd_Save depends on it, so Load must have run before either the Import click or the Closing
    ''' event; in a mode other than Py or Pa it stays Nothing and cmd_Save never touches it.
    ''' </summary>
    Dim mfIm As ImportController


    '===============================================================================================
#Region "  Form Instance Support  -  Last modified 6/18/2006"
    '===============================================================================================
    ' Keep track of the default instance of this form
    '==============================================================================
    Private Shared defaultInstance As frmIm_Employees
    ''' <summary>
    ''' True only while the DefInstance getter is running New, which tells the constructor to
    ''' register itself as the default instance instead of testing the assembly entry point.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Returns the shared instance, building a new one when none exists or the previous one has
    ''' been disposed by closing, so callers never get a disposed form back.
    ''' </summary>
    Public Shared Property DefInstance() As frmIm_Employees
        Get
            If defaultInstance Is Nothing OrElse defaultInstance.IsDisposed Then
                ' The flag is raised around New so the constructor knows this instance is the one
                ' being built for DefInstance; the constructor stores it in defaultInstance
                ' itself, and the assignment below stores the same object again.
                m_InitializingDefInstance = True
                defaultInstance = New frmIm_Employees()
                m_InitializingDefInstance = False
            End If
            Return defaultInstance
        End Get
        Set(ByVal Value As frmIm_Employees)
            ' Setting replaces the shared instance directly; assigning Nothing makes the next Get
            ' build a fresh form.
            defaultInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Registers this instance as the default when none exists yet, either because DefInstance is
    ''' constructing it or because this form type declares the assembly entry point; later instances
    ''' never replace an existing default here. It then lays out the controls for the current mode
    ''' and attaches the form to the main MDI window.
    ''' </summary>
    Public Sub New()
        If defaultInstance Is Nothing Then
            If m_InitializingDefInstance Then
                defaultInstance = Me
            Else
                ' EntryPoint is Nothing when the executing assembly has no entry point, so reading
                ' DeclaringType can throw; the empty Catch then leaves the default instance unset.
                Try
                    'For the start-up form, the first instance
                    '  created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        defaultInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        InitializeComponent()

        ' Py mode shows the employee panel; any other mode shows the recipient panel, moved to the
        ' employee panel's position so it fills the same spot on the form.
        If AppState.Program.ProgramMode = cEnum.ProgramMode.Py Then
            Me.Text = " Import Employee Data"
            pnlPy.Visible = True
            pnlPa.Visible = False
        Else
            Me.Text = " Import Form 1099 Recipient Data"
            pnlPy.Visible = False
            pnlPa.Location = pnlPy.Location
            pnlPa.Visible = True
        End If

        'This form is an MDI child.
        Me.MdiParent = AppState.MainForm

    End Sub
#End Region


    '===============================================================================================
#Region "  Form Methods  -  Last modified 6/18/2006"
    '===============================================================================================
    ' Form Load
    '================================================================================
    Private Sub frmIm_Employees_Load(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles MyBase.Load


        ' Creates the settings store for the current mode and restores the last used file path and
        ' options; with nothing saved, the path falls back to Employees.xml or Recipients.xml in
        ' the executable's folder. Modes other than Py and Pa leave mfIm unset and the controls as
        ' designed.
        Select Case AppState.Program.ProgramMode

            Case cEnum.ProgramMode.Py

                mfIm = New ImportController(cEnum.ImIdentifier.Py_Employees)

                Me.txtFile.Text = mfIm.GetSetting("Import Employee File Spec", _
                                                  Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & _
                                                  "\Employees.xml")
                ' The saved setting, default "0", is converted implicitly to Boolean, so "0" reads
                ' as unchecked.
                Me.chkEm_GetRc.Checked = mfIm.GetSetting("Import Recipient as Employee", "0")
                Me.chkEm_NoSSAN.Checked = mfIm.GetSetting("Import Employee with No SSAN", "0")

            Case cEnum.ProgramMode.Pa

                mfIm = New ImportController(cEnum.ImIdentifier.Pa_Employees)

                Me.txtFile.Text = mfIm.GetSetting("Import Recipient File Spec", _
                                                  Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & _
                                                  "\Recipients.xml")
                Me.chkRc_GetEm.Checked = mfIm.GetSetting("Import Employee as Recipient", "0")

                Dim i As Integer
                Dim frmType As cEnum.Form1099Type

                ' The combo is rebuilt on every Load with the four supported form types, each a
                ' cListItem whose Id is the enum value and whose Display text comes from
                ' cGen.Form1099TypeAsString.
                Me.cboRc_Type.Items.Clear()
                Me.cboRc_Type.DisplayMember = "Display"
                Me.cboRc_Type.Items.Add(New cListItem(cGen.Form1099TypeAsString(cEnum.Form1099Type.Misc), cEnum.Form1099Type.Misc))
                Me.cboRc_Type.Items.Add(New cListItem(cGen.Form1099TypeAsString(cEnum.Form1099Type.Div), cEnum.Form1099Type.Div))
                Me.cboRc_Type.Items.Add(New cListItem(cGen.Form1099TypeAsString(cEnum.Form1099Type.Int), cEnum.Form1099Type.Int))
                Me.cboRc_Type.Items.Add(New cListItem(cGen.Form1099TypeAsString(cEnum.Form1099Type.R), cEnum.Form1099Type.R))

                ' Selects the item whose Id equals the saved form type; for example a saved Int
                ' selects index 2. When the saved value matches none of the four items the loop
                ' leaves SelectedIndex at -1, and the next test falls back to index 0 (Misc), so
                ' cmd_Save finds a SelectedItem to save.
                frmType = mfIm.GetSetting("Import Recipient Form Type", cEnum.Form1099Type.Misc)
                For i = 0 To Me.cboRc_Type.Items.Count - 1
                    If CType(Me.cboRc_Type.Items(i), cListItem).Id = frmType Then
                        Me.cboRc_Type.SelectedIndex = i
                        Exit For
                    End If
                Next

                If Me.cboRc_Type.SelectedIndex = -1 Then Me.cboRc_Type.SelectedIndex = 0

                Me.chkRc_NoSSAN.Checked = mfIm.GetSetting("Import Recipient with No SSAN", "0")

        End Select

    End Sub


    ' Browse for Import From File
    '================================================================================
    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles btnFileBrowse.Click

        Dim ofm As OpenFileDialog
        Dim InitialDirectory As String
        Dim FileName As String

        ' Splits the current path text into folder and file name for the dialog; if the text
        ' cannot be parsed as a path, the dialog opens in the executable's folder with
        ' employee.xml suggested instead.
        Try
            InitialDirectory = Path.GetDirectoryName(Me.txtFile.Text)
            FileName = Path.GetFileName(Me.txtFile.Text)
        Catch
            InitialDirectory = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            FileName = "employee.xml"
        End Try

        ' Only an OK result updates the path box; cancelling, or an exception while showing the
        ' dialog, leaves the current text unchanged.
        Try

            ofm = New OpenFileDialog
            ofm.Title = "Import File"
            ofm.InitialDirectory = InitialDirectory
            ofm.Filter = "XML Data Files (*.xml)|*.xml|All Files (*.*)|*.*"
            ofm.FilterIndex = 0
            ofm.FileName = FileName
            ofm.DefaultExt = "xml"

            If ofm.ShowDialog() = DialogResult.OK Then
                Me.txtFile.Text = ofm.FileName
            End If

        Catch
        Finally
            ofm = Nothing
        End Try

    End Sub


    ' View Import File
    '================================================================================
    Private Sub btnView_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnView.Click

        ' Opens the selected file in Notepad so the user can inspect it before importing;
        ' disposing the Process object afterwards releases only this program's handle to it and
        ' does not close Notepad.
        Dim pr As New Process

        pr.StartInfo.FileName = "Notepad"
        pr.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        pr.StartInfo.Arguments = Me.txtFile.Text
        pr.Start()
        pr.Dispose()

    End Sub


    ' Import Data
    '================================================================================
    Private Sub btnImport_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnImport.Click

        ' Settings are saved first so the chosen path and options persist even when the import
        ' then fails.
        cmd_Save()

        ' Any exception escaping the importer, such as a failed CType on one record's field, lands
        ' in this Catch, which resets the progress bar and cursor and shows a generic error
        ' instead of the summary.
        Try
            Select Case AppState.Program.ProgramMode
                Case cEnum.ProgramMode.Py
                    ImportEmployees()
                Case cEnum.ProgramMode.Pa
                    ImportRecipients()
            End Select
        Catch
            AppState.MainForm.ProgressEnd()
            Cursor.Current = Cursors.Default
            System.Windows.Forms.MessageBox.Show("Unable to process the import file", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
        End Try

    End Sub


    ' Process Employee Data
    '================================================================================
    Private Sub ImportEmployees()

        ' Imports Employee nodes, or Recipient nodes with the cross-import option, as employees.
        ' Each node goes through, in order: limit check, SSAN presence check, SSAN validation,
        ' last-name check, lookup or creation, field copy, direct deposit and education merge,
        ' then Save. tf is reused by both merge loops to record whether a matching child record
        ' was found.
        Dim tf As Boolean
        ' skipcount counts every node visited, skipped or not, and drives the progress bar
        ' position.
        Dim skipcount As Integer
        ' added and updated count records created and matched; added also feeds the limit test on
        ' every iteration, and the other counters each hold one reason a node was passed over or
        ' adjusted, for the closing summary.
        Dim added, updated, skipped, nossan, invalidssan, currentcount As Integer
        Dim limit As Integer
        Dim existing As Integer

        Dim xml As System.Xml.XmlDocument
        Dim py As Employee
        Dim dda As DirectDepositRecord
        ' dd and ed start as Nothing because they are assigned only in some branches of the merge
        ' loops and are reused from one child node to the next.
        Dim dd As DirectDepositRecord = Nothing
        Dim ed As EducationRecord = Nothing

        Dim node As System.Xml.XmlNode
        Dim nodes As System.Xml.XmlNodeList
        Dim childnodes As System.Xml.XmlNodeList
        Dim childnode As System.Xml.XmlNode

        Dim xtr As System.Xml.XmlTextReader
        Dim ssan, status, gender As String
        Dim fl As System.IO.FileNotFoundException
        Dim al As System.ArgumentException
        Dim ex As Exception

        'Load data file
        Try
            ' The reader is given no XmlResolver, so loading the document does not fetch any
            ' external DTD or entity the file refers to. Each load failure shows its own message
            ' and leaves the method before any record is touched.
            xml = New System.Xml.XmlDocument
            xtr = New System.Xml.XmlTextReader(Me.txtFile.Text)
            xtr.XmlResolver = Nothing
            xml.Load(xtr)
        Catch fl
            System.Windows.Forms.MessageBox.Show("The import file could not be " & _
                                                 "found", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Catch al
            System.Windows.Forms.MessageBox.Show("You must specify an import file", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Catch ex
            System.Windows.Forms.MessageBox.Show("Unable to process the import file", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Finally
            ' xtr stays Nothing when the reader constructor itself throws, hence the test before
            ' Close.
            If Not IsNothing(xtr) Then xtr.Close()
        End Try

        ' The wait cursor is set only after a successful load; both ways out below, the normal end
        ' and the Catch in btnImport_Click, restore the default cursor.
        Cursor.Current = Cursors.WaitCursor

        'Get import data
        If Me.chkEm_GetRc.Checked Then
            ' With the cross-import option the same routine reads Recipient elements instead; the
            ' // path matches them at any depth, and every field below is read by the same child
            ' element names for both kinds.
            nodes = xml.SelectNodes("//Recipient")
        Else
            nodes = xml.SelectNodes("//Employee")
        End If

        'Get current employee count
        AppState.Session.Co.Cmd.CommandText = _
            "SELECT COUNT(Id) FROM aEm WHERE Status = " & CType(cEnum.Status.Active, Integer) & _
            " OR Status = " & CType(cEnum.Status.Inactive, Integer)
        ' Only Active and Inactive employees count toward the limit; archived ones are left out.
        ' The scalar result is converted implicitly to Integer.
        currentcount = AppState.Session.Co.Cmd.ExecuteScalar

        skipcount = 0
        added = 0
        updated = 0
        nossan = 0
        skipped = 0
        invalidssan = 0
        limit = 0


        'Add or update each employee record
        AppState.MainForm.ProgressStart("Importing Data", nodes.Count)

        ' Each node is handled on its own and saved at the end of its iteration; every Continue
        ' For below happens before any Employee object is created for that node.
        For Each node In nodes

            skipcount += 1
            ' The bar advances for skipped nodes too, so a run that completes ends at nodes.Count.
            AppState.MainForm.ProgressUpdate(skipcount, "")

            ' The limit is tested before knowing whether the node matches an existing employee, so
            ' once it is reached updates are skipped as well. Example: 48 current employees and a
            ' limit value of 50 let two new records in; at the third node 48 + 2 >= 50, and that
            ' node and every later one are counted in limit.
            If currentcount + added >= cGen.EmployeeLimitValue(AppState.Session.Pg.EmployeeLimit) Then
                limit += 1
                'Skip if employee limit exceeded
                Continue For
            End If

            ' A node is dropped here only when the no-SSAN option is off and it has no
            ' SocialSecurity element; an element that is present passes whatever its text and goes
            ' on to validation.
            If Not (Me.chkEm_NoSSAN.Checked Or Not IsNothing(node.SelectSingleNode("SocialSecurity"))) Then
                nossan += 1
                'Skip if no social security number
                Continue For
            End If

            If IsNothing(node.SelectSingleNode("SocialSecurity")) Then
                ssan = ""
            Else
                ssan = node.SelectSingleNode("SocialSecurity").InnerText
                ' An SSAN that fails cGen.IsValid is counted and blanked, so from here on the node
                ' is handled exactly like one with no SSAN: the blank test below creates a new
                ' employee instead of looking one up.
                If Not cGen.IsValid(ssan, cEnum.ValidateDataType.Ssan, False) Then
                    invalidssan += 1
                    ssan = ""
                End If
            End If

            ' A missing LastName element and one whose text is empty or only whitespace are both
            ' counted in skipped.
            If IsNothing(node.SelectSingleNode("LastName")) Then
                'Skip if no last name
                skipped += 1
                Continue For
            ElseIf node.SelectSingleNode("LastName").InnerText.Trim = "" Then
                'Skip if no last name
                skipped += 1
                Continue For
            End If

            'Determine if employee record already exists; if not, create new employee record
            Dim iddef As Integer
            Dim state As String
            Dim em As String
            ' These company defaults are read again for every node and are passed only to the
            ' new-employee constructor; matched employees keep their own values.
            iddef = AppState.Company.GetProperty("Employees", "Id Default", "0")
            state = AppState.Company.GetProperty("Address", "State", "")

            em = ""
            ' With auto-numbering off em stays empty. With it on and a numeric last number, the
            ' next number is the last plus one, optionally zero-padded: a last number of "41" with
            ' 6 digits gives "42" and then "000042". A non-numeric last number is kept as the text
            ' it is.
            If AppState.Company.GetProperty("Employees", "Auto Increment Em Number", "0") Then
                em = AppState.Company.GetProperty("Employees", "Last Em Number", "0")
                If IsNumeric(em) Then
                    em = em + 1
                    If AppState.Company.GetProperty("Employees", "Auto Pad Em Number", "0") Then
                        em = em.PadLeft(AppState.Company.GetProperty("Employees", "Digits in Em Number", "6"), "0"c)
                    End If
                End If
            End If

            ' A blank SSAN, whether absent or invalid, creates a new employee; otherwise
            ' ExistsBySsan returns the matching Id, with 0 meaning no match, and a match is opened
            ' for update. added is bumped here, before Save, because the limit test reads it on
            ' the next node.
            If ssan = "" Then
                py = New Employee(em, iddef, state)
                added += 1
            Else
                existing = Employee.ExistsBySsan(ssan)

                If existing = 0 Then
                    py = New Employee(em, iddef, state)
                    added += 1
                Else
                    py = New Employee(existing, True)
                    updated += 1
                End If
            End If

            'Set or update personal information
            py.SSAN = ssan
            ' From here on a file value overwrites the record only when its element is present, so
            ' an update keeps every field the file leaves out; the SSAN above and Status below are
            ' written in every case.
            If Not IsNothing(node.SelectSingleNode("EmployeeNumber")) Then py.EmNumber = node.SelectSingleNode("EmployeeNumber").InnerText
            ' Status text is compared case-insensitively; INACTIVE and ARCHIVE map to those
            ' states, while any other text, or no element at all, sets Active even on an existing
            ' employee.
            If Not IsNothing(node.SelectSingleNode("Status")) Then
                status = node.SelectSingleNode("Status").InnerText.ToUpper()
                If status = "INACTIVE" Then
                    py.Status = cEnum.Status.Inactive
                ElseIf status = "ARCHIVE" Then
                    py.Status = cEnum.Status.Archive
                Else
                    py.Status = cEnum.Status.Active
                End If
            Else
                py.Status = cEnum.Status.Active
            End If
            If Not IsNothing(node.SelectSingleNode("ListPosition")) Then py.ListPosition = node.SelectSingleNode("ListPosition").InnerText
            If Not IsNothing(node.SelectSingleNode("Prefix")) Then py.Name.Prefix = node.SelectSingleNode("Prefix").InnerText
            If Not IsNothing(node.SelectSingleNode("FirstName")) Then py.Name.First = node.SelectSingleNode("FirstName").InnerText
            If Not IsNothing(node.SelectSingleNode("MiddleName")) Then py.Name.Middle = node.SelectSingleNode("MiddleName").InnerText
            ' LastName is read without a presence check because the last-name test above has
            ' already passed over nodes lacking it.
            py.Name.Last = node.SelectSingleNode("LastName").InnerText
            If Not IsNothing(node.SelectSingleNode("Suffix")) Then py.Name.Suffix = node.SelectSingleNode("Suffix").InnerText
            If Not IsNothing(node.SelectSingleNode("Street1")) Then py.Address.Street1 = node.SelectSingleNode("Street1").InnerText
            If Not IsNothing(node.SelectSingleNode("Street2")) Then py.Address.Street2 = node.SelectSingleNode("Street2").InnerText
            If Not IsNothing(node.SelectSingleNode("City")) Then py.Address.City = node.SelectSingleNode("City").InnerText
            If Not IsNothing(node.SelectSingleNode("State")) Then py.Address.State = node.SelectSingleNode("State").InnerText
            If Not IsNothing(node.SelectSingleNode("PostalCode")) Then py.Address.PostalCode = node.SelectSingleNode("PostalCode").InnerText
            ' CType to Boolean or Date throws InvalidCastException on text it cannot convert, and
            ' dates are parsed in the current culture. btnImport_Click catches this, so the import
            ' stops at that record. Records already saved are not rolled back here.
            If Not IsNothing(node.SelectSingleNode("IncludeCountry")) Then py.Address.IncludeCountry = CType(node.SelectSingleNode("IncludeCountry").InnerText, Boolean)
            If Not IsNothing(node.SelectSingleNode("Country")) Then py.Address.Country = node.SelectSingleNode("Country").InnerText
            If Not IsNothing(node.SelectSingleNode("DateOfBirth")) Then py.DateOfBirth = CType(node.SelectSingleNode("DateOfBirth").InnerText, Date)
            ' Sex accepts MALE or FEMALE in any case and stores M or F; any other text clears the
            ' field to an empty string, while a missing element leaves it alone.
            If Not IsNothing(node.SelectSingleNode("Sex")) Then
                gender = node.SelectSingleNode("Sex").InnerText.ToUpper()
                If gender = "MALE" Then
                    py.Sex = "M"
                ElseIf gender = "FEMALE" Then
                    py.Sex = "F"
                Else
                    py.Sex = ""
                End If
            End If
            If Not IsNothing(node.SelectSingleNode("Race")) Then py.Race = node.SelectSingleNode("Race").InnerText
            If Not IsNothing(node.SelectSingleNode("HomePhone")) Then py.HomePhone = node.SelectSingleNode("HomePhone").InnerText
            If Not IsNothing(node.SelectSingleNode("EmergencyPhone")) Then py.EmergencyPhone = node.SelectSingleNode("EmergencyPhone").InnerText
            If Not IsNothing(node.SelectSingleNode("MobilePhone")) Then py.MobilePhone = node.SelectSingleNode("MobilePhone").InnerText
            If Not IsNothing(node.SelectSingleNode("SpouseName")) Then py.SpouseName = node.SelectSingleNode("SpouseName").InnerText
            If Not IsNothing(node.SelectSingleNode("ContactName")) Then py.ContactName = node.SelectSingleNode("ContactName").InnerText
            If Not IsNothing(node.SelectSingleNode("EMailAddress")) Then py.EMailAddress = node.SelectSingleNode("EMailAddress").InnerText
            If Not IsNothing(node.SelectSingleNode("JobTitle")) Then py.JobTitle = node.SelectSingleNode("JobTitle").InnerText
            If Not IsNothing(node.SelectSingleNode("Badge")) Then py.Badge = node.SelectSingleNode("Badge").InnerText
            ' Each switch element present passes its own flag and Boolean value to cGen.BitSetAs,
            ' whose result replaces py.Switches; an absent element makes no call.
            If Not IsNothing(node.SelectSingleNode("IsStatutory")) Then py.Switches = cGen.BitSetAs(py.Switches, cEnum.EsSwitch.IsStatutory, CType(node.SelectSingleNode("IsStatutory").InnerText, Boolean))
            If Not IsNothing(node.SelectSingleNode("DateHired")) Then py.DateHired = CType(node.SelectSingleNode("DateHired").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("DateRehired")) Then py.DateRehired = CType(node.SelectSingleNode("DateRehired").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("DateOfLastRaise")) Then py.DateRaise = CType(node.SelectSingleNode("DateOfLastRaise").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("DateOfLastEvaluation")) Then py.DateEval = CType(node.SelectSingleNode("DateOfLastEvaluation").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("IsTerminated")) Then py.IsTerminated = CType(node.SelectSingleNode("IsTerminated").InnerText, Boolean)
            If Not IsNothing(node.SelectSingleNode("DateTerminated")) Then py.DateTerminated = CType(node.SelectSingleNode("DateTerminated").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("ReasonForTermination")) Then py.TerminationReason = node.SelectSingleNode("ReasonForTermination").InnerText
            If Not IsNothing(node.SelectSingleNode("CheckMemo")) Then py.CkMemo = node.SelectSingleNode("CheckMemo").InnerText
            If Not IsNothing(node.SelectSingleNode("PayByJob")) Then py.PayByJob = CType(node.SelectSingleNode("PayByJob").InnerText, Boolean)
            ' Converting the text straight to cEnum.Frequency goes through the enum's numeric
            ' value, so the file must give a number here; a word fails the conversion and ends the
            ' import at this node.
            If Not IsNothing(node.SelectSingleNode("Frequency")) Then py.Frequency = CType(node.SelectSingleNode("Frequency").InnerText, cEnum.Frequency)
            If Not IsNothing(node.SelectSingleNode("WithholdFederal")) Then py.Switches = cGen.BitSetAs(py.Switches, cEnum.EsSwitch.WhFed, CType(node.SelectSingleNode("WithholdFederal").InnerText, Boolean))
            If Not IsNothing(node.SelectSingleNode("WithholdState")) Then py.Switches = cGen.BitSetAs(py.Switches, cEnum.EsSwitch.WhSit, CType(node.SelectSingleNode("WithholdState").InnerText, Boolean))
            If Not IsNothing(node.SelectSingleNode("WithholdLocal")) Then py.Switches = cGen.BitSetAs(py.Switches, cEnum.EsSwitch.WhLoc, CType(node.SelectSingleNode("WithholdLocal").InnerText, Boolean))
            If Not IsNothing(node.SelectSingleNode("RetirementAccount")) Then py.RetireAccount = node.SelectSingleNode("RetirementAccount").InnerText
            If Not IsNothing(node.SelectSingleNode("RetirementDateEligible")) Then py.RetireDateEligible = CType(node.SelectSingleNode("RetirementDateEligible").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("RetirementDateOfEnrollment")) Then py.RetireDateEnrollment = CType(node.SelectSingleNode("RetirementDateOfEnrollment").InnerText, Date)

            ' LoadCustom runs only when at least one of Custom0 to Custom7 is present, and always
            ' before any of them is assigned; only the elements present then overwrite their
            ' custom fields.
            If Not IsNothing(node.SelectSingleNode("Custom0")) Or _
               Not IsNothing(node.SelectSingleNode("Custom1")) Or _
               Not IsNothing(node.SelectSingleNode("Custom2")) Or _
               Not IsNothing(node.SelectSingleNode("Custom3")) Or _
               Not IsNothing(node.SelectSingleNode("Custom4")) Or _
               Not IsNothing(node.SelectSingleNode("Custom5")) Or _
               Not IsNothing(node.SelectSingleNode("Custom6")) Or _
               Not IsNothing(node.SelectSingleNode("Custom7")) Then

                py.LoadCustom()
                If Not IsNothing(node.SelectSingleNode("Custom0")) Then py.Custom0 = node.SelectSingleNode("Custom0").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom1")) Then py.Custom1 = node.SelectSingleNode("Custom1").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom2")) Then py.Custom2 = node.SelectSingleNode("Custom2").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom3")) Then py.Custom3 = node.SelectSingleNode("Custom3").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom4")) Then py.Custom4 = node.SelectSingleNode("Custom4").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom5")) Then py.Custom5 = node.SelectSingleNode("Custom5").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom6")) Then py.Custom6 = node.SelectSingleNode("Custom6").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom7")) Then py.Custom7 = node.SelectSingleNode("Custom7").InnerText

            End If

            If Not IsNothing(node.SelectSingleNode("Notes")) Then py.Notes = node.SelectSingleNode("Notes").InnerText

            'Set or add Direct Deposit accounts
            childnodes = node.SelectNodes("./DirectDeposit")
            ' Each DirectDeposit child needs both BankRoutingNumber and Account; a child missing
            ' either is ignored without being counted anywhere.
            For Each childnode In childnodes
                If Not IsNothing(childnode.SelectSingleNode("BankRoutingNumber")) And _
                   Not IsNothing(childnode.SelectSingleNode("Account")) Then
                    tf = False
                    ' Stored routing and account numbers are compared with the trimmed file text;
                    ' the first match wins, and tf decides at the end whether dd is a new record
                    ' to append or an existing one already in py.DDAL.
                    For Each dda In py.DDAL
                        If dda.BankACH = childnode.SelectSingleNode("BankRoutingNumber").InnerText.Trim And _
                           dda.Account = childnode.SelectSingleNode("Account").InnerText.Trim Then
                            dd = dda
                            tf = True
                            Exit For
                        End If
                    Next
                    ' dd still holds the previous child's record at this point, so it must be
                    ' replaced here whenever no match was found; the new record is tied to py.Id.
                    If Not tf Then dd = New DirectDepositRecord(py.Id)
                    dd.Status = cEnum.Status.Active
                    If IsNothing(childnode.SelectSingleNode("ListPosition")) Then
                        dd.ListPosition = 0
                    Else
                        dd.ListPosition = CType(childnode.SelectSingleNode("ListPosition").InnerText, Integer)
                    End If
                    dd.BankACH = childnode.SelectSingleNode("BankRoutingNumber").InnerText
                    dd.Account = childnode.SelectSingleNode("Account").InnerText
                    If IsNothing(childnode.SelectSingleNode("Calculation")) Then
                        ' Calculation defaults to Amount; only the text PERCENT, in any case,
                        ' selects Percent.
                        dd.Calculation = cEnum.DDCalculation.Amount
                    ElseIf childnode.SelectSingleNode("Calculation").InnerText.ToUpper = "PERCENT" Then
                        dd.Calculation = cEnum.DDCalculation.Percent
                    Else
                        dd.Calculation = cEnum.DDCalculation.Amount
                    End If
                    ' -1 is the rate stored for BALANCE; a missing or non-numeric rate gets the
                    ' same value, and only text that IsNumeric accepts is converted to a Decimal.
                    ' Example: "12.5" gives 12.5, while "balance" and "n/a" both give -1.
                    If IsNothing(childnode.SelectSingleNode("Rate")) Then
                        dd.Rate = -1D
                    ElseIf childnode.SelectSingleNode("Rate").InnerText.ToUpper = "BALANCE" Then
                        dd.Rate = -1D
                    ElseIf IsNumeric(childnode.SelectSingleNode("Rate").InnerText) Then
                        dd.Rate = CType(childnode.SelectSingleNode("Rate").InnerText, Decimal)
                    Else
                        dd.Rate = -1D
                    End If
                    ' A missing TransactionCode defaults to Credit; a present one is converted
                    ' through its numeric value, as with Frequency.
                    If IsNothing(childnode.SelectSingleNode("TransactionCode")) Then
                        dd.TransactionCode = cEnum.DDTransactionCode.Credit
                    Else
                        dd.TransactionCode = CType(childnode.SelectSingleNode("TransactionCode").InnerText, cEnum.DDTransactionCode)
                    End If
                    ' IsActive defaults to True when absent, while Status was set to Active above
                    ' for every imported account whatever the file says.
                    If IsNothing(childnode.SelectSingleNode("IsActive")) Then
                        dd.IsActive = True
                    Else
                        dd.IsActive = CType(childnode.SelectSingleNode("IsActive").InnerText, Boolean)
                    End If
                    If Not tf Then py.DDAL.Add(dd)
                End If
            Next

            'Set or add Education accounts
            childnodes = node.SelectNodes("./Education")
            ' Education entries need a Course; an existing entry matches when its course equals
            ' the trimmed file text ignoring case, so " first aid " matches a stored "First Aid".
            For Each childnode In childnodes
                If Not IsNothing(childnode.SelectSingleNode("Course")) Then
                    tf = False
                    For Each edu As EducationRecord In py.EdAL
                        If edu.Course.ToUpper = childnode.SelectSingleNode("Course").InnerText.Trim.ToUpper Then
                            ed = edu
                            tf = True
                            Exit For
                        End If
                    Next
                    ' A new education entry is tied to the employee through IdEm and is appended
                    ' only after all its fields are set.
                    If Not tf Then
                        ed = New EducationRecord
                        ed.IdEm = py.Id
                    End If
                    ed.Status = cEnum.Status.Active
                    If IsNothing(childnode.SelectSingleNode("ListPosition")) Then
                        ed.ListPosition = 0
                    Else
                        ed.ListPosition = CType(childnode.SelectSingleNode("ListPosition").InnerText, Integer)
                    End If
                    ed.Course = childnode.SelectSingleNode("Course").InnerText
                    If Not IsNothing(childnode.SelectSingleNode("DateStart")) Then ed.DateStart = CType(childnode.SelectSingleNode("DateStart").InnerText, Date)
                    If Not IsNothing(childnode.SelectSingleNode("DateComplete")) Then ed.DateComplete = CType(childnode.SelectSingleNode("DateComplete").InnerText, Date)
                    ' DoesExpire and StopPay default to False when their elements are absent,
                    ' while each date is set only when its element is present, so a matched entry
                    ' keeps its stored dates.
                    If IsNothing(childnode.SelectSingleNode("DoesExpire")) Then
                        ed.DoesExpire = False
                    Else
                        ed.DoesExpire = CType(childnode.SelectSingleNode("DoesExpire").InnerText, Boolean)
                    End If
                    If Not IsNothing(childnode.SelectSingleNode("DateExpires")) Then ed.DateExpire = CType(childnode.SelectSingleNode("DateExpires").InnerText, Date)
                    If IsNothing(childnode.SelectSingleNode("StopPay")) Then
                        ed.StopPay = False
                    Else
                        ed.StopPay = CType(childnode.SelectSingleNode("StopPay").InnerText, Boolean)
                    End If
                    If Not tf Then py.EdAL.Add(ed)
                End If
            Next

            ' Save runs once for every node that gets this far, after its direct deposit and
            ' education lists have been merged.
            py.Save()

        Next

        AppState.MainForm.ProgressEnd()

        Dim msg As String

        ' added and updated lines always appear, using "No" for zero, "One" for one and the number
        ' otherwise, while each skip line appears only for a non-zero count. Example: 3 added, 0
        ' updated and 2 over the limit give "3 employees were added.", "No employees were
        ' updated." and "2 records were skipped because the maximum number of employees would be
        ' exceeded."
        If added = 0 Then
            msg = "No new employees were added."
        ElseIf added = 1 Then
            msg = "One new employee was added."
        Else
            msg = CType(added, String) & " employees were added."
        End If

        msg = msg & vbNewLine

        If updated = 0 Then
            msg = msg & "No employees were updated."
        ElseIf updated = 1 Then
            msg = msg & "One employee was updated."
        Else
            msg = msg & CType(updated, String) & " employees were updated."
        End If

        msg = msg & vbNewLine

        If skipped = 1 Then
            msg = msg & "One record was skipped because it contains no last name." & vbNewLine
        ElseIf skipped > 1 Then
            msg = msg & CType(skipped, String) & " records were skipped because they contain no last name." & vbNewLine
        End If

        If nossan = 1 Then
            msg = msg & "One record was skipped because it contains no social security number." & vbNewLine
        ElseIf nossan > 1 Then
            msg = msg & CType(nossan, String) & " records were skipped because they contain no social security number." & vbNewLine
        End If

        If invalidssan = 1 Then
            msg = msg & "One record was skipped because it contains an invalid social security number." & vbNewLine
        ElseIf invalidssan > 1 Then
            msg = msg & CType(invalidssan, String) & " records were skipped because they contain invalid social security numbers." & vbNewLine
        End If

        If limit = 1 Then
            msg = msg & "One record was skipped because the maximum number of employees would be exceeded." & vbNewLine
        ElseIf limit > 1 Then
            msg = msg & CType(limit, String) & " records were skipped because the maximum number of employees would be exceeded." & vbNewLine
        End If

        Cursor.Current = Cursors.Default
        System.Windows.Forms.MessageBox.Show(msg, _
                                             "Import Employee Data", _
                                             MessageBoxButtons.OK, _
                                             MessageBoxIcon.Information)

    End Sub


    ' Process 1099 Recipient Data
    '================================================================================
    Private Sub ImportRecipients()

        ' Mirrors ImportEmployees for Form 1099 recipients, but with two identifiers: a node
        ' passes the identifier check if it has an SSAN or a FederalEIN element, or the no-SSAN
        ' option is on, and lookup prefers the FEIN. The two validation flags are reset for every
        ' node and feed only the invalidboth counter.
        Dim tfRc1 As Boolean  'Recipient has invalid SSAN
        Dim tfRc2 As Boolean  'Recipient has invalid federal EIN
        Dim tfDd As Boolean 'DD account exists

        ' t1099 is worked out before the lookup because it chooses which per-type Id default a new
        ' recipient gets.
        Dim t1099 As cEnum.Form1099Type

        Dim skipcount As Integer
        Dim added, updated, skipped, noid, invalidboth, currentcount As Integer
        Dim limit As Integer

        Dim xml As System.Xml.XmlDocument
        Dim pa As Recipient
        ' Recipients use DirectDepositEntry rather than the employee's DirectDepositRecord, but
        ' the merge below follows the same rules.
        Dim dda As DirectDepositEntry
        Dim dd As DirectDepositEntry = Nothing

        Dim node As System.Xml.XmlNode
        Dim nodes As System.Xml.XmlNodeList
        Dim childnodes As System.Xml.XmlNodeList
        Dim childnode As System.Xml.XmlNode

        Dim xtr As System.Xml.XmlTextReader
        Dim ssan, feinno, status, frmtype, state As String
        Dim existing, iddef As Integer
        Dim fl As System.IO.FileNotFoundException
        Dim al As System.ArgumentException
        Dim ex As Exception

        'Load data file
        Try
            ' Loaded exactly as in ImportEmployees: no resolver, one message per kind of failure,
            ' and an early exit that leaves the database untouched.
            xml = New System.Xml.XmlDocument
            xtr = New System.Xml.XmlTextReader(Me.txtFile.Text)
            xtr.XmlResolver = Nothing
            xml.Load(xtr)
        Catch fl
            System.Windows.Forms.MessageBox.Show("The import file could not be " & _
                                                 "found", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Catch al
            System.Windows.Forms.MessageBox.Show("You must specify an import file", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Catch ex
            System.Windows.Forms.MessageBox.Show("Unable to process the import file", _
                                                 "Import Error", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Information)
            Exit Sub
        Finally
            If Not IsNothing(xtr) Then xtr.Close()
        End Try

        Cursor.Current = Cursors.WaitCursor

        'Get import data
        If Me.chkRc_GetEm.Checked Then
            ' The cross-import option reverses the employee case: Employee elements are read as
            ' recipients, and the form type then comes from the combo box instead of the file.
            nodes = xml.SelectNodes("//Employee")
        Else
            nodes = xml.SelectNodes("//Recipient")
        End If

        'Get current recipient count
        AppState.Session.Co.Cmd.CommandText = _
            "SELECT COUNT(Id) FROM aRc WHERE Status = " & CType(cEnum.Status.Active, Integer) & _
            " OR Status = " & CType(cEnum.Status.Inactive, Integer)
        ' Active and Inactive recipients count toward the limit, which uses the same
        ' cGen.EmployeeLimitValue bound as the employee import.
        currentcount = AppState.Session.Co.Cmd.ExecuteScalar

        skipcount = 0
        added = 0
        updated = 0
        noid = 0
        skipped = 0
        invalidboth = 0
        limit = 0

        'Add or update each recipient record
        AppState.MainForm.ProgressStart("Importing Data", nodes.Count)

        For Each node In nodes

            skipcount += 1
            AppState.MainForm.ProgressUpdate(skipcount, "")

            ' As with employees, the limit is checked before matching, so at the limit updates are
            ' skipped too, and every recipient added earlier in this run counts against it.
            If currentcount + added >= cGen.EmployeeLimitValue(AppState.Session.Pg.EmployeeLimit) Then
                'Skip if recipient limit exceeded
                limit += 1
                Continue For
            End If

            tfRc1 = False
            tfRc2 = False
            ' A node is dropped only when the no-SSAN option is off and neither a SocialSecurity
            ' nor a FederalEIN element exists; presence alone passes, whatever the text.
            If Not (chkRc_NoSSAN.Checked Or _
                    Not IsNothing(node.SelectSingleNode("SocialSecurity")) Or _
                    Not IsNothing(node.SelectSingleNode("FederalEIN"))) Then
                'Skip if no SSAN or FEIN
                noid += 1
                Continue For
            End If

            If IsNothing(node.SelectSingleNode("SocialSecurity")) Then
                ssan = ""
            Else
                ssan = node.SelectSingleNode("SocialSecurity").InnerText
                ' An identifier that fails validation is blanked and flagged, and the node
                ' continues with whatever identifier is left.
                If Not cGen.IsValid(ssan, cEnum.ValidateDataType.Ssan, False) Then
                    tfRc1 = True
                    ssan = ""
                End If
            End If

            If IsNothing(node.SelectSingleNode("FederalEIN")) Then
                feinno = ""
            Else
                feinno = node.SelectSingleNode("FederalEIN").InnerText
                If Not cGen.IsValid(feinno, cEnum.ValidateDataType.Fein, False) Then
                    tfRc2 = True
                    feinno = ""
                End If
            End If

            ' invalidboth counts nodes where both elements were present and both failed
            ' validation; a node with only one bad identifier is not counted.
            If tfRc1 And tfRc2 Then invalidboth += 1

            If IsNothing(node.SelectSingleNode("LastName")) Then
                'Skip if no last name
                skipped += 1
                Continue For
            ElseIf node.SelectSingleNode("LastName").InnerText.Trim = "" Then
                'Skip if no last name
                skipped += 1
                Continue For
            End If

            ' This general Id default is replaced below by the one for the chosen form type, since
            ' each of the four types the combo and the file mapping can produce has its own Case.
            iddef = AppState.Company.GetProperty("Recipients", "Id Default", "0")
            state = AppState.Company.GetProperty("Address", "State", "")

            'Get form type
            If Me.chkRc_GetEm.Checked Then
                ' With the cross-import option the combo selection decides the type for every
                ' node. Otherwise the FormType text must be exactly MISC, DIV, INT or R, case
                ' included, and lowercase text, unknown text or no element gives Misc: "DIV"
                ' yields Div, but "div" yields Misc.
                t1099 = CType(CType(Me.cboRc_Type.SelectedItem, cListItem).Id, cEnum.Form1099Type)
            ElseIf Not IsNothing(node.SelectSingleNode("FormType")) Then
                frmtype = node.SelectSingleNode("FormType").InnerText
                If frmtype = "MISC" Then
                    t1099 = cEnum.Form1099Type.Misc
                ElseIf frmtype = "DIV" Then
                    t1099 = cEnum.Form1099Type.Div
                ElseIf frmtype = "INT" Then
                    t1099 = cEnum.Form1099Type.Int
                ElseIf frmtype = "R" Then
                    t1099 = cEnum.Form1099Type.R
                Else
                    t1099 = cEnum.Form1099Type.Misc
                End If
            Else
                t1099 = cEnum.Form1099Type.Misc
            End If

            'Determine if recipient record already exists; if not, create new recipient record
            Select Case t1099
                Case cEnum.Form1099Type.Misc
                    iddef = AppState.Company.GetProperty("Recipients", "Id Default MISC", "0")
                Case cEnum.Form1099Type.Div
                    iddef = AppState.Company.GetProperty("Recipients", "Id Default DIV", "0")
                Case cEnum.Form1099Type.Int
                    iddef = AppState.Company.GetProperty("Recipients", "Id Default INT", "0")
                Case cEnum.Form1099Type.R
                    iddef = AppState.Company.GetProperty("Recipients", "Id Default R", "0")
            End Select

            ' With neither identifier left the recipient is always new; a valid FEIN is looked up
            ' first even when a valid SSAN is also present, and only a node left with just an SSAN
            ' is looked up by SSAN. ExistsByFein and ExistsBySsan return 0 for no match.
            If ssan = "" And feinno = "" Then
                pa = New Recipient(t1099, iddef, state)
                added += 1
            ElseIf feinno <> "" Then
                existing = Recipient.ExistsByFein(feinno)
                If existing = 0 Then
                    pa = New Recipient(t1099, iddef, state)
                    added += 1
                Else
                    pa = New Recipient(existing)
                    updated += 1
                End If
            Else
                existing = Recipient.ExistsBySsan(ssan)
                If existing = 0 Then
                    pa = New Recipient(t1099, iddef, state)
                    added += 1
                Else
                    pa = New Recipient(existing)
                    updated += 1
                End If
            End If

            'Set or update form type, if form type has changed or new recipient
            If Me.chkRc_GetEm.Checked Then
                ' The form type is applied to matched recipients too, so an import can change an
                ' existing recipient's type; the rules are the same ones used for t1099 above.
                pa.FormType = CType(CType(Me.cboRc_Type.SelectedItem, cListItem).Id, cEnum.Form1099Type)
            ElseIf Not IsNothing(node.SelectSingleNode("FormType")) Then
                frmtype = node.SelectSingleNode("FormType").InnerText
                If frmtype = "MISC" Then
                    pa.FormType = cEnum.Form1099Type.Misc
                ElseIf frmtype = "DIV" Then
                    pa.FormType = cEnum.Form1099Type.Div
                ElseIf frmtype = "INT" Then
                    pa.FormType = cEnum.Form1099Type.Int
                ElseIf frmtype = "R" Then
                    pa.FormType = cEnum.Form1099Type.R
                Else
                    pa.FormType = cEnum.Form1099Type.Misc
                End If
            Else
                pa.FormType = cEnum.Form1099Type.Misc
            End If

            'Set or update personal information
            If ssan <> "" Then pa.SSAN = ssan
            If Not IsNothing(node.SelectSingleNode("FederalEIN")) Then pa.FederalEIN = node.SelectSingleNode("FederalEIN").InnerText
            ' As for employees, Status text is compared case-insensitively, and anything other
            ' than INACTIVE or ARCHIVE, or no element, sets Active.
            If Not IsNothing(node.SelectSingleNode("Status")) Then
                status = node.SelectSingleNode("Status").InnerText.ToUpper()
                If status = "INACTIVE" Then
                    pa.Status = cEnum.Status.Inactive
                ElseIf status = "ARCHIVE" Then
                    pa.Status = cEnum.Status.Archive
                Else
                    pa.Status = cEnum.Status.Active
                End If
            Else
                pa.Status = cEnum.Status.Active
            End If
            If Not IsNothing(node.SelectSingleNode("ListPosition")) Then pa.ListPosition = node.SelectSingleNode("ListPosition").InnerText
            If Not IsNothing(node.SelectSingleNode("Prefix")) Then pa.Name.Prefix = node.SelectSingleNode("Prefix").InnerText
            If Not IsNothing(node.SelectSingleNode("FirstName")) Then pa.Name.First = node.SelectSingleNode("FirstName").InnerText
            If Not IsNothing(node.SelectSingleNode("MiddleName")) Then pa.Name.Middle = node.SelectSingleNode("MiddleName").InnerText
            pa.Name.Last = node.SelectSingleNode("LastName").InnerText
            If Not IsNothing(node.SelectSingleNode("Suffix")) Then pa.Name.Suffix = node.SelectSingleNode("Suffix").InnerText
            If Not IsNothing(node.SelectSingleNode("Street1")) Then pa.Address.Street1 = node.SelectSingleNode("Street1").InnerText
            If Not IsNothing(node.SelectSingleNode("Street2")) Then pa.Address.Street2 = node.SelectSingleNode("Street2").InnerText
            If Not IsNothing(node.SelectSingleNode("City")) Then pa.Address.City = node.SelectSingleNode("City").InnerText
            If Not IsNothing(node.SelectSingleNode("State")) Then pa.Address.State = node.SelectSingleNode("State").InnerText
            If Not IsNothing(node.SelectSingleNode("PostalCode")) Then pa.Address.PostalCode = node.SelectSingleNode("PostalCode").InnerText
            If Not IsNothing(node.SelectSingleNode("IncludeCountry")) Then pa.Address.IncludeCountry = CType(node.SelectSingleNode("IncludeCountry").InnerText, Boolean)
            If Not IsNothing(node.SelectSingleNode("Country")) Then pa.Address.Country = node.SelectSingleNode("Country").InnerText
            If Not IsNothing(node.SelectSingleNode("DateOfBirth")) Then pa.DateOfBirth = CType(node.SelectSingleNode("DateOfBirth").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("Sex")) Then
                Dim gn As String
                ' InnerText is already a String, so the CType changes nothing; ToUpper makes the
                ' match case-insensitive, with the same M, F or empty mapping as for employees.
                gn = CType(node.SelectSingleNode("Sex").InnerText, String).ToUpper()
                If gn = "MALE" Then
                    pa.Sex = "M"
                ElseIf gn = "FEMALE" Then
                    pa.Sex = "F"
                Else
                    pa.Sex = ""
                End If
            End If
            If Not IsNothing(node.SelectSingleNode("Race")) Then pa.Race = node.SelectSingleNode("Race").InnerText
            If Not IsNothing(node.SelectSingleNode("HomePhone")) Then pa.HomePhone = node.SelectSingleNode("HomePhone").InnerText
            If Not IsNothing(node.SelectSingleNode("EmergencyPhone")) Then pa.EmergencyPhone = node.SelectSingleNode("EmergencyPhone").InnerText
            If Not IsNothing(node.SelectSingleNode("MobilePhone")) Then pa.MobilePhone = node.SelectSingleNode("MobilePhone").InnerText
            If Not IsNothing(node.SelectSingleNode("SpouseName")) Then pa.SpouseName = node.SelectSingleNode("SpouseName").InnerText
            If Not IsNothing(node.SelectSingleNode("ContactName")) Then pa.ContactName = node.SelectSingleNode("ContactName").InnerText
            If Not IsNothing(node.SelectSingleNode("EMailAddress")) Then pa.EMailAddress = node.SelectSingleNode("EMailAddress").InnerText
            If Not IsNothing(node.SelectSingleNode("Contract")) Then pa.Contract = node.SelectSingleNode("Contract").InnerText
            If Not IsNothing(node.SelectSingleNode("Account")) Then pa.Account = node.SelectSingleNode("Account").InnerText
            ' Boolean and Date elements go through CType as in ImportEmployees, so text that
            ' cannot be converted ends the whole import at this node.
            If Not IsNothing(node.SelectSingleNode("DateStart")) Then pa.DateStart = CType(node.SelectSingleNode("DateStart").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("IsTerminated")) Then pa.IsTerminated = CType(node.SelectSingleNode("IsTerminated").InnerText, Boolean)
            If Not IsNothing(node.SelectSingleNode("DateTerminated")) Then pa.DateTerminated = CType(node.SelectSingleNode("DateTerminated").InnerText, Date)
            If Not IsNothing(node.SelectSingleNode("ReasonForTermination")) Then pa.TerminationReason = node.SelectSingleNode("ReasonForTermination").InnerText
            If Not IsNothing(node.SelectSingleNode("CheckMemo")) Then pa.CkMemo = node.SelectSingleNode("CheckMemo").InnerText
            If Not IsNothing(node.SelectSingleNode("PayByJob")) Then pa.PayByJob = CType(node.SelectSingleNode("PayByJob").InnerText, Boolean)
            If Not IsNothing(node.SelectSingleNode("Frequency")) Then pa.Frequency = CType(node.SelectSingleNode("Frequency").InnerText, cEnum.Frequency)

            ' Custom fields follow the employee rule: LoadCustom first, and only when at least one
            ' CustomN element exists.
            If Not IsNothing(node.SelectSingleNode("Custom0")) Or _
               Not IsNothing(node.SelectSingleNode("Custom1")) Or _
               Not IsNothing(node.SelectSingleNode("Custom2")) Or _
               Not IsNothing(node.SelectSingleNode("Custom3")) Or _
               Not IsNothing(node.SelectSingleNode("Custom4")) Or _
               Not IsNothing(node.SelectSingleNode("Custom5")) Or _
               Not IsNothing(node.SelectSingleNode("Custom6")) Or _
               Not IsNothing(node.SelectSingleNode("Custom7")) Then

                pa.LoadCustom()
                If Not IsNothing(node.SelectSingleNode("Custom0")) Then pa.Custom0 = node.SelectSingleNode("Custom0").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom1")) Then pa.Custom1 = node.SelectSingleNode("Custom1").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom2")) Then pa.Custom2 = node.SelectSingleNode("Custom2").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom3")) Then pa.Custom3 = node.SelectSingleNode("Custom3").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom4")) Then pa.Custom4 = node.SelectSingleNode("Custom4").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom5")) Then pa.Custom5 = node.SelectSingleNode("Custom5").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom6")) Then pa.Custom6 = node.SelectSingleNode("Custom6").InnerText
                If Not IsNothing(node.SelectSingleNode("Custom7")) Then pa.Custom7 = node.SelectSingleNode("Custom7").InnerText

            End If

            If Not IsNothing(node.SelectSingleNode("Notes")) Then pa.Notes = node.SelectSingleNode("Notes").InnerText

            'Set or add Direct Deposit accounts
            childnodes = node.SelectNodes("./DirectDeposit")
            ' Direct deposit entries are merged by the employee rules: both numbers required,
            ' matched on trimmed values, -1 rate for BALANCE or unusable text, Credit and active
            ' by default.
            For Each childnode In childnodes
                If Not IsNothing(childnode.SelectSingleNode("BankRoutingNumber")) And _
                   Not IsNothing(childnode.SelectSingleNode("Account")) Then
                    tfDd = False
                    For Each dda In pa.DDAL
                        If dda.BankACH = childnode.SelectSingleNode("BankRoutingNumber").InnerText.Trim And _
                           dda.Account = childnode.SelectSingleNode("Account").InnerText.Trim Then
                            dd = dda
                            tfDd = True
                            Exit For
                        End If
                    Next
                    If Not tfDd Then dd = New DirectDepositEntry(pa.Id)
                    dd.Status = cEnum.Status.Active
                    If IsNothing(childnode.SelectSingleNode("ListPosition")) Then
                        dd.ListPosition = 0
                    Else
                        dd.ListPosition = CType(childnode.SelectSingleNode("ListPosition").InnerText, Integer)
                    End If
                    dd.BankACH = childnode.SelectSingleNode("BankRoutingNumber").InnerText
                    dd.Account = childnode.SelectSingleNode("Account").InnerText
                    If IsNothing(childnode.SelectSingleNode("Calculation")) Then
                        dd.Calculation = cEnum.DDCalculation.Amount
                    ElseIf childnode.SelectSingleNode("Calculation").InnerText.ToUpper = "PERCENT" Then
                        dd.Calculation = cEnum.DDCalculation.Percent
                    Else
                        dd.Calculation = cEnum.DDCalculation.Amount
                    End If
                    If IsNothing(childnode.SelectSingleNode("Rate")) Then
                        dd.Rate = -1D
                    ElseIf childnode.SelectSingleNode("Rate").InnerText.ToUpper = "BALANCE" Then
                        dd.Rate = -1D
                    ElseIf IsNumeric(childnode.SelectSingleNode("Rate").InnerText) Then
                        dd.Rate = CType(childnode.SelectSingleNode("Rate").InnerText, Decimal)
                    Else
                        dd.Rate = -1D
                    End If
                    If IsNothing(childnode.SelectSingleNode("TransactionCode")) Then
                        dd.TransactionCode = cEnum.DDTransactionCode.Credit
                    Else
                        dd.TransactionCode = CType(childnode.SelectSingleNode("TransactionCode").InnerText, cEnum.DDTransactionCode)
                    End If
                    If IsNothing(childnode.SelectSingleNode("IsActive")) Then
                        dd.IsActive = True
                    Else
                        dd.IsActive = CType(childnode.SelectSingleNode("IsActive").InnerText, Boolean)
                    End If
                    If Not tfDd Then pa.DDAL.Add(dd)
                End If
            Next

            ' Recipients have no education list; Save runs once for every node that reaches this
            ' point.
            pa.Save()

        Next

        AppState.MainForm.ProgressEnd()

        Dim tm As String

        ' The summary wording follows the employee import, with the noid and invalidboth lines in
        ' place of the SSAN ones.
        If added = 0 Then
            tm = "No new recipients were added."
        ElseIf added = 1 Then
            tm = "One new recipient was added."
        Else
            tm = CType(added, String) & " recipients were added."
        End If

        tm = tm & vbNewLine

        If updated = 0 Then
            tm = tm & "No recipients were updated."
        ElseIf updated = 1 Then
            tm = tm & "One recipient was updated."
        Else
            tm = tm & CType(updated, String) & " recipients were updated."
        End If

        tm = tm & vbNewLine

        If skipped = 1 Then
            tm = tm & "One record was skipped because it contains no last name." & vbNewLine
        ElseIf skipped > 1 Then
            tm = tm & CType(skipped, String) & " records were skipped because they contain no last name." & vbNewLine
        End If

        If noid = 1 Then
            tm = tm & "One record was skipped because it contains no social security number or federal EIN." & vbNewLine
        ElseIf noid > 1 Then
            tm = tm & CType(noid, String) & " records were skipped because they contain no social security number or federal EIN." & vbNewLine
        End If

        If invalidboth = 1 Then
            tm = tm & "One record was skipped because it contains both an invalid social security number and federal EIN." & vbNewLine
        ElseIf invalidboth > 1 Then
            tm = tm & CType(invalidboth, String) & " records were skipped because they contain both invalid social security numbers and federal EINs." & vbNewLine
        End If

        If limit = 1 Then
            tm = tm & "One record was skipped because the maximum number of recipients would be exceeded." & vbNewLine
        ElseIf limit > 1 Then
            tm = tm & CType(limit, String) & " records were skipped because the maximum number of recipients would be exceeded." & vbNewLine
        End If

        Cursor.Current = Cursors.Default
        System.Windows.Forms.MessageBox.Show(tm, _
                                             "Import Form 1099 Recipient Data", _
                                             MessageBoxButtons.OK, _
                                             MessageBoxIcon.Information)

    End Sub


    ' Read Address
    '================================================================================
    Private Function imAddress(ByVal nd As System.Xml.XmlNode, ByVal ad As cAddress) As cAddress

        ' Copies the address elements present in nd onto ad, leaving fields for absent elements as
        ' they were, and returns the same ad object it was given; IncludeCountry text that is not
        ' a valid Boolean makes the conversion throw.
        If Not IsNothing(nd.SelectSingleNode("Street1")) Then ad.Street1 = nd.SelectSingleNode("Street1").InnerText
        If Not IsNothing(nd.SelectSingleNode("Street2")) Then ad.Street2 = nd.SelectSingleNode("Street2").InnerText
        If Not IsNothing(nd.SelectSingleNode("City")) Then ad.City = nd.SelectSingleNode("City").InnerText
        If Not IsNothing(nd.SelectSingleNode("State")) Then ad.State = nd.SelectSingleNode("State").InnerText
        If Not IsNothing(nd.SelectSingleNode("PostalCode")) Then ad.PostalCode = nd.SelectSingleNode("PostalCode").InnerText
        If Not IsNothing(nd.SelectSingleNode("IncludeCountry")) Then ad.IncludeCountry = CType(nd.SelectSingleNode("IncludeCountry").InnerText, Boolean)
        If Not IsNothing(nd.SelectSingleNode("Country")) Then ad.Country = nd.SelectSingleNode("Country").InnerText

        Return ad

    End Function


    ' Close
    '================================================================================
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click
        ' Close raises the Closing event, so settings are saved through cmd_Save on this path as
        ' well.
        Me.Close()
    End Sub


    ' Check Box Changed
    '================================================================================
    Private Sub chkRc_GetEm_CheckedChanged(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles chkRc_GetEm.CheckedChanged
        ' The form type combo and its label are usable only while employees are imported as
        ' recipients, the only case in which ImportRecipients reads the combo.
        Me.lblRc_Type.Enabled = Me.chkRc_GetEm.Checked
        Me.cboRc_Type.Enabled = Me.chkRc_GetEm.Checked
    End Sub


    ' Form Closing
    '================================================================================
    Private Sub frmIm_Employees_Closing(ByVal sender As Object, _
                                        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves settings on every close, including one started from btnClose.
        cmd_Save()
    End Sub


    ' Save
    '================================================================================
    Private Sub cmd_Save()

        ' Writes back the same keys Load reads for the current mode; the form type is saved as the
        ' selected item's Id, which relies on Load having selected an item.
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Py
                mfIm.SaveSetting("Import Employee File Spec", Me.txtFile.Text)
                mfIm.SaveSetting("Import Recipient as Employee", Me.chkEm_GetRc.Checked)
                mfIm.SaveSetting("Import Employee with No SSAN", Me.chkEm_NoSSAN.Checked)
            Case cEnum.ProgramMode.Pa
                mfIm.SaveSetting("Import Recipient File Spec", Me.txtFile.Text)
                mfIm.SaveSetting("Import Employee as Recipient", Me.chkRc_GetEm.Checked)
                mfIm.SaveSetting("Import Recipient Form Type", CType(Me.cboRc_Type.SelectedItem, cListItem).Id)
                mfIm.SaveSetting("Import Recipient with No SSAN", Me.chkRc_NoSSAN.Checked)
        End Select

    End Sub


    ' Help
    '================================================================================
    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnHelp.Click

        imHelp()

    End Sub

    ''' <summary>
    ''' Marking the event handled stops the help request from being passed on to the parent window,
    ''' so only this form's topic opens.
    ''' </summary>
    Private Sub frmIm_Employees_HelpRequested(ByVal sender As Object, _
                                              ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                              Handles MyBase.HelpRequested

        hlpevent.Handled = True
        imHelp()

    End Sub

    ''' <summary>
    ''' Opens the help topic for the current mode; in any mode other than Py or Pa nothing opens.
    ''' </summary>
    Private Sub imHelp()

        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.Py
                cGen.ShowHelpTopic(AppState.MainForm, "ImEmployee")
            Case cEnum.ProgramMode.Pa
                cGen.ShowHelpTopic(AppState.MainForm, "ImRecipient")
        End Select

    End Sub
#End Region

End Class
End Namespace
