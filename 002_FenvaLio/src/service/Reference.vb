' Client for a remote SOAP service with a single operation, mGetFile, which takes license
' identifiers plus a file path and MD5 and returns a file record holding content bytes, hash,
' size, name and version. The synchronous call goes through Invoke and returns the typed response
' directly. The asynchronous call goes through InvokeAsync, a lazily cached callback and the
' mGetFileCompleted event, whose args hand back the same typed response. Url and
' UseDefaultCredentials are overridden so they share a flag. Default credentials that were
' switched on only because the endpoint is local are dropped again when the endpoint moves to a
' non-local host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace service
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IIndex", [Namespace]:="http://api.vendor.example/webservice"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(General_Request)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(General_Response))>  _
    Partial Public Class Index
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for InvokeAsync, created on the first asynchronous call and reused
        ''' by every later one.
        ''' </summary>
        Private mGetFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials was turned on automatically for a local endpoint.
        ''' Any caller assignment, and the non-local branch of the constructor, set it true, which
        ''' stops the Url setter from ever changing credentials again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, so editing that setting moves every
            ' new instance without touching this code.
            Me.Url = Global.FenvaLio.My.MySettings.Default.BRIGHT_Support_Desktop_service_Index
            ' A local endpoint (localhost on port 1024 or above) gets default credentials on, but
            ' the flag stays false. A later switch to a non-local Url therefore turns them back
            ' off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marked explicit even though nothing was assigned, so the Url setter leaves
                ' credentials alone for an instance that started non-local.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Overloads Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The old value is tested through MyBase.Url before the assignment below, so the
                ' order matters. Example: built for localhost:8080 with the flag false, then set
                ' to a remote host; all three tests pass and default credentials are switched off
                ' before the new Url is stored.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written to the base property directly, bypassing the override below, so the
                    ' flag stays false rather than becoming explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, including false, counts as an explicit choice and freezes the
                ' behaviour of the Url setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event mGetFileCompleted As mGetFileCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://api.vendor.example/webservice/IIndex/mGetFile", RequestNamespace:="http://api.vendor.example/webservice", ResponseNamespace:="http://api.vendor.example/webservice", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mGetFile(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal iRequest As GetFile_Request) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetFile_Response
            ' Invoke serializes iRequest as the wrapped literal SOAP body and blocks until the
            ' reply arrives. Faults and transport errors surface as exceptions here. The single
            ' return value arrives as the first element of results.
            Dim results() As Object = Me.Invoke("mGetFile", New Object() {iRequest})
            Return CType(results(0),GetFile_Response)
        End Function
        
        '''<remarks/>
        Public Overloads Sub mGetFileAsync(ByVal iRequest As GetFile_Request)
            ' Without a userState, this call cannot be singled out in the completed event or
            ' targeted by CancelAsync.
            Me.mGetFileAsync(iRequest, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub mGetFileAsync(ByVal iRequest As GetFile_Request, ByVal userState As Object)
            If (Me.mGetFileOperationCompleted Is Nothing) Then
                Me.mGetFileOperationCompleted = AddressOf Me.OnmGetFileOperationCompleted
            End If
            ' Returns immediately. The callback later receives InvokeCompletedEventArgs, and
            ' userState travels through unchanged to the event args.
            Me.InvokeAsync("mGetFile", New Object() {iRequest}, Me.mGetFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnmGetFileOperationCompleted(ByVal arg As Object)
            ' When nothing is subscribed, the outcome, including any error, is discarded without
            ' notice.
            If (Not (Me.mGetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Repackages the untyped results so handlers can read a typed Result; the error,
                ' the cancel flag and the userState pass through as they are.
                RaiseEvent mGetFileCompleted(Me, New mGetFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Exposes the base cancellation publicly; userState must be the same object that was
            ' given to mGetFileAsync.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, or the String.Empty instance itself, is treated as not local and is never
            ' parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Constructing a Uri throws for relative or malformed text, and that exception
            ' propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile"& _ 
        ".NModels")>  _
    Partial Public Class GetFile_Request
        Inherits General_Request
        
        ''' <summary>
        ''' Both request strings are marked nillable, so Nothing is sent as an explicit nil element
        ''' instead of being left out.
        ''' </summary>
        Private pFileMd5Field As String
        
        Private pFilePathField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFileMd5() As String
            Get
                Return Me.pFileMd5Field
            End Get
            Set
                Me.pFileMd5Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFilePath() As String
            Get
                Return Me.pFilePathField
            End Get
            Set
                Me.pFilePathField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NGeneral.NModels"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFile_Request))>  _
    Partial Public Class General_Request
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so XmlSerializer writes pLicenseDealer only when
        ''' pLicenseDealerSpecified is True. Setting just the value sends nothing.
        ''' </summary>
        Private pLicenseDealerField As Integer
        
        ''' <summary>
        ''' Ignored by the serializer itself; it only decides whether the matching integer element
        ''' is emitted.
        ''' </summary>
        Private pLicenseDealerFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same rule as pLicenseDealer: it is sent only when pLicenseNumberSpecified is
        ''' True.
        ''' </summary>
        Private pLicenseNumberField As Integer
        
        ''' <summary>
        ''' Left False by default, so pLicenseNumber is omitted unless a caller sets this too.
        ''' </summary>
        Private pLicenseNumberFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property pLicenseDealer() As Integer
            Get
                Return Me.pLicenseDealerField
            End Get
            Set
                Me.pLicenseDealerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pLicenseDealerSpecified() As Boolean
            Get
                Return Me.pLicenseDealerFieldSpecified
            End Get
            Set
                Me.pLicenseDealerFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pLicenseNumber() As Integer
            Get
                Return Me.pLicenseNumberField
            End Get
            Set
                Me.pLicenseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pLicenseNumberSpecified() As Boolean
            Get
                Return Me.pLicenseNumberFieldSpecified
            End Get
            Set
                Me.pLicenseNumberFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile"& _ 
        ".NModels.NResponse")>  _
    Partial Public Class GetFile_Response_File
        
        ''' <summary>
        ''' Arrives as base64 text and is decoded into one array, so the whole file is held in
        ''' memory at once.
        ''' </summary>
        Private pContentField() As Byte
        
        ''' <summary>
        ''' Kept as raw text from the reply; nothing here turns it into a Boolean.
        ''' </summary>
        Private pExistsField As String
        
        Private pMd5Field As String
        
        Private pNameField As String
        
        ''' <summary>
        ''' When the reply omits the size element, this stays 0, so check pSizeSpecified before
        ''' trusting a 0.
        ''' </summary>
        Private pSizeField As Integer
        
        ''' <summary>
        ''' Set True by deserialization only when a size element was actually present in the reply.
        ''' </summary>
        Private pSizeFieldSpecified As Boolean
        
        Private pVersionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property pContent() As Byte()
            Get
                Return Me.pContentField
            End Get
            Set
                Me.pContentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pExists() As String
            Get
                Return Me.pExistsField
            End Get
            Set
                Me.pExistsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pMd5() As String
            Get
                Return Me.pMd5Field
            End Get
            Set
                Me.pMd5Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pName() As String
            Get
                Return Me.pNameField
            End Get
            Set
                Me.pNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property pSize() As Integer
            Get
                Return Me.pSizeField
            End Get
            Set
                Me.pSizeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pSizeSpecified() As Boolean
            Get
                Return Me.pSizeFieldSpecified
            End Get
            Set
                Me.pSizeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pVersion() As String
            Get
                Return Me.pVersionField
            End Get
            Set
                Me.pVersionField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NGeneral.NModels"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFile_Response))>  _
    Partial Public Class General_Response
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile"& _ 
        ".NModels")>  _
    Partial Public Class GetFile_Response
        Inherits General_Response
        
        ''' <summary>
        ''' Nothing when the reply carries a nil or missing file element, so callers must check it
        ''' before reading pContent.
        ''' </summary>
        Private pFileField As GetFile_Response_File
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFile() As GetFile_Response_File
            Get
                Return Me.pFileField
            End Get
            Set
                Me.pFileField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class mGetFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw return values from the call; the typed response is the first element.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion callback, builds these
        ''' args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetFile_Response
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled. It throws TargetInvocationException wrapping Error when the call
                ' failed. So Result is read only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Reads the same first element that the synchronous mGetFile returns.
                Return CType(Me.results(0),GetFile_Response)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub mGetFileCompletedEventHandler(ByVal sender As Object, ByVal e As mGetFileCompletedEventArgs)
End Namespace
