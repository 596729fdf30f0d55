' Sets up the invoicing module and opens its forms. The constructors store either the core object
' or the program object in shared InvoiceCommon fields, and every other method reads from them.
' The Show methods need fu_Core, the common table methods need fo_Program, and the company methods
' use fu_Core.Co. Click events from the invoice list and setup forms are raised again from this
' class, so callers subscribe here instead of to the forms. The database methods create, fill,
' copy and drop two groups of tables: common tables on the program connection and company tables
' through the company command. Master items must be transferred first, because the default and
' company item transfers look up each IdMaster through the UId alternate key written during the
' master transfer.
Imports App.Invoicing

Namespace RenbeTix.Invoice

''' <summary>
''' The only instance fields are the two WithEvents form references. Connection and core state live
''' in InvoiceCommon, which is reached by type name, so every instance of this class works against
''' the same program and core objects.
''' </summary>
Public Class cInvoice

    '**************************************************************************
    '   Service Bureau records
    '**************************************************************************
    '   aGraphic:
    '       Primary Key
    '       Id
    '
    '   aInMasterItem:          Master, Template for Co items                       
    '       Primary Key
    '       Id
    '       ListPosition:       Order in which to print item unless sorting
    '       Calculation:
    '       Description VARCHAR(166)
    '
    '   aInDefaultItem          Defines items in new invoices
    '       Primary Key
    '       Id
    '       IdMaster Int, Id of item in InMasterItem
    '       ListPosition
    '       Calculation
    '**************************************************************************************************

#Region " Raise Core Events Members and Update Event Methods "

    ''' <summary>
    ''' Each of these is raised by the matching handler below when the list form fires its own event
    ''' of the same name. The Id reaches subscribers unchanged, so they never need a reference to
    ''' the form.
    ''' </summary>
    Public Event Display_Click(ByVal Id As Integer)
    Public Event Print_Click(ByVal Id As Integer)
    Public Event Post_Click(ByVal Id As Integer)
    Public Event Email_Click(ByVal Id As Integer)
    ''' <summary>
    ''' Carries no Id because either the list form or the setup form can raise it, and LayoutClick
    ''' forwards both through this one event.
    ''' </summary>
    Public Event Layout_Click()

#End Region

#Region " Selection WithEvents Property "
    '***************************************************************************
    '
    '   Selection WithEvents Property
    '
    '***************************************************************************

    Private WithEvents mf_Sel As InvoiceListForm
    ''' <summary>
    ''' Both are WithEvents so the Handles clauses below follow whichever instance is currently
    ''' assigned. Assigning a new form in ShowSel or ShowSetup detaches the handlers from the
    ''' previous instance and attaches them to the new one.
    ''' </summary>
    Private WithEvents mf_Setup As InvoiceSetupForm

#End Region

#Region " Constructors "
    '**********************************************************************************************
    '****************************   Constructors   ************************************************
    '**********************************************************************************************

    Public Sub New(ByVal au_Core As RenbeTix.Common.CoreType)
        ' Writes the core into the shared InvoiceCommon field, so a later construction replaces
        ' the value every instance reads. The Show methods read fu_Core.fPrimary, and the company
        ' table methods read fu_Core.Co, so they expect this constructor to have run.
        MyBase.New()
        InvoiceCommon.fu_Core = au_Core

    End Sub

    ''' <summary>
    ''' Writes the program object into the shared field that AddCommonTables, the Fill methods,
    ''' TransferMasterData, TransferDefaultData and RemoveCommonData all read for their connection.
    ''' A later construction replaces it for every instance.
    ''' </summary>
    Public Sub New(ByVal ao_Program As RenbeTix.Common.cProgram)
        MyBase.New()
        InvoiceCommon.fo_Program = ao_Program

    End Sub

#End Region

#Region "Show Methods"

    Public Sub ShowServiceBureauSetup()
        ' The form is held only in a local variable, so no events from it reach this class. Each
        ' call opens a new, non-modal instance inside the primary MDI window.
        Dim form As frmInServiceBureauSetup = New frmInServiceBureauSetup
        form.MdiParent = InvoiceCommon.fu_Core.fPrimary
        form.Show()

    End Sub

    Public Sub ShowMasterItemSel()
        ' Works like ShowServiceBureauSetup. Each call adds another independent child window, and
        ' its events are not relayed.
        Dim form As frmInMasterItemSel = New frmInMasterItemSel
        form.MdiParent = InvoiceCommon.fu_Core.fPrimary
        form.Show()

    End Sub

    Public Sub ShowDefaultSetup()
        ' Works like the other local-form Show methods: a new non-modal MDI child on each call,
        ' with no event wiring to this class.
        Dim Form As frmInDefaultSetup = New frmInDefaultSetup
        Form.MdiParent = InvoiceCommon.fu_Core.fPrimary
        Form.Show()

    End Sub

    Public Sub ShowSetup()
        '
        '   Purpose:    Instantiate WithEvent form variable and display form
        '
        '****************************************************************************

        mf_Setup = New InvoiceSetupForm
        ' Assigning mf_Setup on the line above moves the Layout_Click handler to this new
        ' instance. A setup form opened by an earlier call stays open, but its Layout_Click no
        ' longer reaches this class.
        mf_Setup.MdiParent = InvoiceCommon.fu_Core.fPrimary
        mf_Setup.Show()

    End Sub

    Public Sub ShowSel()
        '
        '   Purpose:    Instantiate WithEvent form variable and display form
        '
        '****************************************************************************

        mf_Sel = New InvoiceListForm
        ' As with ShowSetup, the newly assigned mf_Sel is the only list form whose Display, Print,
        ' Post, Email and Layout clicks are relayed. Any list form opened earlier stays open but
        ' becomes silent here.
        mf_Sel.MdiParent = InvoiceCommon.fu_Core.fPrimary
        mf_Sel.Show()

    End Sub

#End Region

