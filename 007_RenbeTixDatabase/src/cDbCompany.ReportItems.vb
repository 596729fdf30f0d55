Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cConstant

Partial Public Class cDbCompany

#Region "trap error"
#If BenTrapDB = 1 Then
    ''' <summary>
    ''' msgTitle exists only when BenTrapDB is defined as 1. Any code that names it must sit inside
    ''' a matching #If, or it will not compile without that symbol.
    ''' </summary>
    Private Const msgTitle As String = "cDbCompany"
#End If
#End Region

#Region " Add New Company"
    '
    '   ADD NEW COMPANY
    '
    Private Sub CreateComponents(ByVal Cnt As OleDb.OleDbConnection)
        'Create RP and Line
        Dim CmdSql As OleDb.OleDbCommand
        ' Builds the standard layout of every report in aRpItem for a newly created company. Each
        ' row places one item, given by Family plus IdItem, at a LinNumber/ColNumber cell of one
        ' RpIdentifier. Across this method ColNumber runs 0 to 6 and LinNumber 0 to 2, and no
        ' report gets two rows for the same cell. Nothing compares the new rows with the ones Fill
        ' loads. Running this against a table that already holds them adds the same items a second
        ' time, unless a database constraint refuses them.
        Dim DA As OleDb.OleDbDataAdapter
        Dim CB As OleDb.OleDbCommandBuilder
        ' CP holds the rows already in aRpItem plus every row added below; only the added ones are
        ' written back.
        Dim CP As DataTable
        Dim DrN As DataRow
        With Cnt
            CmdSql = New OleDb.OleDbCommand
            ' The method creates no connection of its own. The select, the insert and every id
            ' lookup below all go through Cnt.
            CmdSql.Connection = Cnt
            ' SELECT * must stay a single-table query. The command builder cannot generate
            ' commands for joins, and every column name set below must come back in this result.
            CmdSql.CommandText = "SELECT * FROM aRpItem"
            DA = New OleDb.OleDbDataAdapter
            DA.SelectCommand = CmdSql
            ' The builder derives the INSERT from the SELECT when Update runs. Without it, DA has
            ' no InsertCommand and Update throws on the first Added row. CB is never read again,
            ' but it must exist and stay attached to DA until Update.
            CB = New OleDb.OleDbCommandBuilder(DA)
            CP = New DataTable
            ' Fill supplies the columns that NewRow needs, and it still returns them when aRpItem
            ' is empty. Rows it loads arrive Unchanged, so Update sends only the rows added in
            ' this method. If Cnt is closed, Fill opens it and closes it again afterwards.
            DA.Fill(CP)

            '2002 Year
            DrN = CP.NewRow
            ' Columns are looked up by name when set. A name missing from aRpItem throws
            ' ArgumentException here, while the row is built and before anything is written.
            ' Values are converted to the column type on assignment, so a value that cannot
            ' convert also fails at this point rather than at Update.
            DrN.Item("RpIdentifier") = RpIdentifier.Year
            ' In this method Family decides where IdItem comes from. Format and Management take
            ' RpManagementItem values, Label takes RpLabelItem, and Textual and Predefined take
            ' RpPredefinedItem. Titles takes RpContributionItem, and Lapse always stores 0. The
            ' anchor, include, dedicated, tax and Livret families store ids looked up through Cnt.
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            ' NewRow only creates a detached row with the table's columns. Without Rows.Add it is
            ' never inserted.
            CP.Rows.Add(DrN)
            ' DrN must point at a fresh NewRow before each item. Setting fields without this
            ' overwrites the row just added instead of creating a new one.
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Year
            DrN.Item("Family") = RpItemFamily.Label
            DrN.Item("IdItem") = RpLabelItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '2004 Company
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.MC_EmWorksheet
            DrN.Item("Family") = RpItemFamily.Anchor
            ' The id is fetched through Cnt while the row is built, before Update. Whatever
            ' IncGetIdAnchor returns is stored in IdItem as it comes.
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.MC_EmWorksheet
            DrN.Item("Family") = RpItemFamily.Anchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.MC_EmWorksheet
            DrN.Item("Family") = RpItemFamily.Management
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.MC_EmWorksheet
            DrN.Item("Family") = RpItemFamily.Management
            ' Column 3 repeats the item of column 2, and only the column differs. Dropping either
            ' row leaves that column empty.
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)

            '2010 Employee
            DrN = CP.NewRow
            ' Employee layout: the same two IncAnchor lookups as Company, Name in column 0 and
            ' FirstName in column 1, filed under the EmployeeAnchor family.
            DrN.Item("RpIdentifier") = RpIdentifier.MC_PyBatch
            DrN.Item("Family") = RpItemFamily.EmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.MC_PyBatch
            DrN.Item("Family") = RpItemFamily.EmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '2122 Bank
            DrN = CP.NewRow
            ' Bank layout: the same Name and FirstName calls as Employee, filed under the Include
            ' family. Only Family and RpIdentifier tell these cells apart from Employee's.
            DrN.Item("RpIdentifier") = RpIdentifier.Bank
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Bank
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '2003 PayDate
            DrN = CP.NewRow
            ' PayDate copies the Year block row for row. A change to one of the two blocks is not
            ' carried over to the other.
            DrN.Item("RpIdentifier") = RpIdentifier.PayDate
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PayDate
            DrN.Item("Family") = RpItemFamily.Label
            DrN.Item("IdItem") = RpLabelItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '2005 LongCompany
            DrN = CP.NewRow
            ' LongCompany mirrors Company cell for cell. Its column 0 and 1 ids come from
            ' CmpAnchor instead of IncAnchor and are filed under LongCompanyAnchor.
            DrN.Item("RpIdentifier") = RpIdentifier.LongCompany
            DrN.Item("Family") = RpItemFamily.LongCompanyAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LongCompany
            DrN.Item("Family") = RpItemFamily.LongCompanyAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LongCompany
            DrN.Item("Family") = RpItemFamily.Management
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LongCompany
            DrN.Item("Family") = RpItemFamily.Management
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)

            '2011 LongEmployee
            DrN = CP.NewRow
            ' LongEmployee mirrors Employee, with CmpAnchor lookups under the LongEmployeeAnchor
            ' family.
            DrN.Item("RpIdentifier") = RpIdentifier.LongEmployee
            DrN.Item("Family") = RpItemFamily.LongEmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LongEmployee
            DrN.Item("Family") = RpItemFamily.LongEmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '104 Invoice
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Format
            ' Invoice starts with Format Year in column 0, where the Year block uses column 1.
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Dedicate
            ' Every Find_IdCoDed call passes "**" as a third argument, and so do the TaxAnchor
            ' lookups further down. The IncAnchor, CmpAnchor and LvAnchor lookups pass no third
            ' argument.
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Investor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Contributed, "**")
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.SeparatorFull
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Lapse
            ' Lapse rows store 0 as IdItem instead of a looked-up id.
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Purchase
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.NumDef, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invoice
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '300 Asset
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Investor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Contributed, "**")
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Purchase
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.NumDef, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '301 Asset 3
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Code)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.ShortName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Code)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Asset3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Initials)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '302 Costs
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.NbrAction, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Contributed, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Quantity
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Description, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.PriceNot, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Costs
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.NumDef, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '310 Title Extra
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.TitleExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.TitleExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '311 Purchase Extra
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PurchaseExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PurchaseExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '312 Invested
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invested
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Invested
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '313 Liquidative
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Liquidative
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Liquidative
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '314 Liquidative Account
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LiquidativeAccount
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LiquidativeAccount
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '315 Bank Extra
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BankExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BankExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '320 Company
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.HeadQuarter
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Investor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Contributed, "**")
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Purchase
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Company_
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.NumDef, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '321 EmployeeTitle
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeTitle
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.HeadQuarter
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '400 Income
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '401 Income 2
            DrN = CP.NewRow
            ' Income2 replaces the dedicated items and Lapse of Income with the four Include
            ' lookups Name, FirstName, Code and ShortName in columns 2 to 5. The 8-row shape stays
            ' the same.
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Code)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.ShortName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '402 Income Detail
            DrN = CP.NewRow
            ' Income3 has no Text cell. Invoicee, AMisc1 and Invested shift to columns 1 to 3,
            ' Lapse moves to 4, and Contributed and Quantity fill columns 5 and 6.
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Contributed
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Contributed, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Quantity
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Income3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '410 Quantified Minimum
            DrN = CP.NewRow
            ' QuantinizedMini through AppreciationLiquidity are six more two-row Year/Year3 blocks
            ' with no other cells.
            DrN.Item("RpIdentifier") = RpIdentifier.QuantinizedMini
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.QuantinizedMini
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '411 Sum Dedicated
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.SumDedicated
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.SumDedicated
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '412 Pension Non Distributed
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionNonDistributed
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionNonDistributed
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '413 Pension Distributed
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionDistributed
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionDistributed
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '414 Appreciation Assets
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AppreciationAsset
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AppreciationAsset
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '415 Appreciation Liquidity
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AppreciationLiquidity
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AppreciationLiquidity
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            'CMPT_SUMS
            '==========
            'cmpt_sums comprend beaucoup de RP différents.

            '500 Sum 1
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Regularization
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Income
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Interests
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Sum
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)

            '501 Sums 2
            DrN = CP.NewRow
            ' CompteSums2 holds Year, Contribution, Lapse and Assets in columns 0 to 3. This Lapse
            ' is an RpManagementItem under Format, not the Lapse family with IdItem 0.
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Contribution
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Lapse
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Assets
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)

            '502 Sums 3
            DrN = CP.NewRow
            ' CompteSums3 holds Year, Mortgage and Borrowing in columns 0 to 2.
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Mortgage
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums3
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Borrowing
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '503 Sums 4
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums4
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums4
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums4
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.AveragePlus
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '504 Sums 5
            DrN = CP.NewRow
            ' CompteSums5 holds Year, Classification and Acquired in columns 0 to 2.
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Classification
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Acquired
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '510 Assets K A
            DrN = CP.NewRow
            ' AssetsKA and the five Assets blocks after it each hold two line-0 cells: Format Year
            ' in column 0 and Format Company in column 1. Here the Company item sits under Format,
            ' while the Company and LongCompany blocks file it under Management.
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsKA
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsKA
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '511 Assets CAI
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsCAI
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsCAI
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '512 Assets PM
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPM
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPM
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '513 Assets_Prestat
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPrestat
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPrestat
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '514 Assets_Dotation_Extra
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsDotationExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsDotationExtra
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '515 Assets_Dotation_Genera
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsDotationGenera
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsDotationGenera
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '1142 Dedicate Summary
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Value, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary
            ' Column 6 is a second Lapse cell. Both Lapse cells carry IdItem 0 and differ only in
            ' ColNumber.
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '1143 Dedicate Summary 2
            DrN = CP.NewRow
            ' DedicateSummary2 differs from DedicateSummary only in column 0, which holds the
            ' Predefined HeadQuarter item instead of Format Year.
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.HeadQuarter
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate2
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Value, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.DedicateSummary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '114 Invoice (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Address)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Tax
            ' Only InvoiceCmp looks up TaxAnchor.Rate. Every other Tax cell in this method uses
            ' TaxAnchor.Code.
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Rate, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.SeparatorFull
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.City)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvoiceCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '350 Asset (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Address)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Tax
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Code, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.City)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '360 Title Extra (company)
            DrN = CP.NewRow
            ' TitleExtraCmp, PurchaseExtraCmp, InvestedCmp and LiquidativeCmp are the company
            ' copies of TitleExtra, PurchaseExtra, Invested and Liquidative, with the same
            ' Year/Year3 pair. Only these four Extra-style blocks get a company copy here.
            DrN.Item("RpIdentifier") = RpIdentifier.TitleExtraCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.TitleExtraCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '361 Purchase Extra (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PurchaseExtraCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PurchaseExtraCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '362 Invested (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvestedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.InvestedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '363 Liquidative (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LiquidativeCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.LiquidativeCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '370 Company (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.HeadQuarter
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Address)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Tax
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Code, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.SeparatorFull
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.City)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompanyCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)

            '371 EmployeeTitle (company)
            DrN = CP.NewRow
            ' EmployeeTitleCmp holds a single HeadQuarter cell, like EmployeeTitle.
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeTitleCmp
            DrN.Item("Family") = RpItemFamily.Predefined
            DrN.Item("IdItem") = RpPredefinedItem.HeadQuarter
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '2302 Livret
            DrN = CP.NewRow
            ' Livret uses its own family and three LvAnchor lookups (Number, Type, OpenDate) in
            ' columns 1 to 3. Column 0 gets no row.
            DrN.Item("RpIdentifier") = RpIdentifier.Livret
            DrN.Item("Family") = RpItemFamily.Livret
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Number)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Livret
            DrN.Item("Family") = RpItemFamily.Livret
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.Type)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Livret
            DrN.Item("Family") = RpItemFamily.Livret
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, LvAnchor.OpenDate)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)

            '450 Income (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Tax
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Code, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.IncomeCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Valuation
            DrN.Item("LinNumber") = 2
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '460 Quantified Minimum (company)
            DrN = CP.NewRow
            ' QuantinizedMiniCmp through PensionDistributedCmp are four Year/Year3 two-row blocks.
            DrN.Item("RpIdentifier") = RpIdentifier.QuantinizedMiniCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.QuantinizedMiniCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '461 Sum Dedicated (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.SumDedicatedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.SumDedicatedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '462 Pension Non Distributed (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionNonDistributedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionNonDistributedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '463 Pension Distributed (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionDistributedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.PensionDistributedCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)

            '550 Sum 1 (company)
            DrN = CP.NewRow
            ' Only CompteSums, CompteSums2 and CompteSums5 get company copies here, and each copy
            ' repeats its counterpart cell for cell.
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSumsCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSumsCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Regularization
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSumsCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Income
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSumsCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Interests
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSumsCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Sum
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)

            '551 Sums 2 (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Contribution
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Lapse
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums2Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Assets
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)

            '552 Sums 5 (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Classification
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.CompteSums5Cmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Acquired
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '560 Assets K A (company)
            DrN = CP.NewRow
            ' Company copies are made here for AssetsKA, AssetsCAI, AssetsPM and AssetsPrestat
            ' only, each with the same Year/Company pair.
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsKACmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsKACmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '561 Assets CAI (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsCAICmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsCAICmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '562 Assets PM (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPMCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPMCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '563 Assets_Prestat (company)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPrestatCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.AssetsPrestatCmp
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Company
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '600 Employee Summary
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            ' Misc and Reference are dedicated items that only the employee summaries use in this
            ' method.
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Misc, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Reference, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Value, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '601 Employee Summary 2
            DrN = CP.NewRow
            ' EmployeeSummary2 repeats EmployeeSummary cell for cell; only RpIdentifier differs.
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Text
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invoicee, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Misc, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Reference, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 0  'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Anchor2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Value, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.AMisc1, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Dedicate
            DrN.Item("IdItem") = Find_IdCoDed(Cnt, DedAnchor.Invested, "**")
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '616 Employee Summary 3
            DrN = CP.NewRow
            ' EmployeeSummary3 keeps only the two Include cells, Name and FirstName, in columns 0
            ' and 1.
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.EmployeeSummary3
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '650 Benefeciary_Beneficiary
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.PhoneNumber
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Fax
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Tax
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Code, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.PhoneNumber2
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Fax2
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '651 Benefeciary_Beneficiary 2
            DrN = CP.NewRow
            ' BenefeciaryBeneficiary2 repeats BenefeciaryBeneficiary cell for cell; only
            ' RpIdentifier differs.
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Include
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Address
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.PhoneNumber
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Fax
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Tax
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, TaxAnchor.Code, "**")
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Amount
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.CmpInclude2
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Comment
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.PhoneNumber2
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 3
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Textual
            DrN.Item("IdItem") = RpPredefinedItem.Fax2
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 4
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 5
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryBeneficiary2
            DrN.Item("Family") = RpItemFamily.Lapse
            DrN.Item("IdItem") = 0
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 6
            CP.Rows.Add(DrN)

            '666 Benefeciary_FiscalYear
            DrN = CP.NewRow
            ' BenefeciaryFiscalYear holds just the CmpInclude Name and FirstName cells, in columns
            ' 0 and 1.
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryFiscalYear
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BenefeciaryFiscalYear
            DrN.Item("Family") = RpItemFamily.CmpInclude
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, CmpAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)

            '1806 Quotations
            DrN = CP.NewRow
            ' Quotation is a three-line, three-column grid of 9 rows. Each line has a Format cell
            ' in column 0 (Title, Year3, AveragePlus) followed by two Titles cells.
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.EmNumber
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            ' Titles is the only family in this method whose IdItem comes from RpContributionItem.
            DrN.Item("IdItem") = RpContributionItem.Title_PU
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            DrN.Item("IdItem") = RpContributionItem.Title_MontantInvestir
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.Year3
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            DrN.Item("IdItem") = RpContributionItem._FundedP1
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            DrN.Item("IdItem") = RpContributionItem._FundedA1
            DrN.Item("LinNumber") = 1
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Format
            DrN.Item("IdItem") = RpManagementItem.AveragePlus
            DrN.Item("LinNumber") = 2
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            DrN.Item("IdItem") = RpContributionItem.TotalFunded1
            DrN.Item("LinNumber") = 2
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.Quotation
            DrN.Item("Family") = RpItemFamily.Titles
            DrN.Item("IdItem") = RpContributionItem.TotalFunded2
            DrN.Item("LinNumber") = 2
            DrN.Item("ColNumber") = 2
            CP.Rows.Add(DrN)

            '2021 BankTransferDone
            DrN = CP.NewRow
            ' BankTransferDone has the same two EmployeeAnchor cells as the Employee block.
            DrN.Item("RpIdentifier") = RpIdentifier.BankTransferDone
            DrN.Item("Family") = RpItemFamily.EmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.Name)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 0
            CP.Rows.Add(DrN)
            DrN = CP.NewRow
            DrN.Item("RpIdentifier") = RpIdentifier.BankTransferDone
            DrN.Item("Family") = RpItemFamily.EmployeeAnchor
            DrN.Item("IdItem") = IncGetIdAnchor(Cnt, IncAnchor.FirstName)
            DrN.Item("LinNumber") = 0 'Line don't applicable here
            DrN.Item("ColNumber") = 1
            CP.Rows.Add(DrN)
            ' Every row added above reaches the database here and nowhere earlier. Update sends
            ' one generated INSERT per Added row, in the order the rows were added: 334 rows
            ' across 70 report blocks. By default the first INSERT that fails throws and stops the
            ' run. Rows ahead of it have already been sent; rows after it are not.
            DA.Update(CP)
        End With
    End Sub
#End Region
End Class
