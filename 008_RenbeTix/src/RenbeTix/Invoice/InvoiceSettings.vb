Imports RenbeTix.Support

Namespace RenbeTix.Invoice

''' <summary>
''' The open company's invoice settings (section "Invoice" of its settings) and its invoice lines
''' (aInCoItem), read once on construction. A setting the company has never saved falls back to
''' the default that Setup > Default Invoice stores in the common settings ("Default " + key).
''' Only Save writes anything, and it writes the lines; InvoiceSetupForm writes the settings.
''' </summary>
Public Class InvoiceSettings
  #Region "Constructor"
  Public Sub New()
    Dim dt As New DataTable
    Dim da As New OleDb.OleDbDataAdapter
    Dim m As cInCoItem
    Dim dr As DataRow

    ms_NumberOption = GetInvoiceSetting("Number Option", "Common")
    ms_LastCommonNumber = InvoiceCommon.fu_Core.Pg.GetSetting("Invoice", "Last Number", "0")
    ms_LastCompanyNumber = InvoiceCommon.fu_Core.Co.GetSetting("Invoice", "Last Number", "0")
    mb_UseMasterRates = CBool(GetInvoiceSetting("Master Rates", "False"))
    mb_AddItem = CBool(GetInvoiceSetting("Add Item", "False"))
    mb_IncludeCompany = CBool(GetInvoiceSetting("Include Company", "True"))
    mb_IncludeClient = CBool(GetInvoiceSetting("Include Client", "False"))
    ms_ClientName = GetInvoiceSetting("Client Name", "")
    ms_ClientStreet1 = GetInvoiceSetting("Client Street1", "")
    ms_ClientStreet2 = GetInvoiceSetting("Client Street2", "")
    ms_ClientCity = GetInvoiceSetting("Client City", "")
    ms_ClientState = GetInvoiceSetting("Client State", "")
    ms_ClientPostalCode = GetInvoiceSetting("Client Postal Code", "")
    mb_IncludeTerms = CBool(GetInvoiceSetting("Include Terms", "True"))
    ms_Terms = GetInvoiceSetting("Terms", "Due on Receipt")
    mb_IncludeMemo = CBool(GetInvoiceSetting("Include Memo", "True"))
    ms_Memo = GetInvoiceSetting("Memo", "1.5% Late Fee on Overdue Balances")
    mb_EmailCoContact = CBool(GetInvoiceSetting("Email Contact", "True"))
    ms_EmailTo = GetInvoiceSetting("Email To", "")
    ms_EmailCC = GetInvoiceSetting("Email CC", "")
    ms_EmailText = GetInvoiceSetting("Email Text", "Invoice")
    ms_EmailSubject = GetInvoiceSetting("Email Subject", "Text Number")
    mb_IncludeBureau = CBool(GetInvoiceSetting("Include Bureau", "True"))
    mb_IncludeAccount = CBool(GetInvoiceSetting("Include Account", "True"))
    ms_Account = GetInvoiceSetting("Client Account", "")
    ms_Note = GetInvoiceSetting("Note", "")
    mb_NoteFlash = CBool(GetInvoiceSetting("Note Flash", "True"))

    ' The Ids are read first, because each item's constructor runs its own query on the same
    ' shared command.
    InvoiceCommon.fu_Core.Co.Cmd.CommandText = "SELECT Id FROM aInCoItem ORDER BY ListPosition"
    InvoiceCommon.fu_Core.Co.Cmd.Parameters.Clear()
    da.SelectCommand = InvoiceCommon.fu_Core.Co.Cmd
    Try
      da.Fill(dt)
    Catch
    End Try
    For Each dr In dt.Rows
      m = New cInCoItem(dr("Id"))
      mi_MaxIndex += 1
      m.Index = mi_MaxIndex
      m.Status = cEnum.Status.Active
      mo_ItemList.Add(m)
    Next

    ' A company with no lines of its own starts from the default lines. They are new (Id 0), so
    ' Save stores them for this company.
    If mo_ItemList.Count = 0 Then
      Dim lo_Default As cInDefault
      Try
        lo_Default = New cInDefault
      Catch
        ' No default lines in the common file (its invoice tables not made yet): start empty.
        lo_Default = Nothing
        If InvoiceCommon.fu_Core.Pg.Connection.State = ConnectionState.Open Then InvoiceCommon.fu_Core.Pg.Connection.Close()
      End Try
      If lo_Default IsNot Nothing Then
        For Each d As cInDefaultItem In lo_Default.ItemList
          m = New cInCoItem
          m.IdMaster = d.IdMaster
          m.Description = d.Description
          m.ListPosition = d.ListPosition
          m.Calculation = d.Calculation
          m.Quantity = d.Quantity
          m.Rate = d.Rate
          m.Amount = d.Amount
          m.IncludeIfZero = d.IncludeIfZero
          m.IncludeQuantity = d.IncludeQuantity
          m.IncludeRate = d.IncludeRate
          m.ApplyAsCredit = d.ApplyAsCredit
          m.CanEditDescription = d.CanEditDescription
          m.ApplyToTotal = d.ApplyToTotal
          mi_MaxIndex += 1
          m.Index = mi_MaxIndex
          m.Status = cEnum.Status.Active
          mo_ItemList.Add(m)
        Next
      End If
    End If
  End Sub
  #End Region

  #Region "Methods"
  ''' <summary>
  ''' Stores every line; lines marked Deleted are removed from the table but stay in the list.
  ''' </summary>
  Public Sub Save()
    Dim m As cInCoItem
    For Each m In mo_ItemList
      m.Save()
    Next
  End Sub

  Private Function GetInvoiceSetting(ByVal as_Key As String, ByVal as_Default As String) As String
    Return InvoiceCommon.fu_Core.Co.GetSetting("Invoice", as_Key, _
      InvoiceCommon.fu_Core.Pg.GetSetting("Invoice", "Default " & as_Key, as_Default))
  End Function
  #End Region

  #Region "Fields"
  Dim mo_ItemList As New List(Of cInCoItem)
  Dim mi_MaxIndex As Integer = 0
  Dim ms_NumberOption, ms_LastCommonNumber, ms_LastCompanyNumber As String
  Dim mb_UseMasterRates, mb_AddItem, mb_IncludeCompany, mb_IncludeClient As Boolean
  Dim ms_ClientName, ms_ClientStreet1, ms_ClientStreet2, ms_ClientCity, ms_ClientState, ms_ClientPostalCode As String
  Dim mb_IncludeTerms, mb_IncludeMemo, mb_EmailCoContact, mb_IncludeBureau, mb_IncludeAccount, mb_NoteFlash As Boolean
  Dim ms_Terms, ms_Memo, ms_EmailTo, ms_EmailCC, ms_EmailText, ms_EmailSubject, ms_Account, ms_Note As String
  #End Region

  #Region "Properties"
  Public Property ItemList() As List(Of cInCoItem)
    Get
      Return mo_ItemList
    End Get
    Set(ByVal value As List(Of cInCoItem))
      mo_ItemList = value
    End Set
  End Property
  Public Property MaxIndex() As Integer
    Get
      Return mi_MaxIndex
    End Get
    Set(ByVal value As Integer)
      mi_MaxIndex = value
    End Set
  End Property
  ''' <summary>
  ''' "Common", "Company" or "None" (numbers typed by hand).
  ''' </summary>
  Public ReadOnly Property NumberOption() As String
    Get
      Return ms_NumberOption
    End Get
  End Property
  ''' <summary>
  ''' The last number used from the common list (all companies) and from this company's own list.
  ''' </summary>
  Public ReadOnly Property LastCommonNumber() As String
    Get
      Return ms_LastCommonNumber
    End Get
  End Property
  Public ReadOnly Property LastCompanyNumber() As String
    Get
      Return ms_LastCompanyNumber
    End Get
  End Property
  Public ReadOnly Property UseMasterRates() As Boolean
    Get
      Return mb_UseMasterRates
    End Get
  End Property
  Public ReadOnly Property AddItem() As Boolean
    Get
      Return mb_AddItem
    End Get
  End Property
  Public ReadOnly Property IncludeCompany() As Boolean
    Get
      Return mb_IncludeCompany
    End Get
  End Property
  Public ReadOnly Property IncludeClient() As Boolean
    Get
      Return mb_IncludeClient
    End Get
  End Property
  Public ReadOnly Property ClientName() As String
    Get
      Return ms_ClientName
    End Get
  End Property
  Public ReadOnly Property ClientStreet1() As String
    Get
      Return ms_ClientStreet1
    End Get
  End Property
  Public ReadOnly Property ClientStreet2() As String
    Get
      Return ms_ClientStreet2
    End Get
  End Property
  Public ReadOnly Property ClientCity() As String
    Get
      Return ms_ClientCity
    End Get
  End Property
  Public ReadOnly Property ClientState() As String
    Get
      Return ms_ClientState
    End Get
  End Property
  Public ReadOnly Property ClientPostalCode() As String
    Get
      Return ms_ClientPostalCode
    End Get
  End Property
  Public ReadOnly Property IncludeTerms() As Boolean
    Get
      Return mb_IncludeTerms
    End Get
  End Property
  Public ReadOnly Property Terms() As String
    Get
      Return ms_Terms
    End Get
  End Property
  Public ReadOnly Property IncludeMemo() As Boolean
    Get
      Return mb_IncludeMemo
    End Get
  End Property
  Public ReadOnly Property Memo() As String
    Get
      Return ms_Memo
    End Get
  End Property
  Public ReadOnly Property EmailCoContact() As Boolean
    Get
      Return mb_EmailCoContact
    End Get
  End Property
  Public ReadOnly Property EmailTo() As String
    Get
      Return ms_EmailTo
    End Get
  End Property
  Public ReadOnly Property EmailCC() As String
    Get
      Return ms_EmailCC
    End Get
  End Property
  Public ReadOnly Property EmailText() As String
    Get
      Return ms_EmailText
    End Get
  End Property
  ''' <summary>
  ''' "Text Only", "Text Number", "Text Date", "Text Number Date" or "Number Date".
  ''' </summary>
  Public ReadOnly Property EmailSubject() As String
    Get
      Return ms_EmailSubject
    End Get
  End Property
  Public ReadOnly Property IncludeBureau() As Boolean
    Get
      Return mb_IncludeBureau
    End Get
  End Property
  Public ReadOnly Property IncludeAccount() As Boolean
    Get
      Return mb_IncludeAccount
    End Get
  End Property
  Public ReadOnly Property Account() As String
    Get
      Return ms_Account
    End Get
  End Property
  Public ReadOnly Property Note() As String
    Get
      Return ms_Note
    End Get
  End Property
  Public ReadOnly Property NoteFlash() As Boolean
    Get
      Return mb_NoteFlash
    End Get
  End Property
  #End Region
End Class
End Namespace
