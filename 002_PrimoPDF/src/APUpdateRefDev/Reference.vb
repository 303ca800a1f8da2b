' Client for a SOAP service with three operations: fetching the current file list for a product
' number, version and architecture, fetching file contents, and uploading named byte arrays.
' Service derives from SoapHttpClientProtocol. Blocking calls unpack the Invoke result array into
' their return value and ByRef outputs, while Async calls hand a lazily built callback to
' InvokeAsync that raises a typed completed event. FileObj is the per-file record exchanged both
' ways. Its endpoint comes from an application setting, and a shared flag lets the Url setter drop
' credentials that were granted automatically for a localhost address.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace APUpdateRefDev

    ''' <summary>
    ''' The blocking methods wait on the calling thread for the reply; the Async methods start the
    ''' request and return, reporting later through the completed events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.synetix.com/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Filled on first use by CurrentFileListAsync, then reused for all later calls of that
        ''' operation.
        ''' </summary>
        Private CurrentFileListOperationCompleted As System.Threading.SendOrPostCallback

        Private FetchFilesOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadFilesOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Records whether UseDefaultCredentials was chosen by a caller (True) or switched on by
        ''' the constructor for a local endpoint (False). Only the False state lets a URL change
        ''' turn credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' Assigning Url here goes through the shadowed setter, so the starting address comes from
        ''' the application settings.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.PrimoPDF_APUpdateRefDev_Service
            ' Local means host localhost with port 1024 or higher. For example, localhost port
            ' 5000 enters this branch; localhost port 443 does not.
            If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
                Me.UseDefaultCredentials = True
                ' The shadowed UseDefaultCredentials setter on the previous line made the flag
                ' True; this line puts it back to False so the credentials count as automatic.
                ' Reversing the two lines would lock them on.
                Me.useDefaultCredentialsSetExplicitly = False
            Else
                ' With a non-local start the credentials are treated as chosen, so the Url setter
                ' never touches them.
                Me.useDefaultCredentialsSetExplicitly = True
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so changes made through this type apply the credential rule. A
        ''' reference typed as the base class reaches the base property and bypasses it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when leaving a local URL for a non-local one while
                ' they are still automatic. For example, localhost port 5000 to another host
                ' clears them; localhost port 5000 to localhost port 6000 does not.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
                    ' Sets the base property directly; using the shadowed setter would flip the
                    ' flag to True and treat the change as explicit.
                    MyBase.UseDefaultCredentials = False
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Every assignment, even repeating the current value, marks the setting as chosen, after
        ''' which URL changes keep it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = True
            End Set
        End Property

        ''' <summary>
        ''' Raised by the completion callbacks. With no handler attached, the finished call's
        ''' results and any error are dropped.
        ''' </summary>
        Public Event CurrentFileListCompleted As CurrentFileListCompletedEventHandler

        Public Event FetchFilesCompleted As FetchFilesCompletedEventHandler

        Public Event UploadFilesCompleted As UploadFilesCompletedEventHandler

        ''' <summary>
        ''' Blocks until the reply arrives. FileList and updateURL are overwritten from the
        ''' response, so their incoming values matter only as request content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/CurrentFileList", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CurrentFileList(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByRef FileList() As FileObj, ByRef updateURL As String) As Integer
            ' The result array starts with the return value and then lists ByRef parameters in
            ' declaration order: 0 the Integer, 1 the file list, 2 the update URL. Faults and
            ' transport errors throw here, leaving both outputs untouched.
            Dim results() As Object = Me.Invoke("CurrentFileList", New Object() {ProductNumber, ProductVersion, MachineArch, FileList, updateURL})
            ' Replaces the caller's array with the server's, rather than updating the existing
            ' elements.
            FileList = CType(results(1), FileObj())
            updateURL = CType(results(2), String)
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Delegates to the overload below with a Nothing userState.
        ''' </summary>
        Public Overloads Sub CurrentFileListAsync(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByVal FileList() As FileObj, ByVal updateURL As String)
            Me.CurrentFileListAsync(ProductNumber, ProductVersion, MachineArch, FileList, updateURL, Nothing)
        End Sub

        ''' <summary>
        ''' Outputs are passed ByVal; the returned list and URL appear only in the completed event's
        ''' arguments.
        ''' </summary>
        Public Overloads Sub CurrentFileListAsync(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByVal FileList() As FileObj, ByVal updateURL As String, ByVal userState As Object)
            ' Lazy creation keeps one delegate per instance for this operation.
            If (Me.CurrentFileListOperationCompleted Is Nothing) Then
                Me.CurrentFileListOperationCompleted = AddressOf Me.OnCurrentFileListOperationCompleted
            End If
            ' Starts the request and returns. On completion the callback gets an
            ' InvokeCompletedEventArgs with the results, error, cancel flag and userState.
            Me.InvokeAsync("CurrentFileList", New Object() {ProductNumber, ProductVersion, MachineArch, FileList, updateURL}, Me.CurrentFileListOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Adapts the untyped callback argument to CurrentFileListCompletedEventArgs and raises the
        ''' event, skipping the work when nobody is subscribed.
        ''' </summary>
        Private Sub OnCurrentFileListOperationCompleted(ByVal arg As Object)
            ' CurrentFileListCompletedEvent is the delegate field Visual Basic generates behind
            ' the event; it is Nothing while no handler is attached.
            If (Not (Me.CurrentFileListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CurrentFileListCompleted(Me, New CurrentFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The caller's file array is sent, and the array at index 1 of the reply replaces it; the
        ''' Boolean at index 0 is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/FetchFiles", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function FetchFiles(ByRef FilesNeeded() As FileObj) As Boolean
            Dim results() As Object = Me.Invoke("FetchFiles", New Object() {FilesNeeded})
            ' The caller's reference now points to the server's array.
            FilesNeeded = CType(results(1), FileObj())
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Delegates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub FetchFilesAsync(ByVal FilesNeeded() As FileObj)
            Me.FetchFilesAsync(FilesNeeded, Nothing)
        End Sub

        ''' <summary>
        ''' The callback is created once, and completion is reported only through
        ''' FetchFilesCompleted.
        ''' </summary>
        Public Overloads Sub FetchFilesAsync(ByVal FilesNeeded() As FileObj, ByVal userState As Object)
            If (Me.FetchFilesOperationCompleted Is Nothing) Then
                Me.FetchFilesOperationCompleted = AddressOf Me.OnFetchFilesOperationCompleted
            End If
            Me.InvokeAsync("FetchFiles", New Object() {FilesNeeded}, Me.FetchFilesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Builds typed arguments only when a handler exists.
        ''' </summary>
        Private Sub OnFetchFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchFilesCompleted(Me, New FetchFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends the product name, the array of byte arrays and the name array unchanged, with no
        ''' length comparison between the two arrays here. The server's text replaces msg.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/UploadFiles", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UploadFiles(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByRef msg As String) As Boolean
            Dim results() As Object = Me.Invoke("UploadFiles", New Object() {ProdName, files, fNames, msg})
            ' Follows the Invoke ordering: msg at index 1, the Boolean result at index 0.
            msg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Delegates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UploadFilesAsync(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByVal msg As String)
            Me.UploadFilesAsync(ProdName, files, fNames, msg, Nothing)
        End Sub

        ''' <summary>
        ''' The incoming msg is sent as is; the reply's text is read from
        ''' UploadFilesCompletedEventArgs.msg.
        ''' </summary>
        Public Overloads Sub UploadFilesAsync(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByVal msg As String, ByVal userState As Object)
            If (Me.UploadFilesOperationCompleted Is Nothing) Then
                Me.UploadFilesOperationCompleted = AddressOf Me.OnUploadFilesOperationCompleted
            End If
            Me.InvokeAsync("UploadFiles", New Object() {ProdName, files, fNames, msg}, Me.UploadFilesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises UploadFilesCompleted only when someone is listening.
        ''' </summary>
        Private Sub OnUploadFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFilesCompleted(Me, New UploadFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Passes the userState to the base cancel, which matches it against pending calls. A
        ''' cancelled call's event reports Cancelled, and its result properties throw.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Classifies a URL for the credential rule. Nothing or the String.Empty instance returns
        ''' False; other strings are parsed and must be absolute URIs, or the Uri constructor
        ''' throws.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (CObj(url) Is CObj(String.Empty))) Then
                Return False
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions are needed. LocalHost port 5000 qualifies since the host match
            ' ignores case; port 80 on localhost or a numeric loopback address does not.
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Per-file record carried in both directions and serialized as XML in the service's namespace.
    ''' Its properties store values unchecked, so string and byte fields may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1433"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.synetix.com/")> _
    Public Class FileObj

        Private fileNameField As String

        Private fileVersionField As String

        Private fileDestinationField As String

        Private fileByteField() As Byte

        Private beginActionField As String

        Private endActionField As String

        Private fileLocationField As String

        Private creationDateField As Date

        Public Property FileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property

        Public Property FileVersion() As String
            Get
                Return Me.fileVersionField
            End Get
            Set
                Me.fileVersionField = value
            End Set
        End Property

        Public Property FileDestination() As String
            Get
                Return Me.fileDestinationField
            End Get
            Set
                Me.fileDestinationField = value
            End Set
        End Property

        ''' <summary>
        ''' Encoded as base64 text, so the full content sits in memory and takes about a third more
        ''' space in the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> _
        Public Property FileByte() As Byte()
            Get
                Return Me.fileByteField
            End Get
            Set
                Me.fileByteField = value
            End Set
        End Property

        Public Property BeginAction() As String
            Get
                Return Me.beginActionField
            End Get
            Set
                Me.beginActionField = value
            End Set
        End Property

        Public Property EndAction() As String
            Get
                Return Me.endActionField
            End Get
            Set
                Me.endActionField = value
            End Set
        End Property

        Public Property FileLocation() As String
            Get
                Return Me.fileLocationField
            End Get
            Set
                Me.fileLocationField = value
            End Set
        End Property

        ''' <summary>
        ''' Being a Date value type, an unset value holds the Date default, never Nothing.
        ''' </summary>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for CurrentFileListAsync. They hold the raw result array and expose its
    ''' slots in the same order as the blocking call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CurrentFileListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so handlers
        ''' should test Error and Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 carries the file list; the same guard applies.
        ''' </summary>
        Public ReadOnly Property FileList() As FileObj()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), FileObj())
            End Get
        End Property

        ''' <summary>
        ''' Index 2 carries the update URL; the same guard applies.
        ''' </summary>
        Public ReadOnly Property updateURL() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for FetchFilesAsync: the Boolean at index 0 and the returned file array at
    ''' index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class FetchFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Throws rather than returning when the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property

        Public ReadOnly Property FilesNeeded() As FileObj()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), FileObj())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for UploadFilesAsync, with the Boolean at index 0 and the server's message
    ''' at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class UploadFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property

        ''' <summary>
        ''' Guarded like Result: reading it after a failure or cancellation throws.
        ''' </summary>
        Public ReadOnly Property msg() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for CurrentFileListCompleted; sender is the calling Service instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub CurrentFileListCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentFileListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub FetchFilesCompletedEventHandler(ByVal sender As Object, ByVal e As FetchFilesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub UploadFilesCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFilesCompletedEventArgs)

End Namespace
