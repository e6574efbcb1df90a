' Wraps a SOAP web service as a .NET client proxy built on SoapHttpClientProtocol. Each remote
' operation has the same four parts: a blocking method that calls Invoke and casts the first
' result, a one-argument async overload that passes Nothing as user state, a two-argument async
' overload that starts InvokeAsync with a cached callback, and a private completion handler that
' turns the framework's InvokeCompletedEventArgs into a typed Completed event. An
' AutotaskIntegrations object stored on the proxy goes out as a SOAP header with every operation
' except getZoneInfo. The Url and UseDefaultCredentials overrides share a flag so that credentials
' switched on automatically for a localhost endpoint are switched off when the proxy is pointed at
' another host.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6
    
    ''' <summary>
    ''' Proxy class whose SOAP binding name and namespace come from this attribute; the debugger
    ''' steps over its members. A caller sets Url (or keeps the configured one), sets
    ''' AutotaskIntegrationsValue, then either calls an operation directly or subscribes to its
    ''' Completed event and calls the matching Async method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ATWSSoap", [Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
    Public Class ATWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the SOAP header. The SoapHeaderAttribute on the operations names the
        ''' public property, and whatever object it holds when a call starts is serialized into that
        ''' request's header.
        ''' </summary>
        Private autotaskIntegrationsValueField As AutotaskIntegrations
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each is created on the first async call to its
        ''' operation and reused by every later call on this instance.
        ''' </summary>
        Private GetAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getEntityInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFieldInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUDFInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private queryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private createOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getZoneInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getThresholdAndUsageInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetWsdlVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials through this class, or the endpoint
        ''' is not localhost. False only while the value was switched on by the constructor, which
        ''' is the one case the Url setter undoes.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes its endpoint from application settings and, for a localhost endpoint on a high
        ''' port, sends the Windows credentials of the current user by default.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter. MyBase.Url is not yet a localhost address at
            ' this point, so the setter's reset branch does not run here.
            Me.Url = My.MySettings.Default.garroTia_net_autotask_webservices6_ATWS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Runs through the shadowed setter, which marks the value as explicit. The next
                ' line must come after it to clear that mark; swapping them would leave the flag
                ' True, and a later move to a remote Url would keep sending default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint never had credentials switched on automatically, so it
                ' counts as explicit and the Url setter will leave the caller's choice alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Header object sent with the operations that carry the SoapHeader attribute. Assign it
        ''' before the first call; Nothing at call time means the header object is absent from that
        ''' request.
        ''' </summary>
        Public Property AutotaskIntegrationsValue() As AutotaskIntegrations
            Get
                Return Me.autotaskIntegrationsValueField
            End Get
            Set
                Me.autotaskIntegrationsValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base Url so that a change of endpoint can also undo automatic credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Because of AndAlso, the checks run left to right and stop early. Example: the
                ' old Url is a localhost address on port 8080 with the flag False, and the new
                ' value names a remote host, so all three tests pass and default credentials are
                ' turned off. If the old Url was not local, the new value is never parsed here.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, not through the shadowed setter, so the
                    ' flag stays False and a later return to localhost does not count as a
                    ' caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hides the base property so that any assignment by a caller records that the choice was
        ''' made deliberately.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set, later Url changes never alter UseDefaultCredentials again for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' One event per operation, raised by the matching private handler when an async call ends.
        ''' A call whose event has no subscriber finishes with its result and any error discarded.
        ''' </summary>
        Public Event GetAttachmentCompleted As GetAttachmentCompletedEventHandler
        
        Public Event CreateAttachmentCompleted As CreateAttachmentCompletedEventHandler
        
        Public Event DeleteAttachmentCompleted As DeleteAttachmentCompletedEventHandler
        
        Public Event getEntityInfoCompleted As getEntityInfoCompletedEventHandler
        
        Public Event GetFieldInfoCompleted As GetFieldInfoCompletedEventHandler
        
        Public Event getUDFInfoCompleted As getUDFInfoCompletedEventHandler
        
        Public Event queryCompleted As queryCompletedEventHandler
        
        Public Event createCompleted As createCompletedEventHandler
        
        Public Event updateCompleted As updateCompletedEventHandler
        
        Public Event deleteCompleted As deleteCompletedEventHandler
        
        Public Event getZoneInfoCompleted As getZoneInfoCompletedEventHandler
        
        Public Event getThresholdAndUsageInfoCompleted As getThresholdAndUsageInfoCompletedEventHandler
        
        Public Event GetWsdlVersionCompleted As GetWsdlVersionCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces here decide the request envelope. Invoke finds these
        ''' attributes through the method name string, so renaming the method without changing that
        ''' string breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/GetAttachment", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function GetAttachment(ByVal attachmentId As Long) As Attachment
            ' Blocks until the response arrives. A SOAP fault or transport failure surfaces as an
            ' exception from Invoke rather than as a return value.
            Dim results() As Object = Me.Invoke("GetAttachment", New Object() {attachmentId})
            ' Element 0 holds the return value; any further elements would hold out parameters,
            ' which this operation does not have.
            Return CType(results(0),Attachment)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state. Calls started this way cannot be told apart by
        ''' state in the Completed event or in CancelAsync.
        ''' </summary>
        Public Overloads Sub GetAttachmentAsync(ByVal attachmentId As Long)
            Me.GetAttachmentAsync(attachmentId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once. The outcome, including any exception, arrives later through
        ''' GetAttachmentCompleted instead of being thrown here.
        ''' </summary>
        Public Overloads Sub GetAttachmentAsync(ByVal attachmentId As Long, ByVal userState As Object)
            ' Creates the delegate only once; the check keeps repeated async calls from allocating
            ' a new one each time.
            If (Me.GetAttachmentOperationCompleted Is Nothing) Then
                Me.GetAttachmentOperationCompleted = AddressOf Me.OnGetAttachmentOperationCompleted
            End If
            ' The framework calls the cached delegate when the call ends, posting it to the
            ' synchronization context that was current when the call started, so on a UI thread
            ' the event is raised on that thread.
            Me.InvokeAsync("GetAttachment", New Object() {attachmentId}, Me.GetAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAttachmentOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field. When no handler is attached, nothing is raised and
            ' the result is dropped.
            If (Not (Me.GetAttachmentCompletedEvent) Is Nothing) Then
                ' The framework always passes InvokeCompletedEventArgs to this callback, so the
                ' cast holds for calls started by GetAttachmentAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw Results array, Error, Cancelled flag and the caller's user
                ' state; the typed event-args class reads the result from that array.
                RaiseEvent GetAttachmentCompleted(Me, New GetAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/CreateAttachment", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function CreateAttachment(ByVal attachment As Attachment) As Long
            Dim results() As Object = Me.Invoke("CreateAttachment", New Object() {attachment})
            ' Converts element 0 to the numeric value returned for the new attachment.
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub CreateAttachmentAsync(ByVal attachment As Attachment)
            Me.CreateAttachmentAsync(attachment, Nothing)
        End Sub
        
        Public Overloads Sub CreateAttachmentAsync(ByVal attachment As Attachment, ByVal userState As Object)
            If (Me.CreateAttachmentOperationCompleted Is Nothing) Then
                Me.CreateAttachmentOperationCompleted = AddressOf Me.OnCreateAttachmentOperationCompleted
            End If
            Me.InvokeAsync("CreateAttachment", New Object() {attachment}, Me.CreateAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateAttachmentCompleted(Me, New CreateAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/DeleteAttachment", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function DeleteAttachment(ByVal attachmentId As Long) As String
            Dim results() As Object = Me.Invoke("DeleteAttachment", New Object() {attachmentId})
            ' Returns the service's reply as text rather than a typed response object.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteAttachmentAsync(ByVal attachmentId As Long)
            Me.DeleteAttachmentAsync(attachmentId, Nothing)
        End Sub
        
        Public Overloads Sub DeleteAttachmentAsync(ByVal attachmentId As Long, ByVal userState As Object)
            If (Me.DeleteAttachmentOperationCompleted Is Nothing) Then
                Me.DeleteAttachmentOperationCompleted = AddressOf Me.OnDeleteAttachmentOperationCompleted
            End If
            Me.InvokeAsync("DeleteAttachment", New Object() {attachmentId}, Me.DeleteAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteAttachmentCompleted(Me, New DeleteAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The wire names here (request, response and result-array elements) are set explicitly and
        ''' are capitalized differently from the method name, so the XML and the .NET name can
        ''' differ without breaking the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/GetEntityInfo", RequestElementName:="GetEntityInfo", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseElementName:="GetEntityInfoResponse", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getEntityInfo() As <System.Xml.Serialization.XmlArrayAttribute("GetEntityInfoResult")> EntityInfo()
            ' New Object(-1) {} is an empty array: the operation takes no parameters, and the
            ' string must match the .NET method name, not the wire element name.
            Dim results() As Object = Me.Invoke("getEntityInfo", New Object(-1) {})
            ' The array element name comes from the XmlArray attribute on the return type.
            Return CType(results(0),EntityInfo())
        End Function
        
        Public Overloads Sub getEntityInfoAsync()
            Me.getEntityInfoAsync(Nothing)
        End Sub
        
        Public Overloads Sub getEntityInfoAsync(ByVal userState As Object)
            If (Me.getEntityInfoOperationCompleted Is Nothing) Then
                Me.getEntityInfoOperationCompleted = AddressOf Me.OngetEntityInfoOperationCompleted
            End If
            ' Starts the call with the same empty parameter list as the blocking version.
            Me.InvokeAsync("getEntityInfo", New Object(-1) {}, Me.getEntityInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetEntityInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getEntityInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getEntityInfoCompleted(Me, New getEntityInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/GetFieldInfo", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function GetFieldInfo(ByVal psObjectType As String) As Field()
            ' Sends the object type name as the only parameter and casts the reply to an array of
            ' Field.
            Dim results() As Object = Me.Invoke("GetFieldInfo", New Object() {psObjectType})
            Return CType(results(0),Field())
        End Function
        
        Public Overloads Sub GetFieldInfoAsync(ByVal psObjectType As String)
            Me.GetFieldInfoAsync(psObjectType, Nothing)
        End Sub
        
        Public Overloads Sub GetFieldInfoAsync(ByVal psObjectType As String, ByVal userState As Object)
            If (Me.GetFieldInfoOperationCompleted Is Nothing) Then
                Me.GetFieldInfoOperationCompleted = AddressOf Me.OnGetFieldInfoOperationCompleted
            End If
            Me.InvokeAsync("GetFieldInfo", New Object() {psObjectType}, Me.GetFieldInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFieldInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFieldInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFieldInfoCompleted(Me, New GetFieldInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/getUDFInfo", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function getUDFInfo(ByVal psTable As String) As Field()
            ' Sends the table name and returns the same Field array type as GetFieldInfo.
            Dim results() As Object = Me.Invoke("getUDFInfo", New Object() {psTable})
            Return CType(results(0),Field())
        End Function
        
        Public Overloads Sub getUDFInfoAsync(ByVal psTable As String)
            Me.getUDFInfoAsync(psTable, Nothing)
        End Sub
        
        Public Overloads Sub getUDFInfoAsync(ByVal psTable As String, ByVal userState As Object)
            If (Me.getUDFInfoOperationCompleted Is Nothing) Then
                Me.getUDFInfoOperationCompleted = AddressOf Me.OngetUDFInfoOperationCompleted
            End If
            Me.InvokeAsync("getUDFInfo", New Object() {psTable}, Me.getUDFInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUDFInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUDFInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUDFInfoCompleted(Me, New getUDFInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/query", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function query(ByVal sXML As String) As ATWSResponse
            Dim results() As Object = Me.Invoke("query", New Object() {sXML})
            Return CType(results(0),ATWSResponse)
        End Function
        
        Public Overloads Sub queryAsync(ByVal sXML As String)
            Me.queryAsync(sXML, Nothing)
        End Sub
        
        Public Overloads Sub queryAsync(ByVal sXML As String, ByVal userState As Object)
            If (Me.queryOperationCompleted Is Nothing) Then
                Me.queryOperationCompleted = AddressOf Me.OnqueryOperationCompleted
            End If
            Me.InvokeAsync("query", New Object() {sXML}, Me.queryOperationCompleted, userState)
        End Sub
        
        Private Sub OnqueryOperationCompleted(ByVal arg As Object)
            If (Not (Me.queryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent queryCompleted(Me, New queryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/create", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function create(ByVal Entities() As Entity) As ATWSResponse
            ' The Entities array is wrapped as one element of the parameter array. Passing it
            ' unwrapped would let array covariance treat each entity as a separate parameter, and
            ' the parameter count would no longer match the operation.
            Dim results() As Object = Me.Invoke("create", New Object() {Entities})
            Return CType(results(0),ATWSResponse)
        End Function
        
        Public Overloads Sub createAsync(ByVal Entities() As Entity)
            Me.createAsync(Entities, Nothing)
        End Sub
        
        Public Overloads Sub createAsync(ByVal Entities() As Entity, ByVal userState As Object)
            If (Me.createOperationCompleted Is Nothing) Then
                Me.createOperationCompleted = AddressOf Me.OncreateOperationCompleted
            End If
            Me.InvokeAsync("create", New Object() {Entities}, Me.createOperationCompleted, userState)
        End Sub
        
        Private Sub OncreateOperationCompleted(ByVal arg As Object)
            If (Not (Me.createCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent createCompleted(Me, New createCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/update", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function update(ByVal Entities() As Entity) As ATWSResponse
            ' Same wrapping as create: the whole array is the single parameter.
            Dim results() As Object = Me.Invoke("update", New Object() {Entities})
            Return CType(results(0),ATWSResponse)
        End Function
        
        Public Overloads Sub updateAsync(ByVal Entities() As Entity)
            Me.updateAsync(Entities, Nothing)
        End Sub
        
        Public Overloads Sub updateAsync(ByVal Entities() As Entity, ByVal userState As Object)
            If (Me.updateOperationCompleted Is Nothing) Then
                Me.updateOperationCompleted = AddressOf Me.OnupdateOperationCompleted
            End If
            Me.InvokeAsync("update", New Object() {Entities}, Me.updateOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateCompleted(Me, New updateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/delete", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function delete(ByVal Entities() As Entity) As ATWSResponse
            ' Same wrapping as create; the outcome is reported in the returned ATWSResponse, not
            ' by an exception, unless the call itself fails.
            Dim results() As Object = Me.Invoke("delete", New Object() {Entities})
            Return CType(results(0),ATWSResponse)
        End Function
        
        Public Overloads Sub deleteAsync(ByVal Entities() As Entity)
            Me.deleteAsync(Entities, Nothing)
        End Sub
        
        Public Overloads Sub deleteAsync(ByVal Entities() As Entity, ByVal userState As Object)
            If (Me.deleteOperationCompleted Is Nothing) Then
                Me.deleteOperationCompleted = AddressOf Me.OndeleteOperationCompleted
            End If
            Me.InvokeAsync("delete", New Object() {Entities}, Me.deleteOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.deleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteCompleted(Me, New deleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has no SoapHeader attribute, so AutotaskIntegrationsValue is not sent
        ''' with it; it works from the user name alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/getZoneInfo", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getZoneInfo(ByVal UserName As String) As ATWSZoneInfo
            Dim results() As Object = Me.Invoke("getZoneInfo", New Object() {UserName})
            Return CType(results(0),ATWSZoneInfo)
        End Function
        
        Public Overloads Sub getZoneInfoAsync(ByVal UserName As String)
            Me.getZoneInfoAsync(UserName, Nothing)
        End Sub
        
        Public Overloads Sub getZoneInfoAsync(ByVal UserName As String, ByVal userState As Object)
            If (Me.getZoneInfoOperationCompleted Is Nothing) Then
                Me.getZoneInfoOperationCompleted = AddressOf Me.OngetZoneInfoOperationCompleted
            End If
            Me.InvokeAsync("getZoneInfo", New Object() {UserName}, Me.getZoneInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetZoneInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getZoneInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getZoneInfoCompleted(Me, New getZoneInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/getThresholdAndUsageInfo", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue")>  _
        Public Function getThresholdAndUsageInfo() As ATWSResponse
            ' Takes no parameters and returns the same response type as query, create, update and
            ' delete.
            Dim results() As Object = Me.Invoke("getThresholdAndUsageInfo", New Object(-1) {})
            Return CType(results(0),ATWSResponse)
        End Function
        
        Public Overloads Sub getThresholdAndUsageInfoAsync()
            Me.getThresholdAndUsageInfoAsync(Nothing)
        End Sub
        
        Public Overloads Sub getThresholdAndUsageInfoAsync(ByVal userState As Object)
            If (Me.getThresholdAndUsageInfoOperationCompleted Is Nothing) Then
                Me.getThresholdAndUsageInfoOperationCompleted = AddressOf Me.OngetThresholdAndUsageInfoOperationCompleted
            End If
            Me.InvokeAsync("getThresholdAndUsageInfo", New Object(-1) {}, Me.getThresholdAndUsageInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetThresholdAndUsageInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getThresholdAndUsageInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getThresholdAndUsageInfoCompleted(Me, New getThresholdAndUsageInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutotaskIntegrationsValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://autotask.net/ATWS/v1_5/GetWsdlVersion", RequestNamespace:="http://autotask.net/ATWS/v1_5/", ResponseNamespace:="http://autotask.net/ATWS/v1_5/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetWsdlVersion() As String
            ' Takes no parameters and returns the reply as a plain string.
            Dim results() As Object = Me.Invoke("GetWsdlVersion", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetWsdlVersionAsync()
            Me.GetWsdlVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetWsdlVersionAsync(ByVal userState As Object)
            If (Me.GetWsdlVersionOperationCompleted Is Nothing) Then
                Me.GetWsdlVersionOperationCompleted = AddressOf Me.OnGetWsdlVersionOperationCompleted
            End If
            Me.InvokeAsync("GetWsdlVersion", New Object(-1) {}, Me.GetWsdlVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetWsdlVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetWsdlVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetWsdlVersionCompleted(Me, New GetWsdlVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending async call that was started with
        ''' this same userState. The canceled call still reaches its Completed event with Cancelled
        ''' set, if anyone is subscribed.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a host named localhost (in any letter case) on a port of 1024 or
        ''' higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the shared String.Empty reference count as non-local, so the constructor
            ' and setter never parse them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Uri needs an absolute address; a relative or malformed string makes this constructor
            ' throw, and the exception passes out through the caller, such as the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: a localhost URI with port 8080 gives True. A localhost URI with no port
            ' gives False, because Uri reports the scheme default of 80 for http, which is below
            ' 1024. A different host on port 8443 also gives False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
