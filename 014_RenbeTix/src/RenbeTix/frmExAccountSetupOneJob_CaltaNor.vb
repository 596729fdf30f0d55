Imports System.Data.OleDb

Imports RenbeTix.Support.cEnum

Namespace RenbeTix
    ''' <summary>
    ''' Dialog for one payroll item. The user picks a department, job code, job class or job
    ''' category (chosen by mexModifier) and types a GL account. The pick is stored as a profile
    ''' setting and on a clsExAccount, and Save writes that record. The form closes itself on OK or
    ''' Cancel.
    ''' </summary>
    Public Class frmExAccountSetupOneJob_CaltaNor

#Region " GLOBAL DATA AREA... "

        ''' <summary>
        ''' Supplies the item being set up: its category, family, id, type and title.
        ''' </summary>
        Dim mexCtl As Reports.GeneralLedgerReport2.GLController
        ''' <summary>
        ''' Created in Load once mId and mJob are known. OK updates its id and Account, then calls
        ''' Save.
        ''' </summary>
        Dim mexA As clsExAccount
        ''' <summary>
        ''' Chooses which job list is shown and which id slot of clsExAccount gets mId. Only
        ''' Department, JobCode, JobClass and JobCategory are handled.
        ''' </summary>
        Dim mexModifier As RenbeTix.Support.cEnum.ExModifier
        ''' <summary>
        ''' Holds the saved id from the profile until OK. OK then replaces it with the id of the
        ''' selected list item.
        ''' </summary>
        Dim mId As Integer                  ' the id of our selected job element
        ''' <summary>
        ''' Stays empty when the saved id matches no row in the list.
        ''' </summary>
        Dim mJob As String = ""        ' the text of our selected job element, e.g., "120 Mechanic."
        Dim mPrfl As Reports.ExportProfile                 ' the export profile
        ''' <summary>
        ''' Only pSIJ sets this, as "family:itemId". It stays unset for the net-pay and adjust
        ''' families, whose setting keys do not use it.
        ''' </summary>
        Dim mKey As String                  ' consolidated key used pull in/out JobElementSpecific data

#End Region

        ''' <summary>
        ''' pPosition is a screen point from the caller. The form opens 40 to the right of it and 20
        ''' below it. This placement holds because StartPosition is Manual in the designer.
        ''' </summary>
        Friend Sub New(ByVal pexCtl As Reports.GeneralLedgerReport2.GLController, ByVal pPosition As Point, ByVal pexModifier As RenbeTix.Support.cEnum.ExModifier, ByVal pPrfl As Reports.ExportProfile)
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

            mexCtl = pexCtl
            mexModifier = pexModifier
            Me.Top = pPosition.Y + 20
            Me.Left = pPosition.X + 40
            mPrfl = pPrfl

        End Sub

