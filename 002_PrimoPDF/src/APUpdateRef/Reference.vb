' Wraps a SOAP web service that lists the current files for a product number, version and machine
' architecture, returns file contents, and accepts uploaded byte arrays. Service derives from
' SoapHttpClientProtocol: each operation has a blocking method that reads its outputs from the
' Invoke result array, and an Async pair that passes a cached callback to InvokeAsync and later
' raises a typed completed event. FileObj carries one file's details and base64 content in both
' directions. Url and UseDefaultCredentials share a flag, so credentials switched on automatically
' for a localhost endpoint are switched off when the URL moves elsewhere.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace APUpdateRef

    ''' <summary>
    ''' Client for the service binding. The blocking methods hold the calling thread until the
    ''' response or a fault arrives, while the Async methods return at once and report through the
    ''' three events below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.synetix.com/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first CurrentFileListAsync call and reused afterwards, so every pending
        ''' call of this operation completes through the same delegate.
        ''' </summary>
        Private CurrentFileListOperationCompleted As System.Threading.SendOrPostCallback

        Private FetchFilesOperationCompleted As System.Threading.SendOrPostCallback

        Private UploadFilesOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only while default credentials were switched on by the constructor for a local
        ''' endpoint. Any assignment to UseDefaultCredentials sets it, after which Url changes leave
        ''' credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The endpoint is read from the application settings through the shadowed Url setter, so
        ''' each instance starts at the configured address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.PrimoPDF_APUpdateRef_Service
            ' A local endpoint is localhost on port 1024 or above. For example, port 8080 on
            ' localhost takes this branch, while port 80 or any other host goes to Else.
            If (Me.IsLocalFileSystemWebService(Me.Url) = True) Then
                Me.UseDefaultCredentials = True
                ' The shadowed setter just above set the flag to True. Resetting it here marks the
                ' credentials as automatic so the Url setter may withdraw them later; swapping
                ' these two lines would keep them for good.
                Me.useDefaultCredentialsSetExplicitly = False
            Else
                ' For a non-local start the flag is True, so later URL changes never alter
                ' credentials.
                Me.useDefaultCredentialsSetExplicitly = True
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base property so every URL change through this type passes the credential
        ''' rule. Code holding the object as SoapHttpClientProtocol calls the base property and
        ''' skips the rule.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the old URL was local, the credentials were set
                ' automatically, and the new URL is not local. For example, starting at localhost
                ' port 8080 and moving to another host clears them, while moving between two
                ' localhost ports keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = True) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = False)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = False)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowed setter would mark the value as explicit.
                    MyBase.UseDefaultCredentials = False
                End If
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment, even of the current value, counts as the caller's choice and stops the
        ''' Url setter from changing it.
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
        ''' Raised from the completion callbacks. A call that finishes with no handler attached is
        ''' discarded, including any error it carried.
        ''' </summary>
        Public Event CurrentFileListCompleted As CurrentFileListCompletedEventHandler

        Public Event FetchFilesCompleted As FetchFilesCompletedEventHandler

        Public Event UploadFilesCompleted As UploadFilesCompletedEventHandler

        ''' <summary>
        ''' Sends all five arguments and blocks for the reply. FileList and updateURL are outputs
        ''' overwritten from the response, whatever they held before.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/CurrentFileList", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CurrentFileList(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByRef FileList() As FileObj, ByRef updateURL As String) As Integer
            ' Invoke returns the return value at index 0 followed by the ByRef parameters in
            ' declaration order: 0 is the Integer result, 1 the file list and 2 the update URL. A
            ' SOAP fault or transport error throws here, before either output is assigned.
            Dim results() As Object = Me.Invoke("CurrentFileList", New Object() {ProductNumber, ProductVersion, MachineArch, FileList, updateURL})
            ' The caller's array is replaced by the one the server sent, not merged with it.
            FileList = CType(results(1), FileObj())
            updateURL = CType(results(2), String)
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Same as the overload below with no userState, so the completed event carries Nothing as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub CurrentFileListAsync(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByVal FileList() As FileObj, ByVal updateURL As String)
            Me.CurrentFileListAsync(ProductNumber, ProductVersion, MachineArch, FileList, updateURL, Nothing)
        End Sub

        ''' <summary>
        ''' The output parameters are ByVal here; their new values arrive only through
        ''' CurrentFileListCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub CurrentFileListAsync(ByVal ProductNumber As Integer, ByVal ProductVersion As String, ByVal MachineArch As String, ByVal FileList() As FileObj, ByVal updateURL As String, ByVal userState As Object)
            ' Builds the callback once per instance; later calls reuse the stored delegate.
            If (Me.CurrentFileListOperationCompleted Is Nothing) Then
                Me.CurrentFileListOperationCompleted = AddressOf Me.OnCurrentFileListOperationCompleted
            End If
            ' Returns as soon as the request is started. When it ends, the callback receives an
            ' InvokeCompletedEventArgs holding the results array, error, cancel flag and
            ' userState.
            Me.InvokeAsync("CurrentFileList", New Object() {ProductNumber, ProductVersion, MachineArch, FileList, updateURL}, Me.CurrentFileListOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the untyped completion argument into the typed event arguments; if nobody has
        ''' subscribed, nothing further happens.
        ''' </summary>
        Private Sub OnCurrentFileListOperationCompleted(ByVal arg As Object)
            ' CurrentFileListCompletedEvent is the delegate field Visual Basic creates behind the
            ' event; checking it avoids building arguments for an event nobody hears.
            If (Not (Me.CurrentFileListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CurrentFileListCompleted(Me, New CurrentFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The file array goes out and a replacement array of the same name comes back. The Boolean
        ''' result is read from index 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/FetchFiles", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function FetchFiles(ByRef FilesNeeded() As FileObj) As Boolean
            Dim results() As Object = Me.Invoke("FetchFiles", New Object() {FilesNeeded})
            ' Index 1 is the returned array, which replaces the caller's reference.
            FilesNeeded = CType(results(1), FileObj())
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub FetchFilesAsync(ByVal FilesNeeded() As FileObj)
            Me.FetchFilesAsync(FilesNeeded, Nothing)
        End Sub

        ''' <summary>
        ''' Completion reaches FetchFilesCompleted through OnFetchFilesOperationCompleted, with the
        ''' returned array only in the event arguments.
        ''' </summary>
        Public Overloads Sub FetchFilesAsync(ByVal FilesNeeded() As FileObj, ByVal userState As Object)
            If (Me.FetchFilesOperationCompleted Is Nothing) Then
                Me.FetchFilesOperationCompleted = AddressOf Me.OnFetchFilesOperationCompleted
            End If
            Me.InvokeAsync("FetchFiles", New Object() {FilesNeeded}, Me.FetchFilesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Repackages the raw results only when a handler exists.
        ''' </summary>
        Private Sub OnFetchFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchFilesCompleted(Me, New FetchFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends the product name, the array of byte arrays and the name array as given, with no
        ''' check here that the two arrays match in length. msg is replaced by the server's text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.synetix.com/UploadFiles", RequestNamespace:="http://www.synetix.com/", ResponseNamespace:="http://www.synetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UploadFiles(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByRef msg As String) As Boolean
            Dim results() As Object = Me.Invoke("UploadFiles", New Object() {ProdName, files, fNames, msg})
            ' Index 1 holds msg and index 0 the Boolean result, following the Invoke ordering.
            msg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Forwards with no userState.
        ''' </summary>
        Public Overloads Sub UploadFilesAsync(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByVal msg As String)
            Me.UploadFilesAsync(ProdName, files, fNames, msg, Nothing)
        End Sub

        ''' <summary>
        ''' msg is sent as is; the reply's text comes back in UploadFilesCompletedEventArgs.msg.
        ''' </summary>
        Public Overloads Sub UploadFilesAsync(ByVal ProdName As String, ByVal files()() As Byte, ByVal fNames() As String, ByVal msg As String, ByVal userState As Object)
            If (Me.UploadFilesOperationCompleted Is Nothing) Then
                Me.UploadFilesOperationCompleted = AddressOf Me.OnUploadFilesOperationCompleted
            End If
            Me.InvokeAsync("UploadFiles", New Object() {ProdName, files, fNames, msg}, Me.UploadFilesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises UploadFilesCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnUploadFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFilesCompleted(Me, New UploadFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Forwards to the base cancel, which targets the pending call started with this userState.
        ''' Its completed event then reports Cancelled, and reading its results throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Decides whether a URL counts as local for the credential rule. Nothing and the
        ''' String.Empty instance give False; any other string must be an absolute URI, or the Uri
        ''' constructor throws.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (CObj(url) Is CObj(String.Empty))) Then
                Return False
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass. Port 8080 with host LOCALHOST is local because the name match
            ' ignores case, while port 80 on localhost or a numeric loopback address is not.
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' Plain data record for one file, serialized to and from XML in the service's namespace. Each
    ''' property stores and returns its value with no checks, so any string or byte field may be
    ''' Nothing.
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
        ''' Sent as base64 text in the XML, so the whole content is held in memory and grows by
        ''' about a third on the wire.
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
        ''' A Date value type, so an unset value is the Date default rather than Nothing.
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
    ''' Typed result of an asynchronous CurrentFileList call. It keeps the raw array and exposes its
    ''' slots in the same order as the blocking method.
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
        ''' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so a handler must
        ''' check Error and Cancelled before reading this.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Integer)
            End Get
        End Property

        ''' <summary>
        ''' Index 1 is the server's file list, under the same guard.
        ''' </summary>
        Public ReadOnly Property FileList() As FileObj()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), FileObj())
            End Get
        End Property

        ''' <summary>
        ''' Index 2 is the returned update URL, under the same guard.
        ''' </summary>
        Public ReadOnly Property updateURL() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed result of FetchFilesAsync: the Boolean at index 0 and the returned file array at index
    ''' 1.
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
        ''' Throws instead of returning when the call failed or was cancelled.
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
    ''' Typed result of UploadFilesAsync, with the Boolean at index 0 and the server's message at
    ''' index 1.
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
        ''' Also guarded: reading msg after a failed or cancelled call throws.
        ''' </summary>
        Public ReadOnly Property msg() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for CurrentFileListCompleted; sender is the Service instance that made the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub CurrentFileListCompletedEventHandler(ByVal sender As Object, ByVal e As CurrentFileListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub FetchFilesCompletedEventHandler(ByVal sender As Object, ByVal e As FetchFilesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")> _
    Public Delegate Sub UploadFilesCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFilesCompletedEventArgs)

End Namespace
