' Client-side support for a SOAP web service: a partial Service proxy built on
' SoapHttpClientProtocol, plus the record classes and completion-argument classes that travel with
' its calls. Service runs the Payment_GetInvoiceNum operation in two ways. One is a Begin/End pair
' around an IAsyncResult. The other is the event-based Payment_GetInvoiceNumAsync, whose
' completion goes through a lazily created delegate into the Payment_GetInvoiceNumCompleted event.
' The c-prefixed classes are plain property bags that XmlSerializer turns into and out of XML in
' the namespace named on their XmlType attribute. Each CompletedEventArgs class wraps the object
' array a finished asynchronous call returns, and its Result first rethrows any error or
' cancellation, then hands back element 0 typed.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
	Partial Public Class Service
		Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

		''' <summary>
		''' Starts the Payment_GetInvoiceNum SOAP call without blocking and returns the IAsyncResult
		''' that must later be passed to EndPayment_GetInvoiceNum; callback runs when the reply
		''' arrives, and asyncState comes back as the result's AsyncState.
		''' </summary>
		Public Function BeginPayment_GetInvoiceNum(ByVal ai_custnum As Integer, ByVal ad_date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
			' BeginInvoke looks the SOAP method up by this exact name, and the arguments are
			' positional, customer number first and date second, so renaming the string or
			' swapping the array order breaks the call.
			Return Me.BeginInvoke("Payment_GetInvoiceNum", New Object() {ai_custnum, ad_date}, callback, asyncState)
		End Function

		''' <summary>
		''' Blocks until the call begun by BeginPayment_GetInvoiceNum has finished, then returns the
		''' invoice number from the reply; a SOAP fault or transport failure surfaces here as an
		''' exception from EndInvoke, not from the Begin call.
		''' </summary>
		Public Function EndPayment_GetInvoiceNum(ByVal asyncResult As System.IAsyncResult) As Integer
			Dim results() As Object = Me.EndInvoke(asyncResult)
			' EndInvoke returns the return value followed by any out parameters, so element 0 is
			' the operation's Integer result, unboxed by CType.
			Return CType(results(0), Integer)
		End Function

		''' <summary>
		''' Starts the event-based call with Nothing as its user state, so the completed event's
		''' UserState will be Nothing.
		''' </summary>
		Public Overloads Sub Payment_GetInvoiceNumAsync(ByVal ai_custnum As Integer, ByVal ad_date As Date)
			Me.Payment_GetInvoiceNumAsync(ai_custnum, ad_date, Nothing)
		End Sub

		''' <summary>
		''' Returns at once; the invoice number arrives later through the
		''' Payment_GetInvoiceNumCompleted event rather than as a return value, with userState
		''' handed back on the event arguments and usable as the token for CancelAsync.
		''' </summary>
		Public Overloads Sub Payment_GetInvoiceNumAsync(ByVal ai_custnum As Integer, ByVal ad_date As Date, ByVal userState As Object)
			' The completion delegate is created on the first call and reused afterwards, so every
			' later call routes through the same handler instead of building a new delegate each
			' time.
			If (Me.Payment_GetInvoiceNumOperationCompleted Is Nothing) Then
				Me.Payment_GetInvoiceNumOperationCompleted = AddressOf Me.OnPayment_GetInvoiceNumOperationCompleted
			End If
			' InvokeAsync later calls the delegate with an InvokeCompletedEventArgs, posted
			' through the synchronization context that was current when the call started, which is
			' why the handler below may cast its Object argument.
			Me.InvokeAsync("Payment_GetInvoiceNum", New Object() {ai_custnum, ad_date}, Me.Payment_GetInvoiceNumOperationCompleted, userState)
		End Sub

		''' <summary>
		''' Receives the raw completion from InvokeAsync and republishes it as the typed
		''' Payment_GetInvoiceNumCompleted event, carrying the results, error, cancelled flag and
		''' user state over unchanged.
		''' </summary>
		Private Sub OnPayment_GetInvoiceNumOperationCompleted(ByVal arg As Object)
			' Payment_GetInvoiceNumCompletedEvent is the event's hidden backing delegate; when no
			' handler is attached, the reply, including any error it carries, is dropped without
			' being raised.
			If (Not (Me.Payment_GetInvoiceNumCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' The whole results array is passed along, leaving the unpacking of element 0 to
				' the event arguments class.
				RaiseEvent Payment_GetInvoiceNumCompleted(Me, New Payment_GetInvoiceNumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub

		''' <summary>
		''' The base CancelAsync is Protected; this Shadows declaration re-exposes it as Public, so
		''' code outside the proxy can cancel a pending event-based call by the userState it was
		''' started with.
		''' </summary>
		Public Shadows Sub CancelAsync(ByVal userState As Object)
			MyBase.CancelAsync(userState)
		End Sub

		''' <summary>
		''' True only when the host name is localhost, compared ordinally and ignoring case, and the
		''' port is 1024 or above. For example host LocalHost on port 8080 gives True, localhost on
		''' the default HTTP port 80 gives False, and any other host name, including a numeric
		''' loopback address, gives False whatever the port.
		''' </summary>
		Private Overloads Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
			' Nothing short-circuits to False before a Uri is built; other text goes to the
			' System.Uri constructor below, which throws UriFormatException for a string that is
			' not an absolute URI rather than returning False.
			If ((url Is Nothing) OrElse (url Is String.Empty)) Then
				Return False
			End If
			Dim wsUri As System.Uri = New System.Uri(url)
			' Both conditions must hold. Port comes from the parsed Uri, so a URL with no explicit
			' port is judged by its scheme's default, 80 for http or 443 for https, and both fall
			' below 1024.
			If ((wsUri.Port >= 1024) AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
				Return True
			End If
			Return False
		End Function
	End Class


	''' <summary>
	''' Account record for one user, exchanged with the service. It carries no logic: XmlSerializer
	''' fills and reads it through the public properties, each of which maps one to one onto a
	''' private m_ field. The Serializable attribute also lets the fields be copied by binary
	''' serialization, and DebuggerStepThrough makes the debugger step over the property bodies.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class cUser

		''' <summary>
		''' Result, Status, UserType, UserPermissionType and TransactionCode are types of their own,
		''' and several of the classes below reuse Result and Status, so changing one of them
		''' changes the XML of each class that uses it.
		''' </summary>
		Private m_result As Result
		Private m_Id As Integer
		Private m_Status As Status
		Private m_Trial As Boolean
		''' <summary>
		''' Date fields left unset hold Date.MinValue, and since Date is a value type XmlSerializer
		''' still writes that value out instead of omitting the element.
		''' </summary>
		Private m_TrialEndDate As Date
		Private m_Stamp As Date
		Private m_RenbeTixName As String
		Private m_IdParent As Integer
		Private m_UserType As UserType
		Private m_CustomerNo As Integer
		''' <summary>
		''' Unset, CoGUID is Guid.Empty; the same Guid-typed CoGUID also appears on cBill, cReport,
		''' cEmSet and cPySet.
		''' </summary>
		Private m_CoGUID As System.Guid
		Private m_Permissions As UserPermissionType
		Private m_UserName As String
		Private m_Password As String
		Private m_ForceChange As Boolean
		Private m_Prefix As String
		Private m_FirstName As String
		Private m_LastName As String
		Private m_Organization As String
		Private m_Telephone As String
		Private m_Email As String
		Private m_AccountNum As String
		Private m_ACHNum As String
		Private m_TransactionCode As TransactionCode

		''' <summary>
		''' XmlSerializer needs a public parameterless constructor to create instances while reading
		''' a reply; it only calls the base constructor, so every field starts at its type's
		''' default: zero, False, Nothing, Date.MinValue or Guid.Empty.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property Status() As Status
			Get
				Return Me.m_Status
			End Get
			Set(ByVal value As Status)
				Me.m_Status = value
			End Set
		End Property
		Public Property Trial() As Boolean
			Get
				Return Me.m_Trial
			End Get
			Set(ByVal value As Boolean)
				Me.m_Trial = value
			End Set
		End Property
		''' <summary>
		''' TrialEndDate is only stored; nothing in this class compares it with Trial or with the
		''' current date.
		''' </summary>
		Public Property TrialEndDate() As Date
			Get
				Return Me.m_TrialEndDate
			End Get
			Set(ByVal value As Date)
				Me.m_TrialEndDate = value
			End Set
		End Property
		Public Property Stamp() As Date
			Get
				Return Me.m_Stamp
			End Get
			Set(ByVal value As Date)
				Me.m_Stamp = value
			End Set
		End Property
		Public Property RenbeTixName() As String
			Get
				Return Me.m_RenbeTixName
			End Get
			Set(ByVal value As String)
				Me.m_RenbeTixName = value
			End Set
		End Property
		Public Property IdParent() As Integer
			Get
				Return Me.m_IdParent
			End Get
			Set(ByVal value As Integer)
				Me.m_IdParent = value
			End Set
		End Property
		Public Property UserType() As UserType
			Get
				Return Me.m_UserType
			End Get
			Set(ByVal value As UserType)
				Me.m_UserType = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property CoGUID() As System.Guid
			Get
				Return Me.m_CoGUID
			End Get
			Set(ByVal value As System.Guid)
				Me.m_CoGUID = value
			End Set
		End Property
		Public Property Permissions() As UserPermissionType
			Get
				Return Me.m_Permissions
			End Get
			Set(ByVal value As UserPermissionType)
				Me.m_Permissions = value
			End Set
		End Property
		Public Property UserName() As String
			Get
				Return Me.m_UserName
			End Get
			Set(ByVal value As String)
				Me.m_UserName = value
			End Set
		End Property
		Public Property Password() As String
			Get
				Return Me.m_Password
			End Get
			Set(ByVal value As String)
				Me.m_Password = value
			End Set
		End Property
		Public Property ForceChange() As Boolean
			Get
				Return Me.m_ForceChange
			End Get
			Set(ByVal value As Boolean)
				Me.m_ForceChange = value
			End Set
		End Property
		Public Property Prefix() As String
			Get
				Return Me.m_Prefix
			End Get
			Set(ByVal value As String)
				Me.m_Prefix = value
			End Set
		End Property
		Public Property FirstName() As String
			Get
				Return Me.m_FirstName
			End Get
			Set(ByVal value As String)
				Me.m_FirstName = value
			End Set
		End Property
		Public Property LastName() As String
			Get
				Return Me.m_LastName
			End Get
			Set(ByVal value As String)
				Me.m_LastName = value
			End Set
		End Property
		Public Property Organization() As String
			Get
				Return Me.m_Organization
			End Get
			Set(ByVal value As String)
				Me.m_Organization = value
			End Set
		End Property
		Public Property Telephone() As String
			Get
				Return Me.m_Telephone
			End Get
			Set(ByVal value As String)
				Me.m_Telephone = value
			End Set
		End Property
		Public Property Email() As String
			Get
				Return Me.m_Email
			End Get
			Set(ByVal value As String)
				Me.m_Email = value
			End Set
		End Property
		Public Property AccountNum() As String
			Get
				Return Me.m_AccountNum
			End Get
			Set(ByVal value As String)
				Me.m_AccountNum = value
			End Set
		End Property
		Public Property ACHNum() As String
			Get
				Return Me.m_ACHNum
			End Get
			Set(ByVal value As String)
				Me.m_ACHNum = value
			End Set
		End Property
		Public Property TransactionCode() As TransactionCode
			Get
				Return Me.m_TransactionCode
			End Get
			Set(ByVal value As TransactionCode)
				Me.m_TransactionCode = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Payment record with a payment id and date, a customer number, bank and account strings, a
	''' transaction code and an amount, serialized as XML the same way as cUser.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
	Public Class cPayment

		Private m_PaymentID As Integer
		Private m_PaymentDate As Date
		Private m_CustomerNo As Integer
		''' <summary>
		''' Bank and account numbers are kept as String, which preserves leading zeros that a
		''' numeric field would drop.
		''' </summary>
		Private m_BankACH As String
		Private m_AccountNo As String
		''' <summary>
		''' TransCode is a plain Integer here, whereas cUser exposes TransactionCode through its own
		''' TransactionCode type, so the two properties are of different types.
		''' </summary>
		Private m_TransCode As Integer
		''' <summary>
		''' Amount is Decimal, so sums and comparisons stay exact in base ten; adding 0.10 three
		''' times gives exactly 0.30, which Double would not.
		''' </summary>
		Private m_Amount As Decimal

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property PaymentID() As Integer
			Get
				Return Me.m_PaymentID
			End Get
			Set(ByVal value As Integer)
				Me.m_PaymentID = value
			End Set
		End Property
		Public Property PaymentDate() As Date
			Get
				Return Me.m_PaymentDate
			End Get
			Set(ByVal value As Date)
				Me.m_PaymentDate = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property BankACH() As String
			Get
				Return Me.m_BankACH
			End Get
			Set(ByVal value As String)
				Me.m_BankACH = value
			End Set
		End Property
		Public Property AccountNo() As String
			Get
				Return Me.m_AccountNo
			End Get
			Set(ByVal value As String)
				Me.m_AccountNo = value
			End Set
		End Property
		Public Property TransCode() As Integer
			Get
				Return Me.m_TransCode
			End Get
			Set(ByVal value As Integer)
				Me.m_TransCode = value
			End Set
		End Property
		Public Property Amount() As Decimal
			Get
				Return Me.m_Amount
			End Get
			Set(ByVal value As Decimal)
				Me.m_Amount = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Rate entry for one billable item: a title, a Decimal ItemRate, the ItemType it belongs to,
	''' and the Boolean flags TriggersMinimum and AppliesToMinimum, which are stored and sent as
	''' they are with no logic here, plus the Result value several classes share.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThrough()> _
	Public Class cRate

		Private m_result As Result
		Private m_Id As Integer
		Private m_ItemTitle As String
		Private m_TriggersMinimum As Boolean
		Private m_AppliesToMinimum As Boolean
		Private m_ItemRate As Decimal
		Private m_ItemType As ItemType

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property ItemTitle() As String
			Get
				Return Me.m_ItemTitle
			End Get
			Set(ByVal value As String)
				Me.m_ItemTitle = value
			End Set
		End Property
		Public Property TriggersMinimum() As Boolean
			Get
				Return Me.m_TriggersMinimum
			End Get
			Set(ByVal value As Boolean)
				Me.m_TriggersMinimum = value
			End Set
		End Property
		Public Property AppliesToMinimum() As Boolean
			Get
				Return Me.m_AppliesToMinimum
			End Get
			Set(ByVal value As Boolean)
				Me.m_AppliesToMinimum = value
			End Set
		End Property
		Public Property ItemRate() As Decimal
			Get
				Return Me.m_ItemRate
			End Get
			Set(ByVal value As Decimal)
				Me.m_ItemRate = value
			End Set
		End Property
		Public Property ItemType() As ItemType
			Get
				Return Me.m_ItemType
			End Get
			Set(ByVal value As ItemType)
				Me.m_ItemType = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Bill record for one company and customer. It combines the rate data of cRate, ItemRate and
	''' the two minimum flags, with an item count, an IdPayment value, bank strings, an e-mail
	''' address and a TotalBillAmount. No property is computed from another.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class cBill

		Private m_result As Result
		Private m_Id As Integer
		Private m_IsTrial As Boolean
		Private m_CoGUID As System.Guid
		Private m_CoName As String
		Private m_CustomerNo As Integer
		''' <summary>
		''' ItemType is a plain Integer here, unlike cRate where it is declared with the ItemType
		''' type, so copying between the two classes crosses types.
		''' </summary>
		Private m_ItemType As Integer
		Private m_ItemCount As Integer
		''' <summary>
		''' HasBeenEmailed starts False and changes only when a caller or the deserialized reply
		''' sets it.
		''' </summary>
		Private m_HasBeenEmailed As Boolean
		Private m_IdPayment As Integer
		Private m_ItemRate As Decimal
		Private m_TriggersMinimum As Boolean
		Private m_AppliesToMinimum As Boolean
		Private m_AccountNum As String
		Private m_ACHNum As String
		''' <summary>
		''' TotalBillAmount is never derived here: with ItemRate 2.50 and ItemCount 4 it does not
		''' become 10.00 but stays 0 until set, and later changes to rate or count leave it as it
		''' was.
		''' </summary>
		Private m_TotalBillAmount As Decimal
		Private m_TransactionCode As Integer
		Private m_Email As String

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property IsTrial() As Boolean
			Get
				Return Me.m_IsTrial
			End Get
			Set(ByVal value As Boolean)
				Me.m_IsTrial = value
			End Set
		End Property
		Public Property CoGUID() As System.Guid
			Get
				Return Me.m_CoGUID
			End Get
			Set(ByVal value As System.Guid)
				Me.m_CoGUID = value
			End Set
		End Property
		Public Property CoName() As String
			Get
				Return Me.m_CoName
			End Get
			Set(ByVal value As String)
				Me.m_CoName = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property ItemType() As Integer
			Get
				Return Me.m_ItemType
			End Get
			Set(ByVal value As Integer)
				Me.m_ItemType = value
			End Set
		End Property
		Public Property ItemCount() As Integer
			Get
				Return Me.m_ItemCount
			End Get
			Set(ByVal value As Integer)
				Me.m_ItemCount = value
			End Set
		End Property
		Public Property HasBeenEmailed() As Boolean
			Get
				Return Me.m_HasBeenEmailed
			End Get
			Set(ByVal value As Boolean)
				Me.m_HasBeenEmailed = value
			End Set
		End Property
		Public Property IdPayment() As Integer
			Get
				Return Me.m_IdPayment
			End Get
			Set(ByVal value As Integer)
				Me.m_IdPayment = value
			End Set
		End Property
		Public Property ItemRate() As Decimal
			Get
				Return Me.m_ItemRate
			End Get
			Set(ByVal value As Decimal)
				Me.m_ItemRate = value
			End Set
		End Property
		Public Property TriggersMinimum() As Boolean
			Get
				Return Me.m_TriggersMinimum
			End Get
			Set(ByVal value As Boolean)
				Me.m_TriggersMinimum = value
			End Set
		End Property
		Public Property AppliesToMinimum() As Boolean
			Get
				Return Me.m_AppliesToMinimum
			End Get
			Set(ByVal value As Boolean)
				Me.m_AppliesToMinimum = value
			End Set
		End Property
		Public Property AccountNum() As String
			Get
				Return Me.m_AccountNum
			End Get
			Set(ByVal value As String)
				Me.m_AccountNum = value
			End Set
		End Property
		Public Property ACHNum() As String
			Get
				Return Me.m_ACHNum
			End Get
			Set(ByVal value As String)
				Me.m_ACHNum = value
			End Set
		End Property
		Public Property TotalBillAmount() As Decimal
			Get
				Return Me.m_TotalBillAmount
			End Get
			Set(ByVal value As Decimal)
				Me.m_TotalBillAmount = value
			End Set
		End Property
		Public Property TransactionCode() As Integer
			Get
				Return Me.m_TransactionCode
			End Get
			Set(ByVal value As Integer)
				Me.m_TransactionCode = value
			End Set
		End Property
		Public Property Email() As String
			Get
				Return Me.m_Email
			End Get
			Set(ByVal value As String)
				Me.m_Email = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Report record for a company: Id and Identifier numbers, a processed flag, posting date,
	''' year, filter and period values, a page count, a title, and the report body itself as an XML
	''' node in RpXML.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
	Public Class cReport

		Private m_result As Result
		Private m_Id As Integer
		Private m_CoGUID As System.Guid
		Private m_IsProcessed As Boolean
		Private m_CustomerNo As Integer
		Private m_CoName As String
		Private m_DatePosted As Date
		Private m_Identifier As Integer
		Private m_Year As Integer
		''' <summary>
		''' Year and Filter are Integers while Period is free text; none of them is checked against
		''' the others here.
		''' </summary>
		Private m_Filter As Integer
		Private m_Period As String
		Private m_PageCount As Integer
		Private m_Title As String
		''' <summary>
		''' RpXML holds an XmlNode, which XmlSerializer writes and reads as literal XML inside the
		''' RpXML element rather than as escaped text; the node belongs to the XmlDocument that
		''' created it.
		''' </summary>
		Private m_RpXML As System.Xml.XmlNode

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property CoGUID() As System.Guid
			Get
				Return Me.m_CoGUID
			End Get
			Set(ByVal value As System.Guid)
				Me.m_CoGUID = value
			End Set
		End Property
		Public Property IsProcessed() As Boolean
			Get
				Return Me.m_IsProcessed
			End Get
			Set(ByVal value As Boolean)
				Me.m_IsProcessed = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property CoName() As String
			Get
				Return Me.m_CoName
			End Get
			Set(ByVal value As String)
				Me.m_CoName = value
			End Set
		End Property
		Public Property DatePosted() As Date
			Get
				Return Me.m_DatePosted
			End Get
			Set(ByVal value As Date)
				Me.m_DatePosted = value
			End Set
		End Property
		Public Property Identifier() As Integer
			Get
				Return Me.m_Identifier
			End Get
			Set(ByVal value As Integer)
				Me.m_Identifier = value
			End Set
		End Property
		Public Property Year() As Integer
			Get
				Return Me.m_Year
			End Get
			Set(ByVal value As Integer)
				Me.m_Year = value
			End Set
		End Property
		Public Property Filter() As Integer
			Get
				Return Me.m_Filter
			End Get
			Set(ByVal value As Integer)
				Me.m_Filter = value
			End Set
		End Property
		Public Property Period() As String
			Get
				Return Me.m_Period
			End Get
			Set(ByVal value As String)
				Me.m_Period = value
			End Set
		End Property
		Public Property PageCount() As Integer
			Get
				Return Me.m_PageCount
			End Get
			Set(ByVal value As Integer)
				Me.m_PageCount = value
			End Set
		End Property
		Public Property Title() As String
			Get
				Return Me.m_Title
			End Get
			Set(ByVal value As String)
				Me.m_Title = value
			End Set
		End Property
		''' <summary>
		''' Setting RpXML stores the reference, not a copy, so later edits made to that node through
		''' another reference show up here too.
		''' </summary>
		Public Property RpXML() As System.Xml.XmlNode
			Get
				Return Me.m_RpXML
			End Get
			Set(ByVal value As System.Xml.XmlNode)
				Me.m_RpXML = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Record with a name, an Availability and a Status value, a processed flag, a posting date,
	''' the company GUID and customer number, and an XML body in EmXML.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")> _
	Public Class cEmSet

		Private m_result As Result
		Private m_Id As Integer
		Private m_CoGUID As System.Guid
		Private m_IsProcessed As Boolean
		Private m_CustomerNo As Integer
		Private m_DatePosted As Date
		Private m_Availability As Availability
		Private m_Status As Status
		Private m_Name As String
		''' <summary>
		''' Like RpXML on cReport, EmXML travels as literal XML and is held by reference.
		''' </summary>
		Private m_EmXML As System.Xml.XmlNode

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property CoGUID() As System.Guid
			Get
				Return Me.m_CoGUID
			End Get
			Set(ByVal value As System.Guid)
				Me.m_CoGUID = value
			End Set
		End Property
		Public Property IsProcessed() As Boolean
			Get
				Return Me.m_IsProcessed
			End Get
			Set(ByVal value As Boolean)
				Me.m_IsProcessed = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property DatePosted() As Date
			Get
				Return Me.m_DatePosted
			End Get
			Set(ByVal value As Date)
				Me.m_DatePosted = value
			End Set
		End Property
		Public Property Availability() As Availability
			Get
				Return Me.m_Availability
			End Get
			Set(ByVal value As Availability)
				Me.m_Availability = value
			End Set
		End Property
		Public Property Status() As Status
			Get
				Return Me.m_Status
			End Get
			Set(ByVal value As Status)
				Me.m_Status = value
			End Set
		End Property
		Public Property Name() As String
			Get
				Return Me.m_Name
			End Get
			Set(ByVal value As String)
				Me.m_Name = value
			End Set
		End Property
		Public Property EmXML() As System.Xml.XmlNode
			Get
				Return Me.m_EmXML
			End Get
			Set(ByVal value As System.Xml.XmlNode)
				Me.m_EmXML = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Record with a title, company name and GUID, customer number, posting and pay dates,
	''' Availability, Status and an XML body in PyXML. It adds PayDateString, a text view of PayDate
	''' that is kept out of the XML.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThrough(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.renbetix.com/"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class cPySet

		Private m_result As Result
		Private m_Id As Integer
		''' <summary>
		''' IdVisible is a second Integer id kept beside Id; nothing here ties the two together.
		''' </summary>
		Private m_IdVisible As Integer
		Private m_CoGUID As System.Guid
		Private m_CoName As String
		Private m_CustomerNo As Integer
		Private m_DatePosted As Date
		''' <summary>
		''' PayDateString reads and writes this same field, so the Date and text views can never
		''' disagree.
		''' </summary>
		Private m_PayDate As Date
		Private m_Availability As Availability
		Private m_Status As Status
		Private m_Title As String
		Private m_PyXML As System.Xml.XmlNode

		Public Sub New()
			MyBase.New()
		End Sub

		Public Property Result() As Result
			Get
				Return Me.m_result
			End Get
			Set(ByVal value As Result)
				Me.m_result = value
			End Set
		End Property
		Public Property Id() As Integer
			Get
				Return Me.m_Id
			End Get
			Set(ByVal value As Integer)
				Me.m_Id = value
			End Set
		End Property
		Public Property IdVisible() As Integer
			Get
				Return Me.m_IdVisible
			End Get
			Set(ByVal value As Integer)
				Me.m_IdVisible = value
			End Set
		End Property
		Public Property CoGUID() As System.Guid
			Get
				Return Me.m_CoGUID
			End Get
			Set(ByVal value As System.Guid)
				Me.m_CoGUID = value
			End Set
		End Property
		Public Property CoName() As String
			Get
				Return Me.m_CoName
			End Get
			Set(ByVal value As String)
				Me.m_CoName = value
			End Set
		End Property
		Public Property CustomerNo() As Integer
			Get
				Return Me.m_CustomerNo
			End Get
			Set(ByVal value As Integer)
				Me.m_CustomerNo = value
			End Set
		End Property
		Public Property DatePosted() As Date
			Get
				Return Me.m_DatePosted
			End Get
			Set(ByVal value As Date)
				Me.m_DatePosted = value
			End Set
		End Property
		Public Property PayDate() As Date
			Get
				Return Me.m_PayDate
			End Get
			Set(ByVal value As Date)
				Me.m_PayDate = value
			End Set
		End Property
		''' <summary>
		''' The pay date as yyyy-MM-dd text, the form the remote payroll forms (014 frmRm*) set and read;
		''' it travels as PayDate.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property PayDateString() As String
			Get
				' Format keeps only year, month and day, each zero-padded, so month 3 and day 5
				' appear as 03 and 05, and any time of day in PayDate is left out.
				Return Format(Me.m_PayDate, "yyyy-MM-dd")
			End Get
			Set(ByVal value As String)
				' ParseExact with the invariant culture accepts only four digits, a dash, two
				' digits, a dash and two digits, whatever the machine's culture. Any other text
				' throws FormatException and Nothing throws ArgumentNullException. A parsed value
				' has a time of midnight, replacing any time PayDate held before.
				Me.m_PayDate = Date.ParseExact(value, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
			End Set
		End Property
		Public Property Availability() As Availability
			Get
				Return Me.m_Availability
			End Get
			Set(ByVal value As Availability)
				Me.m_Availability = value
			End Set
		End Property
		Public Property Status() As Status
			Get
				Return Me.m_Status
			End Get
			Set(ByVal value As Status)
				Me.m_Status = value
			End Set
		End Property
		Public Property Title() As String
			Get
				Return Me.m_Title
			End Get
			Set(ByVal value As String)
				Me.m_Title = value
			End Set
		End Property
		Public Property PyXML() As System.Xml.XmlNode
			Get
				Return Me.m_PyXML
			End Get
			Set(ByVal value As System.Xml.XmlNode)
				Me.m_PyXML = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Completion arguments named for the About operation: results is the object array from the
	''' finished asynchronous call, and Result returns its first element as a String array.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute()> _
	Public Class AboutCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		''' <summary>
		''' Kept exactly as received; only element 0 is ever read.
		''' </summary>
		Private results() As Object

		''' <summary>
		''' Friend, so only code in the same assembly creates these arguments; exception, cancelled
		''' and userState go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
		''' UserState.
		''' </summary>
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As String()
			Get
				' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error if
				' the call failed, or an InvalidOperationException if it was cancelled, so Result
				' returns a value only after a successful call.
				Me.RaiseExceptionIfNecessary
				' The cast throws InvalidCastException if element 0 holds anything but a String
				' array; a Nothing element comes back as Nothing.
				Return CType(Me.results(0),String())
			End Get
		End Property
	End Class

	''' <summary>
	''' Same pattern as AboutCompletedEventArgs, with Result typed as a single String taken from
	''' element 0.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class CheckRequiredVersionCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As String
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),String)
			End Get
		End Property
	End Class

	''' <summary>
	''' Result converts element 0 to Boolean; CType from Object under Option Strict goes through the
	''' Visual Basic conversion routines, so a Nothing element reads as False.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class CheckSessionCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class

	''' <summary>
	''' Result is the cUser record from element 0, or Nothing if the reply held none, and like every
	''' class here it throws first when Error or Cancelled is set.
	''' </summary>
	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_SignInCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As cUser
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),cUser)
			End Get
		End Property
	End Class

	''' <summary>
	''' Same shape as User_SignInCompletedEventArgs, including the cUser Result; only the class name
	''' differs, giving this event its own argument type.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_SignIn_AdminCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As cUser
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),cUser)
			End Get
		End Property
	End Class

	''' <summary>
	''' Boolean Result, read the same way as in CheckSessionCompletedEventArgs.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class User_ResetPasswordCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class

	''' <summary>
	''' Another Boolean Result over element 0; the activate and change-password arguments that
	''' follow have this exact shape.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_SuspendCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class

	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_ActivateCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class User_ChangePasswordCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Boolean
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Boolean)
			End Get
		End Property
	End Class

	''' <summary>
	''' Returns a cUser from element 0, like the sign-in arguments.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class User_GetByIdCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As cUser
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),cUser)
			End Get
		End Property
	End Class

	''' <summary>
	''' Same cUser-returning shape as User_GetByIdCompletedEventArgs.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class User_GetByCustomerNoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As cUser
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),cUser)
			End Get
		End Property
	End Class

	''' <summary>
	''' Result is the System.Data.DataSet from element 0, returned as is with no copy, so each read
	''' gives the same instance and changes made through it are seen by every holder of that
	''' reference.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute()> _
	Public Class UserList_GetByParentCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' DataSet-returning, read the same way as UserList_GetByParentCompletedEventArgs.
	''' </summary>
	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class UserList_GetByCoGUIDCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' DataSet-returning again; an error or cancellation throws before the cast is reached.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute()> _
	Public Class UserClientList_GetByCustomerNoCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Same DataSet pattern as the list arguments above.
	''' </summary>
	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class UserList_GetByTypeCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Same DataSet pattern as the list arguments above.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute()> _
	Public Class UserList_GetTrialCustomersCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Same DataSet pattern, returning element 0 without a copy.
	''' </summary>
	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_GetCST5CustomerDataCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class

	''' <summary>
	''' Result returns the Result type from element 0; User_ModifyCompletedEventArgs and
	''' User_DeleteCompletedEventArgs below return the same type the same way.
	''' </summary>
	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_AddCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Result
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Result)
			End Get
		End Property
	End Class

	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_ModifyCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Result
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Result)
			End Get
		End Property
	End Class

	<System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")> _
	Public Class User_DeleteCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Result
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Result)
			End Get
		End Property
	End Class

	''' <summary>
	''' Result converts element 0 to Decimal through the Visual Basic conversion routines, keeping a
	''' rate's exact decimal digits; like every class here it throws first if the call failed or was
	''' cancelled.
	''' </summary>
	<System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"), _
	 System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class User_GetRateCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs

		Private results() As Object

		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub

		Public ReadOnly Property Result() As Decimal
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),Decimal)
			End Get
		End Property
	End Class

End Namespace
