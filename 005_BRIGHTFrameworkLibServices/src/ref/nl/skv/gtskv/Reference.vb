Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ref.nl.skv.gtskv

    ''' <summary>
    ''' SOAP client of the SKV GTSKV transport web service; only GetRegistrationplaces. Set Url
    ''' before a call.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="TransportWebserviceSoap", [Namespace]:="http://gtskv.skv.nl/")>  _
    Partial Public Class TransportWebservice
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The registration places that the user may report transports for, with the names in
        ''' the language given ("nl", "en").
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://gtskv.skv.nl/GetRegistrationplaces", RequestNamespace:="http://gtskv.skv.nl/", ResponseNamespace:="http://gtskv.skv.nl/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRegistrationplaces(ByVal username As String, ByVal password As String, ByVal language As String) As ResponseRegistrationplaces
            ' The three arguments become child elements of the GetRegistrationplaces wrapper in
            ' this order, so the credentials travel in the body and no header is added. This
            ' method has no SoapLog attribute, so SoapLogExtension never sees this call, whatever
            ' the Settings say.
            Dim results() As Object = Me.Invoke("GetRegistrationplaces", New Object() {username, password, language})
            ' results(0) is the deserialized ResponseRegistrationplaces, or Nothing when the reply
            ' holds no result element. A SOAP fault raises an exception from Invoke instead.
            Return CType(results(0),ResponseRegistrationplaces)
        End Function
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gtskv.skv.nl/")>  _
    Partial Public Class ResponseRegistrationplaces

        ''' <summary>
        ''' This is left Nothing when the reply has no Registrationplaces element, and it is an
        ''' empty array when that element has no entries, so callers must test for both.
        ''' </summary>
        Private registrationplacesField() As Registrationplace

        '''<remarks/>
        Public Property Registrationplaces() As Registrationplace()
            Get
                ' Returns the stored array itself, so any change to its items shows in this
                ' object.
                Return Me.registrationplacesField
            End Get
            Set
                ' Stores the reference it is given, without copying the array.
                Me.registrationplacesField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://gtskv.skv.nl/")>  _
    Partial Public Class Registrationplace

        ''' <summary>
        ''' Stays Nothing when the reply has no Name element for this place.
        ''' </summary>
        Private nameField As String

        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
    End Class
End Namespace
