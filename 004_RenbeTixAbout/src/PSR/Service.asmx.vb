' Wraps a remote SOAP web service so that callers can run its operations as ordinary methods on
' Service, which inherits request building, sending and reply parsing from SoapHttpClientProtocol.
' Most operations can be called in three ways: a blocking method that calls Invoke and casts the
' first reply element, a Begin/End pair that splits the same call around an IAsyncResult, and an
' Async method. The Async method sends its completion through a lazily created SendOrPostCallback
' field to a private handler, which raises a Completed event. Arguments travel in an Object array
' whose order must match the method's declared parameters, because the base class binds them to
' the SOAP body by position. Option Strict Off permits implicit narrowing and late binding in this
' file, although every reply value is converted with an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports N09_Cm.N09_Cm
Imports N09_Sp.N09_Sp

Namespace PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' This class is the SOAP client for the service. Each operation has a blocking form, a
        ''' Begin/End pair and an event-based Async form. Each field from here to PySetList_GetByCoGUIDOperationCompleted holds the
        ''' completion callback for one operation's Async form and stays Nothing until that form is
        ''' first used.
        ''' </summary>
        Private User_SetIdRateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This one delegate serves every User_GetCustomerEmailAsync call on this instance, so all
        ''' such calls complete through the same handler and can be told apart only by their
        ''' userState.
        ''' </summary>
        Private User_GetCustomerEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetClientListByCoGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExposeLogEnumsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_PostNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_PostHoldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_PostCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_GetByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_ProcessByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySetList_GetByCoGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SetIdRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub User_SetIdRate(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String)
            ' Blocks until the server replies. The operation returns nothing, so the reply array
            ' from Invoke is discarded, and failure shows up only as an exception, such as a
            ' SoapException for a server fault. The seven values must stay in this order because
            ' Invoke binds them by position to the parameters declared above.
            Me.Invoke("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New})
        End Sub
        
        '''<remarks/>
        Public Function BeginUser_SetIdRate(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking and returns at once. The callback runs when
            ' the reply arrives, and asyncState comes back as the AsyncState of the returned
            ' IAsyncResult.
            Return Me.BeginInvoke("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndUser_SetIdRate(ByVal asyncResult As System.IAsyncResult)
            ' Waits, if needed, for the call started by BeginUser_SetIdRate, then rethrows any
            ' fault or transport error. This is the only place an error from the Begin form
            ' surfaces, even though nothing is returned.
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub User_SetIdRateAsync(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String)
            ' Passes Nothing as userState, so a User_SetIdRateCompleted handler sees Nothing as
            ' UserState and cannot tell two overlapping calls apart.
            Me.User_SetIdRateAsync(ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub User_SetIdRateAsync(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String, ByVal userState As Object)
            ' The completion delegate is built on the first Async call and reused for every later
            ' one, so each operation binds at most one delegate per instance.
            If (Me.User_SetIdRateOperationCompleted Is Nothing) Then
                Me.User_SetIdRateOperationCompleted = AddressOf Me.onUser_SetIdRateOperationCompleted
            End If
            ' InvokeAsync returns immediately. When the reply or an error arrives, the base class
            ' posts the stored delegate through the synchronization context captured at this call,
            ' such as a UI thread.
            Me.InvokeAsync("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New}, Me.User_SetIdRateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the InvokeCompletedEventArgs built by the base class into the public Completed
        ''' event. This operation returns no value, so only Error, Cancelled and UserState are
        ''' passed on, in a plain AsyncCompletedEventArgs.
        ''' </summary>
        Private Sub onUser_SetIdRateOperationCompleted(ByVal arg As Object)
            ' User_SetIdRateCompletedEvent is the hidden delegate behind the
            ' User_SetIdRateCompleted event and is Nothing while no handler is attached. With no
            ' handler, no event arguments are built, and the outcome of the call, including any
            ' error, is not reported anywhere.
            If (Not (Me.User_SetIdRateCompletedEvent) Is Nothing) Then
                ' The cast holds because the base class passes an InvokeCompletedEventArgs as the
                ' argument of the completion callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SetIdRateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetCustomerEmail", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetCustomerEmail() As System.Data.DataSet
            ' New Object(-1) {} has upper bound -1, which means length 0, because this operation
            ' takes no parameters. The first element of the reply array is the returned value.
            Dim results() As Object = Me.Invoke("User_GetCustomerEmail", New Object(-1) {})
            ' If the reply carries no DataSet, results(0) is Nothing and CType passes Nothing
            ' through, so callers can receive Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginUser_GetCustomerEmail(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same empty argument array as the blocking form. The DataSet can be read
            ' only through EndUser_GetCustomerEmail.
            Return Me.BeginInvoke("User_GetCustomerEmail", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndUser_GetCustomerEmail(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke returns the same reply array that Invoke would and rethrows any fault, so
            ' the extraction below mirrors the blocking form.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub User_GetCustomerEmailAsync()
            Me.User_GetCustomerEmailAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub User_GetCustomerEmailAsync(ByVal userState As Object)
            If (Me.User_GetCustomerEmailOperationCompleted Is Nothing) Then
                Me.User_GetCustomerEmailOperationCompleted = AddressOf Me.onUser_GetCustomerEmailOperationCompleted
            End If
            ' No arguments are sent. Async callers receive the DataSet only through the
            ' User_GetCustomerEmailCompleted event.
            Me.InvokeAsync("User_GetCustomerEmail", New Object(-1) {}, Me.User_GetCustomerEmailOperationCompleted, userState)
        End Sub
        
        Private Sub onUser_GetCustomerEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_GetCustomerEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Unlike the User_SetIdRate handler, this one passes on the full Results array, so
                ' the event arguments carry the DataSet together with Error, Cancelled and
                ' UserState.
                RaiseEvent User_GetCustomerEmailCompleted(Me, New User_GetCustomerEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetClientListByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetClientListByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' The Guid is boxed into a one-entry array, and Invoke serializes it as the single
            ' wrapped parameter.
            Dim results() As Object = Me.Invoke("User_GetClientListByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginUser_GetClientListByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetClientListByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndUser_GetClientListByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the DataSet from the reply exactly as the blocking form does; a Nothing reply
            ' element yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub User_GetClientListByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.User_GetClientListByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub User_GetClientListByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me.User_GetClientListByCoGUIDOperationCompleted Is Nothing) Then
                Me.User_GetClientListByCoGUIDOperationCompleted = AddressOf Me.onUser_GetClientListByCoGUIDOperationCompleted
            End If
            ' Overlapping calls all share the one callback field, so a distinct userState per call
            ' is what lets a User_GetClientListByCoGUIDCompleted handler match a reply to its
            ' request.
            Me.InvokeAsync("User_GetClientListByCoGUID", New Object() {ao_CoGUID}, Me.User_GetClientListByCoGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub onUser_GetClientListByCoGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_GetClientListByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetClientListByCoGUIDCompleted(Me, New User_GetClientListByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetLog", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLog(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer) As System.Data.DataSet
            ' Sends nine values in declaration order. ai_Actions occupies one entry that holds the
            ' whole Integer array: for example, {2, 5} becomes the ninth entry, not entries nine
            ' and ten. Reordering the entries would bind values to the wrong parameters.
            Dim results() As Object = Me.Invoke("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions})
            ' Returns the DataSet built from the reply. How the date range and the other filters
            ' select log rows is decided by the server.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetLog(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same nine-entry array as GetLog. A change to the parameter list has to be
            ' made in the blocking, Begin and Async forms together, or they will send different
            ' bodies.
            Return Me.BeginInvoke("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetLog(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLogAsync(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer)
            Me.GetLogAsync(as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLogAsync(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer, ByVal userState As Object)
            If (Me.GetLogOperationCompleted Is Nothing) Then
                Me.GetLogOperationCompleted = AddressOf Me.onGetLogOperationCompleted
            End If
            ' The array matches the blocking form entry for entry, and completion runs through the
            ' callback field created on first use.
            Me.InvokeAsync("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions}, Me.GetLogOperationCompleted, userState)
        End Sub
        
        Private Sub onGetLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLogCompleted(Me, New GetLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/ExposeLogEnums", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExposeLogEnums() As LogAction
            ' Takes no arguments. The single reply value is converted to LogAction.
            Dim results() As Object = Me.Invoke("ExposeLogEnums", New Object(-1) {})
            Return CType(results(0),LogAction)
        End Function
        
        '''<remarks/>
        Public Function BeginExposeLogEnums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ExposeLogEnums", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndExposeLogEnums(ByVal asyncResult As System.IAsyncResult) As LogAction
            ' Mirrors the blocking form: the first reply element is converted to LogAction after
            ' EndInvoke rethrows any error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LogAction)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ExposeLogEnumsAsync()
            Me.ExposeLogEnumsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ExposeLogEnumsAsync(ByVal userState As Object)
            If (Me.ExposeLogEnumsOperationCompleted Is Nothing) Then
                Me.ExposeLogEnumsOperationCompleted = AddressOf Me.onExposeLogEnumsOperationCompleted
            End If
            ' Async callers receive the LogAction value only through ExposeLogEnumsCompleted, and
            ' only if a handler is attached when the reply arrives.
            Me.InvokeAsync("ExposeLogEnums", New Object(-1) {}, Me.ExposeLogEnumsOperationCompleted, userState)
        End Sub
        
        Private Sub onExposeLogEnumsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExposeLogEnumsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExposeLogEnumsCompleted(Me, New ExposeLogEnumsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostNew", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_PostNew(ByVal ao_PySet As cPySet) As Result
            ' Sends the whole cPySet as the single wrapped parameter. The base class serializes it
            ' with XmlSerializer, so only its public read/write members reach the server. The
            ' Result reply is results(0).
            Dim results() As Object = Me.Invoke("PySet_PostNew", New Object() {ao_PySet})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_PostNew(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Serializes ao_PySet when the request is sent, so changes made to the object before
            ' EndPySet_PostNew returns may or may not be included.
            Return Me.BeginInvoke("PySet_PostNew", New Object() {ao_PySet}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_PostNew(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_PostNewAsync(ByVal ao_PySet As cPySet)
            Me.PySet_PostNewAsync(ao_PySet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_PostNewAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
            If (Me.PySet_PostNewOperationCompleted Is Nothing) Then
                Me.PySet_PostNewOperationCompleted = AddressOf Me.onPySet_PostNewOperationCompleted
            End If
            ' The Result reaches async callers through PySet_PostNewCompleted, alongside any
            ' error.
            Me.InvokeAsync("PySet_PostNew", New Object() {ao_PySet}, Me.PySet_PostNewOperationCompleted, userState)
        End Sub
        
        Private Sub onPySet_PostNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySet_PostNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_PostNewCompleted(Me, New PySet_PostNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostHold", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_PostHold(ByVal ao_PySet As cPySet) As Result
            ' The string given to Invoke names this client method. The base class uses that name
            ' to find the SOAP action and namespaces in the attribute above, so renaming the
            ' method without changing the string breaks the lookup.
            Dim results() As Object = Me.Invoke("PySet_PostHold", New Object() {ao_PySet})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_PostHold(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostHold", New Object() {ao_PySet}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same one cPySet in, one Result out shape as PySet_PostNew; only the operation name
            ' differs.
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_PostHoldAsync(ByVal ao_PySet As cPySet)
            Me.PySet_PostHoldAsync(ao_PySet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_PostHoldAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
            If (Me.PySet_PostHoldOperationCompleted Is Nothing) Then
                Me.PySet_PostHoldOperationCompleted = AddressOf Me.onPySet_PostHoldOperationCompleted
            End If
            ' Completion goes through PySet_PostHoldCompleted. An unhandled completion is dropped
            ' by the handler check.
            Me.InvokeAsync("PySet_PostHold", New Object() {ao_PySet}, Me.PySet_PostHoldOperationCompleted, userState)
        End Sub
        
        Private Sub onPySet_PostHoldOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySet_PostHoldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_PostHoldCompleted(Me, New PySet_PostHoldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostComplete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_PostComplete(ByVal ao_PySet As cPySet) As Result
            ' Same request shape as the other PySet posting operations. The name passed to Invoke
            ' selects which server action handles the cPySet.
            Dim results() As Object = Me.Invoke("PySet_PostComplete", New Object() {ao_PySet})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_PostComplete(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostComplete", New Object() {ao_PySet}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_PostCompleteAsync(ByVal ao_PySet As cPySet)
            Me.PySet_PostCompleteAsync(ao_PySet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_PostCompleteAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
            If (Me.PySet_PostCompleteOperationCompleted Is Nothing) Then
                Me.PySet_PostCompleteOperationCompleted = AddressOf Me.onPySet_PostCompleteOperationCompleted
            End If
            ' Uses the PySet_PostComplete callback field, which is distinct from the PostNew and
            ' PostHold fields, so each posting operation raises only its own event.
            Me.InvokeAsync("PySet_PostComplete", New Object() {ao_PySet}, Me.PySet_PostCompleteOperationCompleted, userState)
        End Sub
        
        Private Sub onPySet_PostCompleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySet_PostCompleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_PostCompleteCompleted(Me, New PySet_PostCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_GetById(ByVal ai_Id As Integer) As cPySet
            ' The integer id is boxed into a one-entry array. The reply is deserialized into a new
            ' cPySet, so changes made to it stay in this process unless it is sent back in a later
            ' call.
            Dim results() As Object = Me.Invoke("PySet_GetById", New Object() {ai_Id})
            Return CType(results(0),cPySet)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_GetById(ByVal asyncResult As System.IAsyncResult) As cPySet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the deserialized cPySet; if the reply element is empty, the result is
            ' Nothing.
            Return CType(results(0),cPySet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_GetByIdAsync(ByVal ai_Id As Integer)
            Me.PySet_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.PySet_GetByIdOperationCompleted Is Nothing) Then
                Me.PySet_GetByIdOperationCompleted = AddressOf Me.onPySet_GetByIdOperationCompleted
            End If
            ' The cPySet reaches async callers through PySet_GetByIdCompleted.
            Me.InvokeAsync("PySet_GetById", New Object() {ai_Id}, Me.PySet_GetByIdOperationCompleted, userState)
        End Sub
        
        Private Sub onPySet_GetByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySet_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_GetByIdCompleted(Me, New PySet_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_ProcessById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cPySet
            ' Sends two values in order, ai_Id then as_CoName. For example, (12, "A") binds 12 to
            ' ai_Id and "A" to as_CoName, and the cPySet in the reply is returned.
            Dim results() As Object = Me.Invoke("PySet_ProcessById", New Object() {ai_Id, as_CoName})
            Return CType(results(0),cPySet)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same two-entry array as the blocking form. Swapping the entries would send
            ' a string where the server expects the integer.
            Return Me.BeginInvoke("PySet_ProcessById", New Object() {ai_Id, as_CoName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_ProcessById(ByVal asyncResult As System.IAsyncResult) As cPySet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cPySet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String)
            Me.PySet_ProcessByIdAsync(ai_Id, as_CoName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal userState As Object)
            If (Me.PySet_ProcessByIdOperationCompleted Is Nothing) Then
                Me.PySet_ProcessByIdOperationCompleted = AddressOf Me.onPySet_ProcessByIdOperationCompleted
            End If
            ' Both arguments are captured in the array now, so later changes to the caller's
            ' variables do not affect this request.
            Me.InvokeAsync("PySet_ProcessById", New Object() {ai_Id, as_CoName}, Me.PySet_ProcessByIdOperationCompleted, userState)
        End Sub
        
        Private Sub onPySet_ProcessByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySet_ProcessByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_ProcessByIdCompleted(Me, New PySet_ProcessByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySetList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' Same Guid in, DataSet out shape as User_GetClientListByCoGUID, but it is sent to a
            ' different operation name.
            Dim results() As Object = Me.Invoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginPySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the DataSet from the reply once EndInvoke has rethrown any error.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.PySetList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me.PySetList_GetByCoGUIDOperationCompleted Is Nothing) Then
                Me.PySetList_GetByCoGUIDOperationCompleted = AddressOf Me.onPySetList_GetByCoGUIDOperationCompleted
            End If
            ' The DataSet reaches async callers through PySetList_GetByCoGUIDCompleted.
            Me.InvokeAsync("PySetList_GetByCoGUID", New Object() {ao_CoGUID}, Me.PySetList_GetByCoGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub onPySetList_GetByCoGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.PySetList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySetList_GetByCoGUIDCompleted(Me, New PySetList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_SetStatusAndAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Result
            ' Sends three values in order: ai_Id, ae_Status, ae_Availability. The first element of
            ' the reply is returned as the Result.
            Dim results() As Object = Me.Invoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same three-entry array as the blocking form. The Result is available only
            ' from EndPySet_SetStatusAndAvailability.
            Return Me.BeginInvoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Rethrows any error from the Begin call before reading the Result from the reply
            ' array.
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability)
            ' Passes Nothing as userState, as the other short Async overloads do, so completions
            ' of overlapping calls cannot be told apart by UserState.
            Me.PySet_SetStatusAndAvailabilityAsync(ai_Id, ae_Status, ae_Availability, Nothing)
        End Sub
        
    End Class
    
End Namespace
