' Defines XML-serializable data contracts and the plumbing for asynchronous completion of a SOAP
' service whose types all share one XML namespace. Tax, QuoteLocation and AttachmentInfo extend
' Entity and hold every value as Object, while EntityInfo and Attachment use concrete types.
' Attachment pairs raw bytes with an AttachmentInfo. Each class ending in CompletedEventArgs wraps
' the result array of one asynchronous call, and its matching delegate is the handler signature
' for that call's completion event. Reading Result first rethrows any stored failure and then
' casts element 0 to the call's return type.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.autotask.webservices6
'<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Class Tax
    Inherits Entity
    
    ''' <summary>
    ''' Every Tax field is declared Object, so XmlSerializer writes an xsi:type attribute beside
    ''' each non-null value and restores that runtime type on reading. A field left Nothing is
    ''' omitted from the XML rather than sent empty.
    ''' </summary>
    Private taxRegionIDField As Object
    
    Private taxCategoryIDField As Object
    
    Private taxNameField As Object
    
    Private taxRateField As Object
    
    ''' <summary>
    ''' Fields stay Nothing until they are set or deserialized, since no constructor assigns them.
    ''' </summary>
    Private isCompoundedField As Object
    
    '<remarks/>
    Public Property TaxRegionID() As Object
        Get
            ' Getters hand back the stored object untouched, so a caller reading any Tax property
            ' gets whatever runtime type deserialization produced and must convert it itself, for
            ' example with CDec or CBool.
            Return Me.taxRegionIDField
        End Get
        Set
            ' Setters accept any value without checks. A type that XmlSerializer was not told
            ' about only fails later, when the object is serialized, as an
            ' InvalidOperationException.
            Me.taxRegionIDField = value
        End Set
    End Property
    
    '<remarks/>
    Public Property TaxCategoryID() As Object
        Get
            Return Me.taxCategoryIDField
        End Get
        Set
            Me.taxCategoryIDField = value
        End Set
    End Property
    
    '<remarks/>
    Public Property TaxName() As Object
        Get
            Return Me.taxNameField
        End Get
        Set
            Me.taxNameField = value
        End Set
    End Property
    
    '<remarks/>
    Public Property TaxRate() As Object
        Get
            ' TaxRate is Object, so convert it, for example with CDec, before doing arithmetic.
            ' With Option Strict On, arithmetic on the raw property will not compile.
            Return Me.taxRateField
        End Get
        Set
            Me.taxRateField = value
        End Set
    End Property
    
    '<remarks/>
    Public Property IsCompounded() As Object
        Get
            ' Being Object, IsCompounded cannot be used directly as a Boolean under Option Strict
            ' On. Convert it first, bearing in mind that CBool(Nothing) yields False.
            Return Me.isCompoundedField
        End Get
        Set
            Me.isCompoundedField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Class QuoteLocation
    Inherits Entity
    
    ''' <summary>
    ''' QuoteLocation repeats the Tax pattern: five Object fields, each serialized as its own
    ''' element named after the property, with Nothing values left out.
    ''' </summary>
    Private address1Field As Object
    
    Private address2Field As Object
    
    Private cityField As Object
    
    Private stateField As Object
    
    Private postalCodeField As Object
    
    '''<remarks/>
    Public Property Address1() As Object
        Get
            ' Address1 and Address2 are independent, and nothing here joins them, so any
            ' formatting into one address line is up to the caller.
            Return Me.address1Field
        End Get
        Set
            Me.address1Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Address2() As Object
        Get
            Return Me.address2Field
        End Get
        Set
            Me.address2Field = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property City() As Object
        Get
            Return Me.cityField
        End Get
        Set
            Me.cityField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property State() As Object
        Get
            Return Me.stateField
        End Get
        Set
            Me.stateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property PostalCode() As Object
        Get
            ' PostalCode is Object too, so a code with leading zeros keeps them only if it was
            ' stored as a String rather than as a number.
            Return Me.postalCodeField
        End Get
        Set
            Me.postalCodeField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Class AttachmentInfo
    Inherits Entity
    
    ''' <summary>
    ''' AttachmentInfo carries only metadata about a file. The bytes themselves travel separately in
    ''' Attachment.Data, which is paired with this object through Attachment.Info.
    ''' </summary>
    Private parentIDField As Object
    
    Private parentTypeField As Object
    
    Private typeField As Object
    
    Private titleField As Object
    
    Private fullPathField As Object
    
    Private attachDateField As Object
    
    Private fileSizeField As Object
    
    Private attachedByResourceIDField As Object
    
    Private attachedByContactIDField As Object
    
    Private publishField As Object
    
    Private contentTypeField As Object
    
    Private opportunityIDField As Object
    
    '''<remarks/>
    Public Property ParentID() As Object
        Get
            ' ParentID and ParentType are separate values, and nothing in this class checks that
            ' they agree, so the caller must set both together.
            Return Me.parentIDField
        End Get
        Set
            Me.parentIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ParentType() As Object
        Get
            Return Me.parentTypeField
        End Get
        Set
            Me.parentTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Type() As Object
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Title() As Object
        Get
            Return Me.titleField
        End Get
        Set
            Me.titleField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FullPath() As Object
        Get
            Return Me.fullPathField
        End Get
        Set
            Me.fullPathField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AttachDate() As Object
        Get
            ' AttachDate is Object, so a value read back may be a DateTime or a string depending
            ' on the xsi:type the sender used. Convert it before comparing dates.
            Return Me.attachDateField
        End Get
        Set
            Me.attachDateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property FileSize() As Object
        Get
            ' FileSize is kept apart from Attachment.Data and is never recomputed from it, so
            ' after replacing the bytes the caller must update this value as well.
            Return Me.fileSizeField
        End Get
        Set
            Me.fileSizeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AttachedByResourceID() As Object
        Get
            Return Me.attachedByResourceIDField
        End Get
        Set
            Me.attachedByResourceIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property AttachedByContactID() As Object
        Get
            Return Me.attachedByContactIDField
        End Get
        Set
            Me.attachedByContactIDField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Publish() As Object
        Get
            Return Me.publishField
        End Get
        Set
            Me.publishField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ContentType() As Object
        Get
            Return Me.contentTypeField
        End Get
        Set
            Me.contentTypeField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property OpportunityID() As Object
        Get
            ' OpportunityID sits alongside ParentID rather than replacing it, so an attachment can
            ' carry both links at once.
            Return Me.opportunityIDField
        End Get
        Set
            Me.opportunityIDField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Class EntityInfo
    
    ''' <summary>
    ''' EntityInfo, unlike the Entity subclasses above, has concrete types and no base class, so its
    ''' values need no conversion. A missing Name deserializes as Nothing.
    ''' </summary>
    Private nameField As String
    
    ''' <summary>
    ''' The capability flags are Boolean fields that default to False, so an element absent from the
    ''' XML reads as not permitted rather than as unknown.
    ''' </summary>
    Private canUpdateField As Boolean
    
    Private canDeleteField As Boolean
    
    Private canCreateField As Boolean
    
    Private canQueryField As Boolean
    
    Private hasUserDefinedFieldsField As Boolean
    
    '''<remarks/>
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            ' Setting Name to Nothing is allowed, and XmlSerializer then omits the element.
            Me.nameField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CanUpdate() As Boolean
        Get
            Return Me.canUpdateField
        End Get
        Set
            Me.canUpdateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CanDelete() As Boolean
        Get
            Return Me.canDeleteField
        End Get
        Set
            Me.canDeleteField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CanCreate() As Boolean
        Get
            Return Me.canCreateField
        End Get
        Set
            Me.canCreateField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property CanQuery() As Boolean
        Get
            Return Me.canQueryField
        End Get
        Set
            Me.canQueryField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property HasUserDefinedFields() As Boolean
        Get
            Return Me.hasUserDefinedFieldsField
        End Get
        Set
            Me.hasUserDefinedFieldsField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Class Attachment
    
    ''' <summary>
    ''' The base64Binary data type on Data makes XmlSerializer send these bytes as base64 text, four
    ''' characters for every three bytes. For example, 1,000 bytes become ceil(1000/3) = 334 groups,
    ''' or 1,336 characters.
    ''' </summary>
    Private dataField() As Byte
    
    ''' <summary>
    ''' Info holds the metadata for the same bytes. If it is left Nothing it is simply omitted, and
    ''' the bytes travel without a title, type or parent.
    ''' </summary>
    Private infoField As AttachmentInfo
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
    Public Property Data() As Byte()
        Get
            ' The getter returns the field itself, not a copy, so changing an element of the
            ' returned array changes this Attachment's content too.
            Return Me.dataField
        End Get
        Set
            ' The setter keeps the caller's array reference, so later edits to that array by the
            ' caller show through here.
            Me.dataField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property Info() As AttachmentInfo
        Get
            Return Me.infoField
        End Get
        Set
            ' Info is a single AttachmentInfo, so one Attachment describes exactly one file.
            Me.infoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://autotask.net/ATWS/v1_5/")>  _
