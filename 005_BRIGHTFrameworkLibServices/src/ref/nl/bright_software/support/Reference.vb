Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ref.nl.bright_software.support

    ''' <summary>
    ''' SOAP client of the support web service (contract IIndex). Each call is written to the SOAP
    ''' log when NServices.Settings.pSoapLogEnabled is set.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IIndex", [Namespace]:="http://api.vendor.example/webservice"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(General_Request)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(General_Response))>  _
    Partial Public Class Index
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        '''<remarks/>
        <Global.BRIGHT_Framework_Lib_Services.NServices.SoapLog(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://api.vendor.example/webservice/IIndex/mGetFile", RequestNamespace:="http://api.vendor.example/webservice", ResponseNamespace:="http://api.vendor.example/webservice", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mGetFile(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal iRequest As GetFile_Request) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetFile_Response
            ' Invoke looks up the call's SOAP settings by the method name it is given, so this
            ' string must stay equal to the method's own name. It serializes iRequest into the
            ' mGetFile wrapper, posts it to Url with the SOAPAction above and parses the reply.
            ' Because of the SoapLog attribute, SoapLogExtension buffers the request after
            ' serializing and the response before deserializing. It writes each one to a file only
            ' while Settings.pSoapLogEnabled is True and pSoapLogFolder is set, and the bytes on
            ' the wire are the same either way. A SOAP fault or an HTTP error comes out of Invoke
            ' as an exception, not as a response.
            Dim results() As Object = Me.Invoke("mGetFile", New Object() {iRequest})
            ' The single return value is at index 0, and it is Nothing when the reply carries a
            ' nil result. To read a file in parts, repeat the call and move pOffset on by the
            ' length of pContent until pSize is reached. For example, with a 2500-byte file and a
            ' chunk size of 1000, the offsets are 0, 1000 and 2000, and the last pContent holds
            ' 500 bytes.
            Return CType(results(0),GetFile_Response)
        End Function

        '''<remarks/>
        <Global.BRIGHT_Framework_Lib_Services.NServices.SoapLog(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://api.vendor.example/webservice/IIndex/mGetIPAddress", RequestNamespace:="http://api.vendor.example/webservice", ResponseNamespace:="http://api.vendor.example/webservice", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mGetIPAddress(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal iRequest As GetIPAddress_Request) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> GetIPAddress_Response
            ' This takes the same Invoke path as mGetFile, including the SOAP log.
            ' GetIPAddress_Request adds no fields to the empty General_Request, so the body holds
            ' only the wrapper around an empty request element. The caller still has to pass an
            ' instance, because the request element is nullable and Nothing is sent as nil.
            Dim results() As Object = Me.Invoke("mGetIPAddress", New Object() {iRequest})
            ' pState tells Success from Failure. If the reply has no pIPAddress element, the
            ' property is left Nothing, so test pState and the value before you use the address.
            Return CType(results(0),GetIPAddress_Response)
        End Function

        ''' <summary>
        ''' The sign-in call: the service answers whether the password is valid.
        ''' </summary>
        <Global.BRIGHT_Framework_Lib_Services.NServices.SoapLog(),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://api.vendor.example/webservice/IIndex/mIsValidPassword", RequestNamespace:="http://api.vendor.example/webservice", ResponseNamespace:="http://api.vendor.example/webservice", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mIsValidPassword(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal iRequest As IsValidPassword_Request) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> IsValidPassword_Response
            ' The password travels in the body as pPassword of the request, not in a WS-Security
            ' header as BaseService.mIsAvailable sends its credentials. Like the other calls here,
            ' it passes through SoapLogExtension on the way out and on the way back.
            Dim results() As Object = Me.Invoke("mIsValidPassword", New Object() {iRequest})
            ' pIsValid is a Boolean, so a reply without that element leaves it False. A False can
            ' therefore mean either a wrong password or a reply with no answer, and pState is what
            ' tells Failure apart.
            Return CType(results(0),IsValidPassword_Response)
        End Function
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NGeneral.NModels"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFile_Request)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetIPAddress_Request)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IsValidPassword_Request))>  _
    Partial Public Class General_Request
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NGeneral.NModels"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetFile_Response)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GetIPAddress_Response)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(IsValidPassword_Response))>  _
    Partial Public Class General_Response
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NGeneral.NModels")>  _
    Public Enum EResponseState
        '''<remarks/>
        Success
        '''<remarks/>
        Failure
    End Enum

    ''' <summary>
    ''' Asks for pChunkSize bytes of the file from pOffset on; a chunk size of 0 asks for the rest
    ''' of the file.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile.NModels")>  _
    Partial Public Class GetFile_Request
        Inherits General_Request

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFileMd5() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFilePath() As String

        '''<remarks/>
        Public Property pOffset() As Integer

        '''<remarks/>
        Public Property pChunkSize() As Integer
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile.NModels")>  _
    Partial Public Class GetFile_Response
        Inherits General_Response

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pFile() As GetFile_Response_File
    End Class

    ''' <summary>
    ''' pExists is sent as text ("true"/"false"); pSize is the size of the whole file, pContent the
    ''' asked chunk only.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetFile.NModels.NResponse")>  _
    Partial Public Class GetFile_Response_File

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", IsNullable:=true)>  _
        Public Property pContent() As Byte()

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pExists() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pMd5() As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pName() As String

        '''<remarks/>
        Public Property pSize() As Integer
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetIPAddress.NModels")>  _
    Partial Public Class GetIPAddress_Request
        Inherits General_Request
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NGetIPAddress.NModels")>  _
    Partial Public Class GetIPAddress_Response
        Inherits General_Response

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pIPAddress() As String

        '''<remarks/>
        Public Property pState() As EResponseState
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NIsValidPassword.NModels")>  _
    Partial Public Class IsValidPassword_Request
        Inherits General_Request

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property pPassword() As String
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/BRIGHT_Support_Webservice.NActions.NIsValidPassword.NModels")>  _
    Partial Public Class IsValidPassword_Response
        Inherits General_Response

        '''<remarks/>
        Public Property pIsValid() As Boolean

        '''<remarks/>
        Public Property pState() As EResponseState
    End Class
End Namespace
