' Defines the data shapes and completion plumbing for a SOAP web service client. Five plain
' classes hold values that XmlSerializer reads from and writes to the service's XML messages.
' Twelve delegate and event-argument pairs deliver the outcome of asynchronous calls. Each
' event-argument class receives an object array from whoever raises the completion, keeps that
' same array, and exposes its first element as a typed Result. Reading Result first rethrows any
' failure or cancellation recorded on the base AsyncCompletedEventArgs, so a handler should check
' Error or Cancelled, or catch, before it reads the value.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServiceSoapClient
    
    ''' <summary>
    ''' Holds one language entry as seven strings. XmlSerializer creates it through the implicit
    ''' parameterless constructor and sets each public property whose name matches an incoming
    ''' element, so renaming a property changes the XML element it binds to. The XmlType attribute
    ''' places the type in the service's XML namespace, and Serializable lets runtime serializers
    ''' copy the private fields directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class LanguageData
        
        ''' <summary>
        ''' Serializable-based serializers persist these private fields, while XmlSerializer goes
        ''' only through the public properties below, so a new member needs both a field and a
        ''' property.
        ''' </summary>
        Private imagePathField As String
        
        Private languageField As String
        
        Private idField As String
        
        Private guideUrlField As String
        
        Private buttonDownloadEnabledField As String
        
        Private buttonDownloadDisabledField As String
        
        Private buttonDownloadHoverField As String
        
        ''' <summary>
        ''' An element missing from the incoming XML leaves its property at Nothing, so callers
        ''' reading any of these strings must expect Nothing.
        ''' </summary>
        Public Property ImagePath() As String
            Get
                Return Me.imagePathField
            End Get
            Set
                Me.imagePathField = value
            End Set
        End Property
        
        Public Property Language() As String
            Get
                Return Me.languageField
            End Get
            Set
                Me.languageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Id is kept as text here, unlike the Integer Id of NameVersion, so no numeric parsing
        ''' happens during deserialization and any text the service sends is accepted.
        ''' </summary>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property GuideUrl() As String
            Get
                Return Me.guideUrlField
            End Get
            Set
                Me.guideUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three button values are plain strings with no conversion or checks; whatever the
        ''' service puts in these elements reaches the caller as is.
        ''' </summary>
        Public Property ButtonDownloadEnabled() As String
            Get
                Return Me.buttonDownloadEnabledField
            End Get
            Set
                Me.buttonDownloadEnabledField = value
            End Set
        End Property
        
        Public Property ButtonDownloadDisabled() As String
            Get
                Return Me.buttonDownloadDisabledField
            End Get
            Set
                Me.buttonDownloadDisabledField = value
            End Set
        End Property
        
        Public Property ButtonDownloadHover() As String
            Get
                Return Me.buttonDownloadHoverField
            End Get
            Set
                Me.buttonDownloadHoverField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one campaign entry, with one numeric element alongside two text elements in its XML
    ''' form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CampaignData
        
        Private imageDataField As String
        
        ''' <summary>
        ''' As a value type this starts at 0, which is also what Time returns when the element is
        ''' absent. Text that is not a valid integer makes XmlSerializer fail on the whole response,
        ''' not just on this field.
        ''' </summary>
        Private timeField As Integer
        
        Private urlField As String
        
        ''' <summary>
        ''' ImageData is carried only as a string; this class neither decodes nor validates it.
        ''' </summary>
        Public Property ImageData() As String
            Get
                Return Me.imageDataField
            End Get
            Set
                Me.imageDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DebuggerStepThrough on the class makes the debugger step over these accessors rather
        ''' than into them.
        ''' </summary>
        Public Property Time() As Integer
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
        
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a name with an Integer id. It is the element type of three different results below,
    ''' for products, product versions and product version languages, so a change here alters all
    ''' three contracts at once.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class NameVersion
        
        Private nameField As String
        
        ''' <summary>
        ''' Defaults to 0 when the element is missing, so on the client an id of 0 looks the same as
        ''' an absent id.
        ''' </summary>
        Private idField As Integer
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds user-interface texts as 26 string properties, one per XML element. Each value is
    ''' returned exactly as received, with no formatting or placeholder substitution done here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class Data
        
        ''' <summary>
        ''' Each private field backs exactly one property. The underscore in names such as
        ''' DownloadCounter_Of is part of the XML element name as well.
        ''' </summary>
        Private downloadCounter_OfField As String
        
        Private downloadCounter_DownloadedField As String
        
        Private downloadCounter_MinutesField As String
        
        Private downloadCounter_SecondsField As String
        
        Private destinationPathIsEmptyField As String
        
        Private destinationPathDoesNotExistsField As String
        
        Private fileDownloadCompleteField As String
        
        Private downloadFailedField As String
        
        Private validateExitField As String
        
        Private completeDownloadCaptionField As String
        
        Private completeDownloadTextBoxField As String
        
        Private completeDownloadRunButtonField As String
        
        Private completeDownloadBrowseFolderButtonField As String
        
        Private completeDownloadCloseButtonField As String
        
        Private toolTipMainScreenDownloadButtonField As String
        
        Private toolTipMainScreenCancelButtonField As String
        
        Private toolTipMainScreenProgressbarField As String
        
        Private toolTipMainScreenDestinationPathField As String
        
        Private toolTipMainScreenDestinationPathSelectorField As String
        
        Private toolTipCompleteScreenRunButtonField As String
        
        Private toolTipCompleteScreenBrowseFolderButtonField As String
        
        Private toolTipCompleteScreenCloseButtonField As String
        
        Private errorMessagePleaseCheckYourInternetConnectionField As String
        
        Private errorMessageFileIsInUseField As String
        
        Private errorMessageFileExistsField As String
        
        Private errorMessageNoWriteAccessField As String
        
        ''' <summary>
        ''' The four DownloadCounter values are separate strings; this class does not combine them,
        ''' so any composed progress text is built by whoever reads them.
        ''' </summary>
        Public Property DownloadCounter_Of() As String
            Get
                Return Me.downloadCounter_OfField
            End Get
            Set
                Me.downloadCounter_OfField = value
            End Set
        End Property
        
        Public Property DownloadCounter_Downloaded() As String
            Get
                Return Me.downloadCounter_DownloadedField
            End Get
            Set
                Me.downloadCounter_DownloadedField = value
            End Set
        End Property
        
        Public Property DownloadCounter_Minutes() As String
            Get
                Return Me.downloadCounter_MinutesField
            End Get
            Set
                Me.downloadCounter_MinutesField = value
            End Set
        End Property
        
        Public Property DownloadCounter_Seconds() As String
            Get
                Return Me.downloadCounter_SecondsField
            End Get
            Set
                Me.downloadCounter_SecondsField = value
            End Set
        End Property
        
        Public Property DestinationPathIsEmpty() As String
            Get
                Return Me.destinationPathIsEmptyField
            End Get
            Set
                Me.destinationPathIsEmptyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name follows the property name exactly, DoesNotExists included. Changing the
        ''' spelling here would stop the value from binding to the element the service sends,
        ''' leaving the property at Nothing.
        ''' </summary>
        Public Property DestinationPathDoesNotExists() As String
            Get
                Return Me.destinationPathDoesNotExistsField
            End Get
            Set
                Me.destinationPathDoesNotExistsField = value
            End Set
        End Property
        
        Public Property FileDownloadComplete() As String
            Get
                Return Me.fileDownloadCompleteField
            End Get
            Set
                Me.fileDownloadCompleteField = value
            End Set
        End Property
        
        Public Property DownloadFailed() As String
            Get
                Return Me.downloadFailedField
            End Get
            Set
                Me.downloadFailedField = value
            End Set
        End Property
        
        Public Property ValidateExit() As String
            Get
                Return Me.validateExitField
            End Get
            Set
                Me.validateExitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The CompleteDownload values are independent strings; nothing here links them to each
        ''' other or to the tooltip texts below.
        ''' </summary>
        Public Property CompleteDownloadCaption() As String
            Get
                Return Me.completeDownloadCaptionField
            End Get
            Set
                Me.completeDownloadCaptionField = value
            End Set
        End Property
        
        Public Property CompleteDownloadTextBox() As String
            Get
                Return Me.completeDownloadTextBoxField
            End Get
            Set
                Me.completeDownloadTextBoxField = value
            End Set
        End Property
        
        Public Property CompleteDownloadRunButton() As String
            Get
                Return Me.completeDownloadRunButtonField
            End Get
            Set
                Me.completeDownloadRunButtonField = value
            End Set
        End Property
        
        Public Property CompleteDownloadBrowseFolderButton() As String
            Get
                Return Me.completeDownloadBrowseFolderButtonField
            End Get
            Set
                Me.completeDownloadBrowseFolderButtonField = value
            End Set
        End Property
        
        Public Property CompleteDownloadCloseButton() As String
            Get
                Return Me.completeDownloadCloseButtonField
            End Get
            Set
                Me.completeDownloadCloseButtonField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The ToolTip values are plain strings like the rest; the property names group them by
        ''' screen, but the class applies no structure beyond that.
        ''' </summary>
        Public Property ToolTipMainScreenDownloadButton() As String
            Get
                Return Me.toolTipMainScreenDownloadButtonField
            End Get
            Set
                Me.toolTipMainScreenDownloadButtonField = value
            End Set
        End Property
        
        Public Property ToolTipMainScreenCancelButton() As String
            Get
                Return Me.toolTipMainScreenCancelButtonField
            End Get
            Set
                Me.toolTipMainScreenCancelButtonField = value
            End Set
        End Property
        
        Public Property ToolTipMainScreenProgressbar() As String
            Get
                Return Me.toolTipMainScreenProgressbarField
            End Get
            Set
                Me.toolTipMainScreenProgressbarField = value
            End Set
        End Property
        
        Public Property ToolTipMainScreenDestinationPath() As String
            Get
                Return Me.toolTipMainScreenDestinationPathField
            End Get
            Set
                Me.toolTipMainScreenDestinationPathField = value
            End Set
        End Property
        
        Public Property ToolTipMainScreenDestinationPathSelector() As String
            Get
                Return Me.toolTipMainScreenDestinationPathSelectorField
            End Get
            Set
                Me.toolTipMainScreenDestinationPathSelectorField = value
            End Set
        End Property
        
        Public Property ToolTipCompleteScreenRunButton() As String
            Get
                Return Me.toolTipCompleteScreenRunButtonField
            End Get
            Set
                Me.toolTipCompleteScreenRunButtonField = value
            End Set
        End Property
        
        Public Property ToolTipCompleteScreenBrowseFolderButton() As String
            Get
                Return Me.toolTipCompleteScreenBrowseFolderButtonField
            End Get
            Set
                Me.toolTipCompleteScreenBrowseFolderButtonField = value
            End Set
        End Property
        
        Public Property ToolTipCompleteScreenCloseButton() As String
            Get
                Return Me.toolTipCompleteScreenCloseButtonField
            End Get
            Set
                Me.toolTipCompleteScreenCloseButtonField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The four ErrorMessage values are plain texts; nothing here ties them to exceptions or
        ''' error codes.
        ''' </summary>
        Public Property ErrorMessagePleaseCheckYourInternetConnection() As String
            Get
                Return Me.errorMessagePleaseCheckYourInternetConnectionField
            End Get
            Set
                Me.errorMessagePleaseCheckYourInternetConnectionField = value
            End Set
        End Property
        
        Public Property ErrorMessageFileIsInUse() As String
            Get
                Return Me.errorMessageFileIsInUseField
            End Get
            Set
                Me.errorMessageFileIsInUseField = value
            End Set
        End Property
        
        Public Property ErrorMessageFileExists() As String
            Get
                Return Me.errorMessageFileExistsField
            End Get
            Set
                Me.errorMessageFileExistsField = value
            End Set
        End Property
        
        Public Property ErrorMessageNoWriteAccess() As String
            Get
                Return Me.errorMessageNoWriteAccessField
            End Get
            Set
                Me.errorMessageNoWriteAccessField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds three string values describing downloadable files; nothing in this class parses or
    ''' checks them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.1"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FileDownload
        
        Private uSfileField As String
        
        Private eMEAfileField As String
        
        Private uSSelectArrayField As String
        
        Public Property USfile() As String
            Get
                Return Me.uSfileField
            End Get
            Set
                Me.uSfileField = value
            End Set
        End Property
        
        Public Property EMEAfile() As String
            Get
                Return Me.eMEAfileField
            End Get
            Set
                Me.eMEAfileField = value
            End Set
        End Property
        
        ''' <summary>
        ''' USSelectArray is a single string in the XML contract, not an array; any structure inside
        ''' the text is left to the caller to interpret.
        ''' </summary>
        Public Property USSelectArray() As String
            Get
                Return Me.uSSelectArrayField
            End Get
            Set
                Me.uSSelectArrayField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers with this signature receive the sender and the completion arguments. The same
    ''' pattern repeats for every operation below: one delegate and one argument class per call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTotalLanguageCompletedEventHandler(ByVal sender As Object, ByVal e As GetTotalLanguageCompletedEventArgs)
    
    ''' <summary>
    ''' Wraps the completion of the language call. The base AsyncCompletedEventArgs stores the
    ''' error, the cancellation flag and the user state, and this class adds only the raw result
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTotalLanguageCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw values passed at construction; only the element at index 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in this assembly, so outside handlers can receive
        ''' these arguments but cannot create them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class must receive the exception and the cancelled flag, because
            ' RaiseExceptionIfNecessary reads them later to decide whether Result may be returned.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference passed in, so later changes to that array's contents show
            ' through Result.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns an array of LanguageData; a Nothing first element comes back as Nothing, not as
        ''' an empty array.
        ''' </summary>
        Public ReadOnly Property Result() As LanguageData()
            Get
                ' Throws before the cast when the call failed or was cancelled, so a handler never
                ' receives a value from a call that did not finish. A failure arrives as a
                ' TargetInvocationException with the original exception inside it, and a
                ' cancellation arrives as an InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' CType performs a checked conversion; if the first element holds anything other
                ' than a LanguageData array or Nothing, an InvalidCastException is thrown here.
                Return CType(Me.results(0),LanguageData())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the other argument classes, with Result typed as String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the first element as text; when that element is Nothing, Result is Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetVersionMessageCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionMessageCompletedEventArgs)
    
    ''' <summary>
    ''' Matches GetVersionCompletedEventArgs in every respect except its name and the delegate it
    ''' pairs with.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionMessageCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesCompletedEventArgs)
    
    ''' <summary>
    ''' Unlike the array-returning calls, this result is a single FileDownload object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As FileDownload
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing first element gives Nothing here, so handlers should test Result
                ' before reading USfile, EMEAfile or USSelectArray.
                Return CType(Me.results(0),FileDownload)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub SetLogCompletedEventHandler(ByVal sender As Object, ByVal e As SetLogCompletedEventArgs)
    
    ''' <summary>
    ''' This is the only argument class whose Result is a value type, which changes how a missing
    ''' value shows up.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting to Boolean differs from the reference casts elsewhere. A Nothing
                ' first element becomes False instead of Nothing, so a missing value and an
                ' explicit False look the same. For example, results = {Nothing} gives False, and
                ' results = {True} gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTopImageCompletedEventHandler(ByVal sender As Object, ByVal e As GetTopImageCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arguments whose Result is a single string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTopImageCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetTextsCompletedEventHandler(ByVal sender As Object, ByVal e As GetTextsCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arguments for the texts call; Result carries one Data object holding every
    ''' interface string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTextsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Data
            Get
                Me.RaiseExceptionIfNecessary
                ' Hands back the single Data instance, or Nothing if the first element is Nothing,
                ' in which case every text lookup on it would fail.
                Return CType(Me.results(0),Data)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductsCompletedEventArgs)
    
    ''' <summary>
    ''' The first of three argument classes whose Result is a NameVersion array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Nothing in the first element yields Nothing; an empty array is returned only if one was
        ''' stored.
        ''' </summary>
        Public ReadOnly Property Result() As NameVersion()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),NameVersion())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetProductVersionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductVersionsCompletedEventArgs)
    
    ''' <summary>
    ''' Same as GetProductsCompletedEventArgs apart from its name; both return NameVersion arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductVersionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As NameVersion()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),NameVersion())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetProductVersionLanguagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductVersionLanguagesCompletedEventArgs)
    
    ''' <summary>
    ''' Same NameVersion array result as the two classes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetProductVersionLanguagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As NameVersion()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),NameVersion())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arguments whose Result is a single string, kept separate from
    ''' GetFilesCompletedEventArgs, which returns a FileDownload object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFileCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetCampaignImagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetCampaignImagesCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arguments for the campaign call; each element of Result is a CampaignData whose
    ''' Time is 0 when the service omitted it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCampaignImagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CampaignData()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast expects a CampaignData array at index 0; any other non-Nothing type
                ' throws InvalidCastException when Result is read.
                Return CType(Me.results(0),CampaignData())
            End Get
        End Property
    End Class
    
End Namespace