Public Enum EntityReturnInfoDatabaseAction
    
    '''<remarks/>
    None
    
    '''<remarks/>
    Created
    
    '''<remarks/>
    Updated
End Enum

''' <summary>
''' Each class ending in CompletedEventArgs has the same shape: a results array handed in by the
''' code that finished the call, plus a Result property typed to that call's return value.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetAttachmentCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Index 0 holds the call's return value, and no other index is read by this class.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend limits construction to code in the same assembly, so handlers outside it only receive
    ''' these objects and never build them.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' The base constructor stores the error, the cancellation flag and the user state that
        ' RaiseExceptionIfNecessary later inspects.
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Attachment
        Get
            ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when the
            ' call failed, or an InvalidOperationException when it was cancelled. Handlers should
            ' therefore test Error and Cancelled before touching Result.
            Me.RaiseExceptionIfNecessary
            ' The cast keeps Nothing as Nothing and raises InvalidCastException for any other
            ' wrong type. If the results array is Nothing or empty, the failure happens here
            ' instead, on the index.
            Return CType(Me.results(0),Attachment)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CreateAttachmentCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Long
        Get
            Me.RaiseExceptionIfNecessary
            ' Converting to Long with CType turns a Nothing element into 0, so a zero Result
            ' cannot be told apart from a missing value by this property alone.
            Return CType(Me.results(0),Long)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class DeleteAttachmentCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        ' The array passed in is kept by reference, and nothing copies it before Result reads
        ' element 0.
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing element comes back as Nothing, not as an empty string, so callers should
            ' test for Nothing before using the text.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class getEntityInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As EntityInfo()
        Get
            Me.RaiseExceptionIfNecessary
            ' The array is cast, not copied, so the handler gets the same EntityInfo instances
            ' that the results array holds.
            Return CType(Me.results(0),EntityInfo())
        End Get
    End Property
End Class

''' <summary>
''' GetFieldInfoCompletedEventArgs and getUDFInfoCompletedEventArgs differ only in name. Both expose
''' Field(), so the handler delegate, not the result type, tells them apart.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetFieldInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Field()
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),Field())
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class getUDFInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Field()
        Get
            Me.RaiseExceptionIfNecessary
            ' A results element of Nothing yields a Nothing array here, not an empty one, so check
            ' for Nothing before looping.
            Return CType(Me.results(0),Field())
        End Get
    End Property