#Region " PAGE SETUP EVENTS... "

        ''' <summary>
        ''' The order of steps matters here. The pSI* call must run before clsExAccount is built,
        ''' because it fills mId, mJob and (in pSIJ) mKey, and the constructor reads them.
        ''' </summary>
        Private Sub frmExAccountSetup_CaltaNor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ' txt: handle universal export case...
            Dim sSystem As String = ""

            ' Only the C-Store profile gets its own title; every other identifier is labelled
            ' Universal. pHelp uses the same test to pick its topic.
            If mPrfl.Identifier = RenbeTix.Support.cEnum.ExIdentifier.CaltaNorCStore Then
                Me.Text = "C-Store Books GL Export Account Setup"
            Else
                Me.Text = "Universal Export Account Setup"
            End If

            lblType.Text = mexCtl.ItemType
            lblTitle.Text = mexCtl.ItemTitle

            ' INIT CONTROLS...
            If CInt(mexCtl.ItemFamily) = 501 OrElse _
               CInt(mexCtl.ItemFamily) = 500 Then
                ' Families 500 and 501 are tested by number and use the shared "Adjust" settings.
                ' eDDprtType uses the shared "NetPay" settings. Every other family gets per-item
                ' settings keyed by mKey. btnOK must send each family to the same key set, or a
                ' saved choice will not be read back.
                Call pSID()
            ElseIf mexCtl.ItemFamily = RenbeTix.Support.cEnum.ExFamily.eDDprtType Then
                Call pSIT()                         ' initialize deduction type use job list...
            Else
                Call pSIJ()                         ' initialize job cost code use job list...
            End If

            ' INIT THIS INSTANCE; INITIALIZE FROM DB; SET UP FOR CONTROL BREAK WHEN USER QUITS...
            If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then

                ' The chosen id goes into the argument slot for the modifier's dimension, in the
                ' order department, job code, job class, job category. The other three slots get
                ' 1. For example, JobClass with mId 7 passes 1, 1, 7, 1.
                Select Case mexModifier
                    Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payables, mexCtl.ItemFamily, mexCtl.IdItem, mJob, mId, 1, 1, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobCode
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payables, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, mId, 1, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobClass
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payables, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, 1, mId, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payables, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, 1, 1, mId)
                End Select

            Else

                ' Any category other than Payables is treated as Payroll. This matches the Pa/Py
                ' split in the load methods and in btnOK.
                Select Case mexModifier
                    Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payroll, mexCtl.ItemFamily, mexCtl.IdItem, mJob, mId, 1, 1, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobCode
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payroll, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, mId, 1, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobClass
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payroll, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, 1, mId, 1)
                    Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                        mexA = New clsExAccount(mPrfl.Identifier, RenbeTix.Support.cEnum.ExCategory.Payroll, mexCtl.ItemFamily, mexCtl.IdItem, mJob, 1, 1, 1, mId)
                End Select

            End If


            ' mexA is only created for the four modifiers above. With any other modifier it is
            ' Nothing here.
            txtAccount.Text = mexA.Account

            ' A modifier outside these four leaves sSystem empty and the title unchanged.
            Select Case mexModifier
                Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                    sSystem = " by Department"
                Case RenbeTix.Support.cEnum.ExModifier.JobCode
                    sSystem = " by Job Code"
                Case RenbeTix.Support.cEnum.ExModifier.JobClass
                    sSystem = " by Job Class"
                Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                    sSystem = " by Job Category"
            End Select
            Me.Text = Me.Text & sSystem

        End Sub

        ''' <summary>
        ''' Writes the choice and closes. The setting key written must be the one the load method
        ''' read for this family and category. For example, Payables, Universal, eDDprtType and
        ''' JobCode read and write "J1 NetPay PaAcct".
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

            ' The load methods select index 0 whenever the list has rows, but an empty list
            ' leaves nothing selected, and then mId keeps the id read in Load.
            If cboUseJob.SelectedItem IsNot Nothing Then
                mId = CType(cboUseJob.SelectedItem, cListItem).Id
            End If

            If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then

                ' Only the Universal profile records the chosen id. For other profiles only the
                ' account text below is saved, and mexA keeps the id it was built with in Load.
                If mPrfl.Identifier = RenbeTix.Support.cEnum.ExIdentifier.Universal Then
                    If mexCtl.ItemFamily = RenbeTix.Support.cEnum.ExFamily.eDDprtType Then
                        Select Case mexModifier
                            ' save payable...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                ' The id is written as a decimal string, the form the load methods
                                ' parse back with CType.
                                mPrfl.WriteSetting("Dp NetPay PaAcct", CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1 NetPay PaAcct", CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2 NetPay PaAcct", CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3 NetPay PaAcct", CStr(mId))
                                mexA.IdJ3 = mId
                        End Select

                    ElseIf CInt(mexCtl.ItemFamily) = 501 OrElse _
                           CInt(mexCtl.ItemFamily) = 500 Then

                        Select Case mexModifier
                            ' save payable...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                mPrfl.WriteSetting("Dp Adjust PaAcct", CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1 Adjust PaAcct", CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2 Adjust PaAcct", CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3 Adjust PaAcct", CStr(mId))
                                mexA.IdJ3 = mId
                        End Select
                    Else
                        ' mKey keeps these settings per item. For example, family 3 and item 42
                        ' give "DpAcctPa:3:42".
                        Select Case mexModifier
                            ' save payable...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                mPrfl.WriteSetting("DpAcctPa:" & mKey, CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1AcctPa:" & mKey, CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2AcctPa:" & mKey, CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3AcctPa:" & mKey, CStr(mId))
                                mexA.IdJ3 = mId
                        End Select

                    End If

                End If

            Else

                ' now we're entering a payroll expense account...

                If mPrfl.Identifier = RenbeTix.Support.cEnum.ExIdentifier.Universal Then
                    ' Same three key sets as the payables branch, with "Py" in place of "Pa".
                    If mexCtl.ItemFamily = RenbeTix.Support.cEnum.ExFamily.eDDprtType Then
                        Select Case mexModifier
                            ' save payable...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                mPrfl.WriteSetting("Dp NetPay PyAcct", CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1 NetPay PyAcct", CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2 NetPay PyAcct", CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3 NetPay PyAcct", CStr(mId))
                                mexA.IdJ3 = mId
                        End Select

                    ElseIf CInt(mexCtl.ItemFamily) = 501 OrElse _
                           CInt(mexCtl.ItemFamily) = 500 Then

                        Select Case mexModifier
                            ' save payable...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                mPrfl.WriteSetting("Dp Adjust PyAcct", CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1 Adjust PyAcct", CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2 Adjust PyAcct", CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3 Adjust PyAcct", CStr(mId))
                                mexA.IdJ3 = mId
                        End Select
                    Else
                        Select Case mexModifier
                            ' save payables...
                            Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode
                                mPrfl.WriteSetting("DpAcctPy:" & mKey, CStr(mId))
                                mexA.IdDp = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCode
                                mPrfl.WriteSetting("J1AcctPy:" & mKey, CStr(mId))
                                mexA.IdJ1 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobClass
                                mPrfl.WriteSetting("J2AcctPy:" & mKey, CStr(mId))
                                mexA.IdJ2 = mId
                            Case RenbeTix.Support.cEnum.ExModifier.JobCategory
                                mPrfl.WriteSetting("J3AcctPy:" & mKey, CStr(mId))
                                mexA.IdJ3 = mId
                        End Select

                    End If


                End If


            End If

            ' common to all subs...
            mexA.Account = txtAccount.Text
            ' Runs for every category and profile, after any id update above. The stored record
            ' therefore carries the new account text together with whichever id mexA holds.
            mexA.Save()

            Me.Close()

        End Sub

        ''' <summary>
        ''' Nothing is written here, so the profile setting and the record keep their earlier
        ''' values. Esc also lands here, because btnCancel is the form's CancelButton.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

            Me.Close()

        End Sub

#End Region

#Region " JOB ACCOUNT LOAD METHODS... "

        ''' <summary>
        ''' Loads the chosen list for families 500 and 501. The saved id comes from one profile
        ''' setting shared by every item in these families. It defaults to 1 when none is saved.
        ''' </summary>
        Private Sub pSID()
            ' init session time account Dept/Job use combo box...
            Dim oOleDbCommand As OleDbCommand
            Dim oOleDbDataReader As OleDbDataReader
            Dim i As Integer
            Dim sSQL As String

            Select Case mexModifier

                Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode

                    ' CType throws if the stored setting is not a whole number.
                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("Dp Adjust PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("Dp Adjust PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get department list...
                    sSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"

                    ' Runs on the shared company connection. The reader is closed before the
                    ' selection loop, which frees the connection for the next query.
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    ' Clearing first keeps rows from an earlier load from staying in the list.
                    cboUseJob.Items.Clear()
                    While oOleDbDataReader.Read()
                        ' Title and Id must both be non-null, because CStr and CInt throw on
                        ' DBNull. Rows keep their ListPosition order, and the combo shows each
                        ' item's Display text.
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    ' initialize selected element in the combo box, given mId...
                    For i = 0 To cboUseJob.Items.Count - 1
                        ' Each miss resets the selection to index 0. So a saved id that is not in
                        ' the list leaves the first row selected, mId unchanged and mJob empty.
                        ' With no rows the loop never runs and SelectedIndex stays -1.
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be in this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCode

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1 Adjust PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1 Adjust PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If


                    ' get job code list...
                    sSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobClass

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2 Adjust PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2 Adjust PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCategory

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3 Adjust PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3 Adjust PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

            End Select

        End Sub

        ''' <summary>
        ''' Same steps as pSID, but for eDDprtType, reading the shared "NetPay" settings instead of
        ''' "Adjust".
        ''' </summary>
        Private Sub pSIT()
            ' init session time account Dept/Job use combo box...
            Dim oOleDbCommand As OleDbCommand
            Dim oOleDbDataReader As OleDbDataReader
            Dim i As Integer
            Dim sSQL As String

            Select Case mexModifier

                Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("Dp NetPay PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("Dp NetPay PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get department list...
                    sSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"

                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()
                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    ' initialize selected element in the combo box, given mId...
                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be in this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCode

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1 NetPay PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1 NetPay PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job code list...
                    sSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"

                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobClass

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2 NetPay PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2 NetPay PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCategory

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3 NetPay PaAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3 NetPay PyAcct", "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

            End Select

        End Sub

        ''' <summary>
        ''' Same pattern for all other families, except the settings are per item. mKey is built
        ''' first so that each setting name carries the family and the item id.
        ''' </summary>
        Private Sub pSIJ()
            ' init account accumulator Dept/Job use combo box...
            Dim oOleDbCommand As OleDbCommand
            Dim oOleDbDataReader As OleDbDataReader
            Dim i As Integer
            Dim sSQL As String

            ' For example, family 3 and IdItem 42 give "3:42". The family is written as its
            ' integer value.
            mKey = CType(mexCtl.ItemFamily, Integer) & ":" & mexCtl.IdItem

            Select Case mexModifier

                Case RenbeTix.Support.cEnum.ExModifier.DepartmentCode

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("DpAcctPa:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("DpAcctPy:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get department list...
                    sSQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"

                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()
                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    ' initialize selected element in the combo box, given mId...
                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be in this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCode

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1AcctPa:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J1AcctPy:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job code list...
                    sSQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)

                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobClass

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2AcctPa:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J2AcctPy:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

                Case RenbeTix.Support.cEnum.ExModifier.JobCategory

                    If mexCtl.Category = RenbeTix.Support.cEnum.ExCategory.Payables Then
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3AcctPa:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    Else
                        ' get the pa adjst payable:descriptor...elt value...
                        mId = CType(mPrfl.ReadSetting("J3AcctPy:" & mKey, "1"), Integer)            ' ddex identifier (adjusts or net autos)
                    End If

                    ' get job class list...
                    sSQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
                    oOleDbCommand = New OleDbCommand(sSQL, Reports.AppState.Company.Connection)
                    oOleDbDataReader = oOleDbCommand.ExecuteReader()

                    ' now we load the combo box...
                    cboUseJob.DisplayMember = "Display"
                    cboUseJob.Items.Clear()

                    While oOleDbDataReader.Read()
                        cboUseJob.Items.Add(New cListItem(CStr(oOleDbDataReader.Item("Title")), CInt(oOleDbDataReader.Item("Id"))))
                    End While
                    oOleDbDataReader.Close()

                    For i = 0 To cboUseJob.Items.Count - 1
                        If (CType(cboUseJob.Items(i), cListItem).Id = mId) Then
                            cboUseJob.SelectedIndex = i
                            mJob = CType(cboUseJob.Items(i), cListItem).Display
                            Exit For
                        Else        ' first time in, mAccount may not be on this list...
                            cboUseJob.SelectedIndex = 0
                        End If
                    Next i

            End Select

        End Sub

#End Region

        Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

            pHelp()


        End Sub

        ''' <summary>
        ''' F1 on the form arrives here. Setting Handled stops further default handling of the
        ''' request, so only this topic opens.
        ''' </summary>
        Private Sub frmExAccountSetup_CaltaNor_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

            ' clean up the event for the control...
            hlpevent.Handled = True

            ' and call the help here...
            pHelp()

        End Sub

        ''' <summary>
        ''' The topic follows the same profile test as the form title.
        ''' </summary>
        Private Sub pHelp()

            If mPrfl.Identifier = RenbeTix.Support.cEnum.ExIdentifier.CaltaNorCStore Then
                RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExCaltaNorSolutions_Setup")
            Else
                RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup")
            End If

        End Sub

    End Class
End Namespace