#Region " Event Methods  "

    ''' <summary>
    ''' Relays the list form's request. The Id is passed through without any lookup or check, so a
    ''' zero or invalid Id from the form reaches subscribers as is.
    ''' </summary>
    Public Sub DisplayClick(ByVal Id As Integer) Handles mf_Sel.Display_Click
        RaiseEvent Display_Click(Id)

    End Sub

    ''' <summary>
    ''' Same pass-through pattern as DisplayClick, for the print request.
    ''' </summary>
    Public Sub PrintClick(ByVal Id As Integer) Handles mf_Sel.Print_Click
        RaiseEvent Print_Click(Id)

    End Sub

    ''' <summary>
    ''' Same pass-through pattern as DisplayClick, for the post request.
    ''' </summary>
    Public Sub PostClick(ByVal Id As Integer) Handles mf_Sel.Post_Click
        RaiseEvent Post_Click(Id)

    End Sub

    ''' <summary>
    ''' Same pass-through pattern as DisplayClick, for the email request.
    ''' </summary>
    Public Sub EmailClick(ByVal Id As Integer) Handles mf_Sel.Email_Click
        RaiseEvent Email_Click(Id)

    End Sub

    ''' <summary>
    ''' A single handler is listed for both forms' events, so subscribers receive the same
    ''' Layout_Click whichever form raised it and cannot tell the sources apart.
    ''' </summary>
    Public Sub LayoutClick() Handles mf_Sel.Layout_Click, mf_Setup.Layout_Click
        RaiseEvent Layout_Click()

    End Sub

#End Region

#Region " Common Database Maintenance "
    '******************************************************************
    '   Common Database Methods
    '******************************************************************

    Public Sub AddCommonTables()

        ' All three CREATE TABLE statements share one Try. A failing CREATE, for instance on a
        ' table that already exists, ends the block, so the tables after it are not attempted on
        ' that call, and the Catch discards the error.
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim ls_SQL As String

        Try
            ' Opening a connection that is already open throws. That lands in the Catch, and no
            ' table is created.
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            '--------------------------------------------------------------------
            'Create aInMasterItem
            ls_SQL = "CREATE TABLE aInMasterItem "
            ' The scales fix stored precision. Quantity keeps 4 decimal places and up to 8 integer
            ' digits, Rate keeps 6 places and up to 6 integer digits, and Amount keeps 2 places
            ' and up to 10 integer digits. For example, 12.5 hours at 37.123456 stores exactly,
            ' but a rate of 1234567.5 does not fit DECIMAL(12,6). UId is the alternate key that
            ' GetMasterId searches. TransferMasterData fills it from the source item Id, and
            ' FillMasterItems sets it to 0.
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "UId                 INT, "
            ls_SQL &= "Description         VARCHAR(166), "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "Status              TINYINT, "
            ls_SQL &= "Calculation         INT, "
            ls_SQL &= "Quantity            DECIMAL(12,4), "
            ls_SQL &= "Rate                DECIMAL(12,6), "
            ls_SQL &= "Amount              DECIMAL(12,2), "
            ls_SQL &= "IncludeIfZero       BIT, "
            ls_SQL &= "IncludeQuantity     BIT, "
            ls_SQL &= "IncludeRate         BIT, "
            ls_SQL &= "ApplyAsCredit       BIT, "
            ls_SQL &= "CanEditDescription  BIT, "
            ls_SQL &= "ApplyToTotal        BIT) "

            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()
            '--------------------------------------------------------------------
            'Create aInDefaultItem
            ls_SQL = "CREATE TABLE aInDefaultItem "
            ' Uses the same calculation and flag columns as aInMasterItem, but has no UId,
            ' Description or Status. IdMaster is a plain INT with no REFERENCES clause, so the
            ' database does not check it against aInMasterItem Ids.
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdMaster            INT, "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "Calculation         INT, "
            ls_SQL &= "Quantity            DECIMAL(12,4), "
            ls_SQL &= "Rate                DECIMAL(12,6), "
            ls_SQL &= "Amount              DECIMAL(12,2), "
            ls_SQL &= "IncludeIfZero       BIT, "
            ls_SQL &= "IncludeQuantity     BIT, "
            ls_SQL &= "IncludeRate         BIT, "
            ls_SQL &= "ApplyAsCredit       BIT, "
            ls_SQL &= "CanEditDescription  BIT, "
            ls_SQL &= "ApplyToTotal        BIT) "

            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()
            '--------------------------------------------------------------------
            'Create aGraphic
            ls_SQL = "CREATE TABLE aGraphic "
            ' Holds binary images keyed by a short Tag of up to 20 characters. TransferMasterData
            ' adds the bureau logo here under the tag "Bureau Logo".
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "Tag                 VARCHAR(20), "
            ls_SQL &= "Graphic             IMAGE)"
            lo_Cmd.CommandText = ls_SQL
            lo_Cmd.ExecuteNonQuery()

        Catch loEx As Exception
            'Ignore error
        Finally
            ' Runs whether or not a statement failed, so the shared program connection is not left
            ' open. The State check keeps Close from being called when Open itself failed.
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub

    Public Sub FillMasterItems()
        'Some apps need to see examples in Master Items when templates are selected
        '   Defaults are copied from Master Items
        '
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim loDA As OleDb.OleDbDataAdapter
        Dim loCb As OleDb.OleDbCommandBuilder
        Dim lr_Master As DataRow

        ' Adds a fixed set of fifteen master rows to whatever aInMasterItem already holds. Nothing
        ' compares them with existing rows, so running this twice inserts every row twice.
        Try
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            ' SELECT * gives the command builder the full column list for its generated INSERT.
            ' The rows that Fill loads stay Unchanged, so Update sends only the rows added below.
            lo_Cmd.CommandText = "SELECT * FROM aInMasterItem"

            loDA = New OleDb.OleDbDataAdapter
            loDA.SelectCommand = lo_Cmd

            ' Not read again, but it must exist before Update. Creating it attaches the generated
            ' INSERT command to loDA.
            loCb = New OleDb.OleDbCommandBuilder(loDA)
            Dim lt_Master As New DataTable
            loDA.Fill(lt_Master)
            lr_Master = lt_Master.NewRow()
            '----------------------------------------
            'Period Beginning and Ending items required to be in table
            '   New records are always available
            lr_Master = lt_Master.NewRow()
            ' Every row added here has UId 0. A GetMasterId lookup for 0 therefore matches several
            ' rows and returns whichever comes first.
            lr_Master("UId") = 0
            lr_Master("Description") = "Period Covered: "
            ' ListPosition runs 0 to 14 across the fifteen rows, in the order they are added. If
            ' identity numbering on an empty table starts at 1, Update inserts them as Ids 1 to 15
            ' in that order. Under that numbering, FillDefaultItems' IdMaster 1 is this Period
            ' Covered row, 4 is Balance Brought Forward, 6 is Basic Service, 7 is Payroll Records
            ' Processed, 14 is Blank Line and 15 is Payment Received.
            lr_Master("ListPosition") = 0
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.NoCalc
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            ' The three period rows and the blank row set IncludeIfZero and leave ApplyToTotal
            ' off. The balance, charge, credit and payment rows do the reverse: IncludeIfZero is
            ' off and ApplyToTotal is on.
            lr_Master("IncludeIfZero") = True
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = False
            lt_Master.Rows.Add(lr_Master)

            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Period Beginning: "
            lr_Master("ListPosition") = 1
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' The beginning and ending rows use the plain Mdy calculations. TransferMasterData
            ' drops source items that use the Ed variants.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.ItemBsBeginningPeriodMdy
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = True
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = False
            lt_Master.Rows.Add(lr_Master)

            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Period Ending:  "
            lr_Master("ListPosition") = 2
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.ItemBsEndingPeriodMdy
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = True
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = False
            lt_Master.Rows.Add(lr_Master)
            '----------------------------------------
            'Balance forward record is required
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Balance Brought Forward"
            lr_Master("ListPosition") = 3
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' Balance Brought Forward uses the Previous calculation. It is the first row here that
            ' counts toward the total.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Previous
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            '----------------------------------------
            'create additional master items as required
            'The hourly rate item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Hourly Rate"
            lr_Master("ListPosition") = 4
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.ItemBsHourlyRate
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            ' IncludeQuantity and IncludeRate are both on for Hourly Rate and for the six payroll
            ' and Form 1099 count rows, and off for every other row in this list.
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'The basic service fee item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Basic Service"
            lr_Master("ListPosition") = 5
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' Basic Service counts toward the total but shows neither quantity nor rate, unlike
            ' the count-based rows that follow.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.ItemBsBasicFee
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Payroll normal recurring master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Payroll Records Processed"
            lr_Master("ListPosition") = 6
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' The six payroll and Form 1099 rows differ only in description, position and
            ' calculation code. Their flags are identical.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.PrAllExceptEx
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Payroll checks master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Payroll Checks Printed"
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("ListPosition") = 7
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.PrChkManOnly
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Payroll DD master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Payroll Direct Deposit Processed"
            lr_Master("ListPosition") = 8
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.PrDdOnly
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Form 1099 normal recurring master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Form 1099 Records Processed"
            lr_Master("ListPosition") = 9
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Pr9AllExceptEx
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Form 1099 checks master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Form 1099 Checks Printed"
            lr_Master("ListPosition") = 10
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Pr9ChkManOnly
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Form 1099 DD master item
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Form 1099 Direct Deposit Processed"
            lr_Master("ListPosition") = 11
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Pr9DdOnly
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = True
            lr_Master("IncludeRate") = True
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            'Credit
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Credit"
            lr_Master("ListPosition") = 12
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' Credit and Payment Received both use the Fixed calculation and are the only two rows
            ' with ApplyAsCredit set.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Fixed
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = True
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            '------------------------------------------------------------
            'Item list user items
            '------------------------------------------------------------
            'Blank
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "<Blank Line>"
            lr_Master("ListPosition") = 13
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            ' The blank-line row uses the Blank calculation and keeps IncludeIfZero on, so its
            ' zero amount does not hide it.
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Blank
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = True
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = False
            lr_Master("CanEditDescription") = False
            lr_Master("ApplyToTotal") = False
            lt_Master.Rows.Add(lr_Master)

            'Payment
            lr_Master = lt_Master.NewRow()
            lr_Master("UId") = 0
            lr_Master("Description") = "Payment Received"
            lr_Master("ListPosition") = 14
            lr_Master("Status") = RenbeTix.Support.cEnum.Status.Active
            lr_Master("Calculation") = RenbeTix.Support.cEnum.InCalculation.Fixed
            lr_Master("Quantity") = 0
            lr_Master("Rate") = 0
            lr_Master("Amount") = 0
            lr_Master("IncludeIfZero") = False
            lr_Master("IncludeQuantity") = False
            lr_Master("IncludeRate") = False
            lr_Master("ApplyAsCredit") = True
            ' Payment Received is the only row in this list with CanEditDescription set.
            lr_Master("CanEditDescription") = True
            lr_Master("ApplyToTotal") = True
            lt_Master.Rows.Add(lr_Master)

            ' Sends one INSERT per added row. No transaction is opened here, so an error part way
            ' leaves the earlier rows inserted, and the Catch discards the error.
            loDA.Update(lt_Master)


        Catch loEx As Exception
            'Ignore error
        Finally
            ' Closes the shared program connection after a successful Update as well as after a
            ' discarded error.
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub

    Public Sub FillDefaultItems()
        'Defaults reference the Master Items
        '
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim loDA As OleDb.OleDbDataAdapter
        Dim loCb As OleDb.OleDbCommandBuilder
        Dim lr_Def As DataRow

        ' Adds seven default rows to whatever aInDefaultItem already holds. There is no duplicate
        ' check, so a second run repeats them.
        Try
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            ' SELECT * supplies the schema the command builder needs to generate the INSERT for
            ' the added rows.
            lo_Cmd.CommandText = "SELECT * FROM aInDefaultItem"

            loDA = New OleDb.OleDbDataAdapter
            loDA.SelectCommand = lo_Cmd

            ' Not read again, but creating it gives loDA the INSERT command that Update uses.
            loCb = New OleDb.OleDbCommandBuilder(loDA)
            Dim lt_Def As New DataTable
            loDA.Fill(lt_Def)
            lr_Def = lt_Def.NewRow()

            lr_Def = lt_Def.NewRow()
            ' IdMaster values here are fixed numbers, not looked up. They match the intended
            ' master rows only when aInMasterItem received Ids 1 to 15 in FillMasterItems' order.
            ' Default ListPosition starts at 1, while master positions start at 0.
            lr_Def("IdMaster") = 1
            lr_Def("ListPosition") = 1
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.NoCalc
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = True
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = False
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            ' Master Id 14 appears twice, at positions 2 and 5, giving two blank lines around the
            ' balance and payment rows.
            lr_Def("IdMaster") = 14
            lr_Def("ListPosition") = 2
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.Blank
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = True
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = False
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            ' Uses the Previous calculation, matching the Balance Brought Forward master row.
            lr_Def("IdMaster") = 4
            lr_Def("ListPosition") = 3
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.Previous
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = False
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = True
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            lr_Def("IdMaster") = 15
            lr_Def("ListPosition") = 4
            ' Flags are written explicitly, not copied from the master row. Here IncludeIfZero is
            ' True, while FillMasterItems gives Payment Received False, so the two tables can
            ' differ for the same item.
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.Fixed
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = True
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = True
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = True
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            lr_Def("IdMaster") = 14
            lr_Def("ListPosition") = 5
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.Blank
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = True
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = False
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            ' Uses the Basic Service calculation and counts toward the total without showing
            ' quantity or rate.
            lr_Def("IdMaster") = 6
            lr_Def("ListPosition") = 6
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.ItemBsBasicFee
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = False
            lr_Def("IncludeQuantity") = False
            lr_Def("IncludeRate") = False
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = True
            lt_Def.Rows.Add(lr_Def)

            lr_Def = lt_Def.NewRow()
            ' The last default row, the payroll record count, is the only one here that shows
            ' quantity and rate.
            lr_Def("IdMaster") = 7
            lr_Def("ListPosition") = 7
            lr_Def("Calculation") = RenbeTix.Support.cEnum.InCalculation.PrAllExceptEx
            lr_Def("Quantity") = 0
            lr_Def("Rate") = 0
            lr_Def("Amount") = 0
            lr_Def("IncludeIfZero") = False
            lr_Def("IncludeQuantity") = True
            lr_Def("IncludeRate") = True
            lr_Def("ApplyAsCredit") = False
            lr_Def("CanEditDescription") = False
            lr_Def("ApplyToTotal") = True
            lt_Def.Rows.Add(lr_Def)

            '---------------------------------------------------------------
            loDA.Update(lt_Def)


        Catch loEx As Exception
            'Ignore error
        Finally
            ' Closes the connection after Update or after a discarded error, as the other common
            ' methods do.
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Copies source bureau data into the new structures in three steps on the program connection.
    ''' The first row of aInvOpt becomes Invoice settings, its LogoEmbed bytes become an aGraphic
    ''' row, and each aMasterBillItem row is saved through cInMasterItem. Run it after
    ''' AddCommonTables and before the default and company transfers. Otherwise their GetMasterId
    ''' lookups find no UId and return 0.
    ''' </summary>
    Public Sub TransferMasterData()

        'Note:   LogoEmbed is add-in Embed masterbilling mbillbasic is always done
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim loDa As OleDb.OleDbDataAdapter
        Dim larLogo() As Byte
        Dim loMI As cInMasterItem
        Dim lr_MI As DataRow
        Dim lt_MI As DataTable
        Dim loCB As OleDb.OleDbCommandBuilder

        'Read common bureau records into a datatable and then
        '   put the table into its physical table 
        Try
            lo_Cmd = New OleDb.OleDbCommand()
            loDa = New OleDb.OleDbDataAdapter
            lt_MI = New DataTable
            larLogo = Nothing
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            lo_Cmd.CommandText = "SELECT * FROM aInvOpt"

            loDa = New OleDb.OleDbDataAdapter
            loDa.SelectCommand = lo_Cmd

            lt_MI = New DataTable
            loDa.Fill(lt_MI)

            ' Only the first aInvOpt row is used. Any further rows are ignored, and an empty table
            ' writes no bureau settings at all.
            InvoiceCommon.fo_Program.Connection.Close()
            If lt_MI.Rows.Count > 0 Then
                lr_MI = lt_MI.Rows(0)
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Name", lr_MI("SerBurName"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Street1", lr_MI("Street1"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Street2", lr_MI("Street2"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau City", lr_MI("City"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau State", lr_MI("State"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Postal Code", lr_MI("PostalCode"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Telephone", lr_MI("Phone"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau FAX", lr_MI("Fax"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Email", lr_MI("EMailAddress"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Web Site", lr_MI("Internet"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Use Logo", lr_MI("UseLogo"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Logo X", lr_MI("LogoPosX"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Logo Y", lr_MI("LogoPosY"))
                ' Logo zoom is written as "100" and not read from the source row.
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Logo Zoom", "100")

                ' A nonblank FromEMail replaces the Bureau Email written above and turns Include
                ' Email on. A DBNull value counts as blank.
                If Not IsDBNull(lr_MI("FromEMail")) AndAlso CType(lr_MI("FromEMail"), String).Trim.Length > 0 Then
                    InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Email", lr_MI("FromEMail"))
                    InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Include Email", True)
                Else
                    InvoiceCommon.fo_Program.SaveSetting("Invoice", "Bureau Include Email", False)
                End If

                ' The logo is copied only when LogoEmbed holds a value. If the column holds
                ' something other than a byte array, the CType throws and the outer Catch shows
                ' the error, which also skips the master item copy.
                If Not IsDBNull(lr_MI("LogoEmbed")) Then
                    larLogo = CType(lr_MI("LogoEmbed"), Byte())
                    If Not IsNothing(larLogo) Then
                        'Logo is embedded digits in db
                        Try
                            ' Reuses the same command and adapter. The connection was closed
                            ' above, and Fill opens it for the read and closes it again, returning
                            ' it to the state it was in.
                            lo_Cmd.CommandText = "SELECT * FROM aGraphic"
                            loDa.SelectCommand = lo_Cmd
                            loCB = New OleDb.OleDbCommandBuilder(loDa)
                            lt_MI = New DataTable
                            loDa.Fill(lt_MI)
                            lr_MI = lt_MI.NewRow
                            ' A new row is added on every run, so running the transfer more than
                            ' once leaves several rows tagged "Bureau Logo".
                            lr_MI("Tag") = "Bureau Logo"
                            lr_MI("Graphic") = larLogo
                            lt_MI.Rows.Add(lr_MI)
                            ' The inner Try keeps a failed logo insert from stopping the master
                            ' item copy that follows, and its error is not shown.
                            loDa.Update(lt_MI)
                        Catch ex As Exception

                        End Try
                    End If

                End If

            End If

            ' No command builder is needed for this read, because each row is written through
            ' cInMasterItem.Save, not through adapter Update.
            lo_Cmd.CommandText = "SELECT * FROM aMasterBillItem"

            loDa = New OleDb.OleDbDataAdapter
            loDa.SelectCommand = lo_Cmd

            lt_MI = New DataTable
            loDa.Fill(lt_MI)

            ' The connection is closed here and stays closed when each Save call receives it.
            InvoiceCommon.fo_Program.Connection.Close()
            If lt_MI.Rows.Count > 0 Then
                For Each lr_MI In lt_MI.Rows
                    loMI = New cInMasterItem
                    ' The source Id becomes the alternate key UId. GetMasterId later turns source
                    ' master Ids into new aInMasterItem Ids through this column.
                    loMI.UId = lr_MI("Id")
                    loMI.Description = lr_MI("Title")
                    loMI.ListPosition = lr_MI("ListPosition")
                    loMI.Status = CType(lr_MI("Status"), RenbeTix.Support.cEnum.Status)
                    loMI.Calculation = CType(lr_MI("Calc"), RenbeTix.Support.cEnum.InCalculation)
                    ' Maps the PrChkOnUseFixed calculation with UseFixedAmt set to PrChkFixed.
                    ' With UseFixedAmt false, PrChkOnUseFixed is kept. And does not short-circuit,
                    ' so UseFixedAmt is converted for every row, and a DBNull there throws.
                    If loMI.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkOnUseFixed And _
                        CBool(lr_MI("UseFixedAmt")) Then
                        loMI.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkFixed
                    End If
                    loMI.Quantity = lr_MI("FixedCount")
                    loMI.Rate = lr_MI("Rate")
                    loMI.Amount = lr_MI("Amount")
                    loMI.IncludeIfZero = lr_MI("PrintZero")
                    loMI.IncludeQuantity = lr_MI("PrintCount")
                    loMI.IncludeRate = lr_MI("PrintRate")
                    loMI.ApplyAsCredit = lr_MI("ApplyNeg")
                    loMI.CanEditDescription = lr_MI("EditTitle")
                    ' The source flag has the opposite meaning. NoEffectTtl True gives
                    ' ApplyToTotal False, and NoEffectTtl False gives True.
                    loMI.ApplyToTotal = Not CBool(lr_MI("NoEffectTtl"))

                    Select Case loMI.Calculation
                        ' Items with these three Ed period calculations are read but not saved.
                        ' Their UId never reaches aInMasterItem, so any default or company item
                        ' that points at them gets IdMaster 0 from GetMasterId.
                        Case RenbeTix.Support.cEnum.InCalculation.ItemBsBeginningPeriodMdyEd, _
                             RenbeTix.Support.cEnum.InCalculation.ItemBsEndingPeriodMdyEd, _
                             RenbeTix.Support.cEnum.InCalculation.ItemBsOrigEndingPeriodMdyEd
                        'No longer used
                        Case Else
                            loMI.Save(InvoiceCommon.fo_Program.Connection)

                    End Select

                Next lr_MI
            End If

        Catch loex As Exception
            ' Unlike the create and fill methods, this one shows the error. Items saved before the
            ' failing row remain in aInMasterItem, and the rest are not copied.
            MessageBox.Show(loex.ToString)
        Finally
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Copies aInvOpt numbering and default invoice options into settings whose keys start with
    ''' "Default". It then converts each aDefInvItmSetup row into a cInDefaultItem, translating its
    ''' master reference through GetMasterId.
    ''' </summary>
    Public Sub TransferDefaultData()

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim loDa As OleDb.OleDbDataAdapter
        Dim loID As cInDefaultItem
        Dim lr_ID As DataRow
        Dim lt_ID As DataTable

        'Read common bureau records into a datatable and then
        '   put the table into its physical table 
        Try
            lo_Cmd = New OleDb.OleDbCommand()
            loDa = New OleDb.OleDbDataAdapter
            lt_ID = New DataTable
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            lo_Cmd.CommandText = "SELECT * FROM aInvOpt"

            loDa = New OleDb.OleDbDataAdapter
            loDa.SelectCommand = lo_Cmd

            lt_ID = New DataTable
            loDa.Fill(lt_ID)

            InvoiceCommon.fo_Program.Connection.Close()
            If lt_ID.Rows.Count > 0 Then
                lr_ID = lt_ID.Rows(0)
                ' GlbNumUse 100 becomes "Common" and 101 becomes "Company". Any other number, for
                ' example 0, becomes "None". A DBNull value makes CInt throw, and the outer Catch
                ' shows it.
                Select Case CInt(lr_ID("GlbNumUse"))
                    Case 100
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Number Option", "Common")
                    Case 101
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Number Option", "Company")
                    Case Else
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Number Option", "None")

                End Select
                ' GlbInvNum is stored as read, with no conversion.
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Last Number", lr_ID("GlbInvNum"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Master Rates", CBool(lr_ID("UseMasterOnly")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Company", CBool(lr_ID("PrintBasic")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Client", CBool(lr_ID("PrintAlterInfo")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client Name", lr_ID("ClientName"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client Street1", lr_ID("CltStreet1"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client Street2", lr_ID("CltStreet2"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client City", lr_ID("CltCity"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client State", lr_ID("CltState"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client Postal Code", lr_ID("CltPostalCode"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Terms", CBool(lr_ID("IncludeTerms")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Terms", lr_ID("InvTerms"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Memo", CBool(lr_ID("IncludeMemo")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Memo", lr_ID("InvMemo"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Contact", CBool(lr_ID("IncCoEmail")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email To", lr_ID("EMailAddress1"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email CC", lr_ID("EMailAddress2"))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Text", lr_ID("ESubMsg"))

                ' Only codes 0 to 4 write a subject style. For example, 3 becomes "Text Number
                ' Date". Any other code writes nothing, so an earlier Default Email Subject
                ' setting stays as it was.
                Select Case CInt(lr_ID("ESubject"))
                    Case 0
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Subject", "Text Only")
                    Case 1
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Subject", "Text Number")
                    Case 2
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Subject", "Text Date")
                    Case 3
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Subject", "Text Number Date")
                    Case 4
                        InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Email Subject", "Number Date")
                End Select


                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Bureau", CBool(lr_ID("UseSerBur")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Include Account", CBool(lr_ID("PrintCoNum")))
                InvoiceCommon.fo_Program.SaveSetting("Invoice", "Default Client Account", lr_ID("CompanyNumber"))

            End If

            lo_Cmd.CommandText = "SELECT * FROM aDefInvItmSetup"

            loDa = New OleDb.OleDbDataAdapter
            loDa.SelectCommand = lo_Cmd

            lt_ID = New DataTable
            loDa.Fill(lt_ID)

            ' Closing here matters. GetMasterId opens this same connection for every row, and Open
            ' on an already open connection throws, which GetMasterId turns into an IdMaster of 0.
            InvoiceCommon.fo_Program.Connection.Close()
            If lt_ID.Rows.Count > 0 Then
                For Each lr_ID In lt_ID.Rows
                    loID = New cInDefaultItem
                    ' Translates the source master Id into the new aInMasterItem Id through UId. A
                    ' source Id that was not transferred, or was dropped as an Ed calculation,
                    ' gives 0.
                    loID.IdMaster = GetMasterId(InvoiceCommon.fo_Program, CInt(lr_ID("IdMaster")))
                    loID.ListPosition = lr_ID("ListPosition")
                    loID.Calculation = CType(lr_ID("Calc"), RenbeTix.Support.cEnum.InCalculation)
                    ' Applies the same PrChkOnUseFixed to PrChkFixed remapping as the master
                    ' transfer, so the default and master items agree on the calculation code.
                    If loID.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkOnUseFixed And _
                        CBool(lr_ID("UseFixedAmt")) Then
                        loID.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkFixed
                    End If
                    loID.Quantity = lr_ID("FixedCount")
                    loID.Rate = lr_ID("Rate")
                    loID.Amount = lr_ID("Amount")
                    loID.IncludeIfZero = lr_ID("PrintZero")
                    loID.IncludeQuantity = lr_ID("PrintCount")
                    loID.IncludeRate = lr_ID("PrintRate")
                    loID.ApplyAsCredit = lr_ID("ApplyNeg")
                    loID.CanEditDescription = lr_ID("EditTitle")
                    ' Inverted the same way as for master items: NoEffectTtl True gives
                    ' ApplyToTotal False.
                    loID.ApplyToTotal = Not CBool(lr_ID("NoEffectTtl"))
                    loID.Save(InvoiceCommon.fo_Program.Connection)
                Next lr_ID
            End If

        Catch loex As Exception
            ' Default items saved before a failing row stay in place, and the rest are not copied.
            MessageBox.Show(loex.ToString)
        Finally
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub

    Public Sub RemoveCommonData()

        Dim lo_Cmd As New OleDb.OleDbCommand

        Try
            ' Removes the three common tables and then the program's Invoice settings in one Try.
            ' If any DROP fails, for instance because that table is absent, the remaining
            ' statements are skipped and the error is shown.
            InvoiceCommon.fo_Program.Connection.Open()
            lo_Cmd.Connection = InvoiceCommon.fo_Program.Connection
            lo_Cmd.CommandText = "DROP TABLE aInMasterItem"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DROP TABLE aInDefaultItem"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DROP TABLE aGraphic"
            lo_Cmd.ExecuteNonQuery()
            ' DELETE * FROM is the Jet/Access form of DELETE. Only settings in the Invoice section
            ' are removed.
            lo_Cmd.CommandText = "DELETE * FROM aSetting WHERE [Section] = 'Invoice'"
            lo_Cmd.ExecuteNonQuery()


        Catch loEx As Exception
            MessageBox.Show(loEx.ToString)

        Finally
            If InvoiceCommon.fo_Program.Connection.State = ConnectionState.Open Then
                InvoiceCommon.fo_Program.Connection.Close()
            End If
        End Try

    End Sub
#End Region

#Region " Company Table Creation "
    '*********************************************************************************************
    '
    '   Invoice Tables:
    '
    '       aIn             Parent of outstanding invoice item
    '       aInItem         Child of outstanding invoice table
    '       aInCoItem       Company item template, similar to InMasterItem
    '
    '   When migrating records such as master items, the old id is carried as the alternate id (UId).
    '       When inserting default items, the master Id is looked up using the alternate key.
    '
    '*********************************************************************************************
    Public Sub AddCoTables()
        '*********************************************************************************************
        '
        '   Purpose:    Create company tables if error not due to tables already exists
        '
        '*********************************************************************************************

        Dim ls_SQL As String

        ' Uses the company command, which this code never opens or closes, so the caller must
        ' provide it with a usable connection. Each table gets its own Try, so a problem with one
        ' does not stop the others from being attempted.
        Try
            ls_SQL = "CREATE TABLE aInCoItem "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "IdMaster            INT, "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "Calculation         INT, "
            ls_SQL &= "Quantity            DECIMAL(12,4), "
            ls_SQL &= "Rate                DECIMAL(12,6), "
            ls_SQL &= "Amount              DECIMAL(12,2), "
            ls_SQL &= "IncludeIfZero       BIT, "
            ls_SQL &= "IncludeQuantity     BIT, "
            ls_SQL &= "IncludeRate         BIT, "
            ls_SQL &= "ApplyAsCredit       BIT, "
            ls_SQL &= "CanEditDescription  BIT, "
            ls_SQL &= "ApplyToTotal        BIT) "

            InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()

        Catch ex As OleDb.OleDbException
            ' The provider's message is compared as exact text. If the table exists but the
            ' message is worded differently, the DELETE is skipped. An error raised by the DELETE
            ' itself is not caught by the next Catch and leaves the method.
            If ex.Message = "Table 'aInCoItem' already exists." Then
                'Table already exists, so empty it here
                ls_SQL = "DELETE FROM aInCoItem"
                InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
                InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            'Ignore error

        End Try
        'Parent is created before child table
        '   Create invoice table
        Try
            ' InvoiceNumber is text up to 30 characters, not a number, and Subtotal, Credit and
            ' Total keep two decimal places.
            ls_SQL = "CREATE TABLE aIn "
            ls_SQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQL &= "Status          INT, "
            ls_SQL &= "ExternalNote    VARCHAR(166), "
            ls_SQL &= "InvoiceNumber   VARCHAR(30), "
            ls_SQL &= "Suffix          VARCHAR(20), "
            ls_SQL &= "InvoiceDate     DATETIME, "
            ls_SQL &= "BeginningDate   DATETIME, "
            ls_SQL &= "EndingDate      DATETIME, "
            ls_SQL &= "InvoicePeriod   VARCHAR(30), "
            ls_SQL &= "IncludeTerms    BIT, "
            ls_SQL &= "InvoiceTerms    VARCHAR(166), "
            ls_SQL &= "IncludeMemo     BIT, "
            ls_SQL &= "InvoiceMemo     VARCHAR(166), "
            ls_SQL &= "Subtotal        DECIMAL(12,2), "
            ls_SQL &= "Credit          DECIMAL(12,2), "
            ls_SQL &= "Total           DECIMAL(12,2))"

            InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()

        Catch ex As OleDb.OleDbException
            ' On an existing database, emptying aIn also removes the matching aInItem rows through
            ' the ON DELETE CASCADE declared on aInItem.
            If ex.Message = "Table 'aIn' already exists." Then
                'Table already exists, so empty it here
                ls_SQL = "DELETE FROM aIn"
                InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
                InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            'Ignore error

        End Try
        'Invoice item table, child of aIn
        Try
            ls_SQL = "CREATE TABLE aInItem "
            ls_SQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            ' The REFERENCES clause needs aIn to exist, which is why aIn is created first. ON
            ' DELETE CASCADE removes an invoice's items when the invoice row is deleted.
            ls_SQL &= "IdIn                INT REFERENCES aIn(Id) ON DELETE CASCADE, "
            ls_SQL &= "IdMaster            INT, "
            ls_SQL &= "ListPosition        INT, "
            ls_SQL &= "Calculation         INT, "
            ' Unlike aInCoItem and aInDefaultItem, invoice items carry their own Description, so
            ' text edited on an invoice does not depend on the master row.
            ls_SQL &= "Description         VARCHAR(166), "
            ls_SQL &= "Quantity            DECIMAL(12,4), "
            ls_SQL &= "Rate                DECIMAL(12,6), "
            ls_SQL &= "Amount              DECIMAL(12,2), "
            ls_SQL &= "IncludeIfZero       BIT, "
            ls_SQL &= "IncludeQuantity     BIT, "
            ls_SQL &= "IncludeRate         BIT, "
            ls_SQL &= "ApplyAsCredit       BIT, "
            ls_SQL &= "CanEditDescription  BIT, "
            ls_SQL &= "ApplyToTotal        BIT) "

            InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()

        Catch ex As OleDb.OleDbException
            If ex.Message = "Table 'aInItem' already exists." Then
                'Table already exists, so empty it here
                ls_SQL = "DELETE FROM aInItem"
                InvoiceCommon.fu_Core.Co.Cmd.CommandText = ls_SQL
                InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            'Ignore error

        End Try

    End Sub

    ''' <summary>
    ''' Company counterpart of the bureau transfers. It reads aCoInvOpt into company settings
    ''' without the "Default" prefix, takes the last invoice number from aInvoice, and converts
    ''' aCoInvItemSetup rows into cInCoItem records. Every error is discarded.
    ''' </summary>
    Public Sub TransferCoData()

        Dim ls_SQL As String

        Dim lo_Ad As OleDb.OleDbDataAdapter
        Dim loCI As cInCoItem
        Dim lr_CI As DataRow
        Dim lt_CI As DataTable

        Try

            'Read company records into a datatable and then
            '   put the table into its physical table 
            lo_Ad = New OleDb.OleDbDataAdapter
            lt_CI = New DataTable
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "SELECT * FROM aCoInvOpt"

            lo_Ad = New OleDb.OleDbDataAdapter
            ' The adapter holds the shared company command object itself. Each later change to its
            ' CommandText therefore also changes what this adapter would run.
            lo_Ad.SelectCommand = InvoiceCommon.fu_Core.Co.Cmd

            lt_CI = New DataTable
            lo_Ad.Fill(lt_CI)

            If lt_CI.Rows.Count > 0 Then
                lr_CI = lt_CI.Rows.Item(0)
                Select Case CInt(lr_CI("GlbNumUse"))
                    Case 100
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Number Option", "Common")
                    Case 101
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Number Option", "Company")
                    Case Else
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Number Option", "None")

                End Select
                ' Picks the row with the largest Id, not the largest number. For example, if Id 5
                ' holds "A100" and Id 9 holds "A099", the saved last number is "A099". The result
                ' is kept in ls_SQL.
                InvoiceCommon.fu_Core.Co.Cmd.CommandText = "SELECT InvoiceNumber FROM aInvoice WHERE Id =(Select Max(Id)as MaxId from aInvoice)"
                Try
                    ' If aInvoice is missing, or InvoiceNumber is DBNull and cannot be cast to
                    ' String, the Catch sets "0".
                    ls_SQL = CType(InvoiceCommon.fu_Core.Co.Cmd.ExecuteScalar, String)

                Catch ex As Exception
                    ls_SQL = "0"
                End Try
                ' ExecuteScalar returns Nothing when aInvoice has no rows, and that case is also
                ' stored as "0".
                If IsNothing(ls_SQL) Then
                    ls_SQL = "0"
                End If
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Last Number", ls_SQL)
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Master Rates", CBool(lr_CI("UseMasterOnly")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Company", CBool(lr_CI("PrintBasic")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Client", CBool(lr_CI("PrintAlterInfo")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client Name", lr_CI("ClientName"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client Street1", lr_CI("Street1"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client Street2", lr_CI("Street2"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client City", lr_CI("City"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client State", lr_CI("State"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client Postal Code", lr_CI("PostalCode"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Terms", CBool(lr_CI("IncludeTerms")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Terms", lr_CI("InvTerms"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Memo", CBool(lr_CI("IncludeMemo")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Memo", lr_CI("InvMemo"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Contact", CBool(lr_CI("IncCoEmail")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email To", lr_CI("EMailAddress1"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email CC", lr_CI("EMailAddress2"))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Text", lr_CI("ESubMsg"))

                ' The same 0 to 4 subject mapping as the bureau defaults. Other codes leave the
                ' company's Email Subject setting unchanged.
                Select Case CInt(lr_CI("ESubject"))
                    Case 0
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Only")
                    Case 1
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Number")
                    Case 2
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Date")
                    Case 3
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Number Date")
                    Case 4
                        InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Number Date")
                End Select

                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Bureau", CBool(lr_CI("UseSerBur")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Include Account", CBool(lr_CI("PrintCoNum")))
                InvoiceCommon.fu_Core.Co.SaveSetting("Invoice", "Client Account", lr_CI("CompanyNumber"))

            End If

            ' Reads the company item templates. The same company command is reused, so its
            ' previous text is replaced.
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "SELECT * FROM aCoInvItemSetup"

            lo_Ad = New OleDb.OleDbDataAdapter
            lo_Ad.SelectCommand = InvoiceCommon.fu_Core.Co.Cmd

            lt_CI = New DataTable
            lo_Ad.Fill(lt_CI)

            If lt_CI.Rows.Count > 0 Then
                For Each lr_CI In lt_CI.Rows
                    loCI = New cInCoItem
                    ' Master Ids are resolved through fu_Core.Pg, not fo_Program. The lookup
                    ' therefore uses whatever program object the core holds, opening and closing
                    ' that object's connection for each row.
                    loCI.IdMaster = GetMasterId(InvoiceCommon.fu_Core.Pg, CInt(lr_CI("IdMaster")))
                    loCI.ListPosition = lr_CI("ListPosition")
                    loCI.Calculation = CType(lr_CI("Calc"), RenbeTix.Support.cEnum.InCalculation)
                    ' Same PrChkOnUseFixed to PrChkFixed remapping as the master and default
                    ' transfers.
                    If loCI.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkOnUseFixed And _
                        CBool(lr_CI("UseFixedAmt")) Then
                        loCI.Calculation = RenbeTix.Support.cEnum.InCalculation.PrChkFixed
                    End If
                    loCI.Quantity = lr_CI("FixedCount")
                    loCI.Rate = lr_CI("Rate")
                    loCI.Amount = lr_CI("Amount")
                    loCI.IncludeIfZero = lr_CI("PrintZero")
                    loCI.IncludeQuantity = lr_CI("PrintCount")
                    loCI.IncludeRate = lr_CI("PrintRate")
                    loCI.ApplyAsCredit = lr_CI("ApplyNeg")
                    loCI.CanEditDescription = lr_CI("EditTitle")
                    loCI.ApplyToTotal = Not CBool(lr_CI("NoEffectTtl"))
                    ' Save is called with no connection argument. Items saved before any failure
                    ' remain, and because the Catch discards errors, a partial copy is not
                    ' reported.
                    loCI.Save()
                Next lr_CI
            End If

        Catch ex As Exception
            'Ignore error

        End Try

    End Sub

    Public Sub RemoveCoData()

        ' Each DROP has its own Try, so a missing table does not stop the others. aInItem is
        ' dropped before aIn, the table its REFERENCES clause points to.
        Try
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "DROP TABLE aInCoItem"
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()


        Catch loEx As Exception
            MessageBox.Show(loEx.ToString)
        End Try

        Try
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "DROP TABLE aInItem"
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()


        Catch loEx As Exception
            MessageBox.Show(loEx.ToString)
        End Try


        Try
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "DROP TABLE aIn"
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()

        Catch loEx As Exception
            MessageBox.Show(loEx.ToString)
        End Try

        Try
            ' Removes the company's Invoice settings except the Sort key, so the company's sort
            ' choice survives the removal.
            InvoiceCommon.fu_Core.Co.Cmd.CommandText = "DELETE * FROM aCoSetting WHERE [Section] = 'Invoice' AND [Key] <> 'Sort'"
            InvoiceCommon.fu_Core.Co.Cmd.ExecuteNonQuery()

        Catch loEx As Exception
            MessageBox.Show(loEx.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Translates a source master Id into the new aInMasterItem Id by searching UId. For example,
    ''' ai_UId 7 runs WHERE UId = 7 and returns that row's Id.
    ''' </summary>
    Private Function GetMasterId(ByVal ao_Program As RenbeTix.Common.cProgram, ByVal ai_UId As Integer) As Integer
        'Looks up the master item Id carried under its alternate id
        Dim li_Id As Integer

        Try
            Dim lo_Cmd As New OleDb.OleDbCommand
            ' Opens the connection itself, so callers must pass it closed. If it is already open,
            ' Open throws and the result is 0.
            ao_Program.Connection.Open()
            lo_Cmd.Connection = ao_Program.Connection
            ' The value is an Integer converted with CStr, so only digits and a possible minus
            ' sign enter the SQL text.
            lo_Cmd.CommandText = "SELECT Id FROM aInMasterItem WHERE UId = " & CStr(ai_UId)
            ' With no matching row, ExecuteScalar returns Nothing, and CInt gives 0. With several
            ' matches, for example UId 0 from FillMasterItems, the first returned row's Id is
            ' used.
            li_Id = CInt(lo_Cmd.ExecuteScalar)

        Catch loEx As Exception
            ' Any failure, such as a missing aInMasterItem table, also returns 0, so callers
            ' cannot tell a failure from a missing match.
            li_Id = 0
        Finally
            If ao_Program.Connection.State = ConnectionState.Open Then
                ao_Program.Connection.Close()
            End If
        End Try

        Return li_Id

    End Function

#End Region


End Class

End Namespace