End Class

''' <summary>
''' query, create, update, delete and getThresholdAndUsageInfo all return ATWSResponse, so the args
''' class received is the only clue to which operation produced a given response.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class queryCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),ATWSResponse)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class createCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSResponse
        Get
            Me.RaiseExceptionIfNecessary
            ' This class uses the same check-then-cast sequence as its siblings: failure or
            ' cancellation is raised before element 0 is read.
            Return CType(Me.results(0),ATWSResponse)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class updateCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSResponse
        Get
            Me.RaiseExceptionIfNecessary
            ' Reading Result twice repeats the check and the cast but does no network work,
            ' because the value lives only in the stored array.
            Return CType(Me.results(0),ATWSResponse)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class deleteCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),ATWSResponse)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class getZoneInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSZoneInfo
        Get
            Me.RaiseExceptionIfNecessary
            ' The result is an ATWSZoneInfo rather than an ATWSResponse, so element 0 must hold
            ' that type or the cast throws.
            Return CType(Me.results(0),ATWSZoneInfo)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class getThresholdAndUsageInfoCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As ATWSResponse
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),ATWSResponse)
        End Get
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetWsdlVersionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' The result is text, read through the same String conversion as in
            ' DeleteAttachmentCompletedEventArgs, so Nothing passes through unchanged.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Each delegate takes the sender plus the one args class with the matching prefix, which fixes the
''' type of Result that its handler sees.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub createCompletedEventHandler(ByVal sender As Object, ByVal e As createCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub deleteCompletedEventHandler(ByVal sender As Object, ByVal e As deleteCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub getEntityInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getEntityInfoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub getThresholdAndUsageInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getThresholdAndUsageInfoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub getUDFInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getUDFInfoCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub getZoneInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getZoneInfoCompletedEventArgs)

''' <summary>
''' queryCompletedEventHandler and updateCompletedEventHandler both end up reading an ATWSResponse,
''' but they are distinct delegate types, so one cannot be attached where the other is expected.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub queryCompletedEventHandler(ByVal sender As Object, ByVal e As queryCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub updateCompletedEventHandler(ByVal sender As Object, ByVal e As updateCompletedEventArgs)

''' <summary>
''' Attachment handlers receive a Long, a String or an Attachment through Result, matching
''' CreateAttachment, DeleteAttachment and GetAttachment in that order.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub CreateAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAttachmentCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub DeleteAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAttachmentCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub GetAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As GetAttachmentCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub GetFieldInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetFieldInfoCompletedEventArgs)

''' <summary>
''' The handler for the version call reads a String through Result, and like the other handlers here
''' it should check Error before reading.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209")>  _
Public Delegate Sub GetWsdlVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetWsdlVersionCompletedEventArgs)
End Namespace
