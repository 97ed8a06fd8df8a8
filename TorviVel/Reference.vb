' Client-side SOAP proxies and the XML-serializable message classes for a planning connector
' service and a common connector service. PlanningConnectorSoapBinding and
' CommonConnectorSoapBinding both derive from SoapHttpClientProtocol. Each operation is offered
' twice: as a blocking call through Invoke, and as a Begin/End pair through BeginInvoke and
' EndInvoke. The attributes fix the SOAP action, namespaces and element names, so XmlSerializer
' can build and read wrapped literal messages. Request and reply classes are plain public-field
' classes that the serializer walks field by field. A numeric field paired with a Boolean field
' ending in Specified is written only when that flag is True, and
' ExistingApplicationIdentificationType writes its one Item under whichever element name
' ItemElementName selects.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


'''<remarks/>
<System.Xml.Serialization.XmlIncludeAttribute(GetType(SubmittedContactDetailType())),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="PlanningConnectorSoapBinding", Namespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/service")>  _
Public Class PlanningConnectorSoapBinding
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    '''<remarks/>
    Public Sub New()
        ' MyBase.New runs the SoapHttpClientProtocol setup before Url is assigned below. Other
        ' protocol settings such as Timeout or Credentials keep their defaults unless the caller
        ' sets them on the instance before the first call.
        MyBase.New
        ' The endpoint comes from the "GALRENO.ConnectorURL" app setting and is read only once,
        ' when the proxy is built. A later change to the setting does not reach existing
        ' instances, so assign Url on the instance to retarget one. If the key is absent,
        ' AppSettings yields Nothing, and this proxy then has no endpoint.
        Me.Url = System.Configuration.ConfigurationSettings.AppSettings("GALRENO.ConnectorURL")
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/GetDcApplicationByR"& _ 
        "eferenceValue", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/message"& _ 
        "types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDcApplicationByReferenceValue(ByVal ReferenceValue As String) As <System.Xml.Serialization.XmlElementAttribute("DcApplication", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> DcApplicationType
        ' The first argument must stay equal to this method's own name, because Invoke uses that
        ' string to find the method and read its SoapDocumentMethod attribute. Renaming the method
        ' without changing the string breaks the call. Invoke blocks until the reply is parsed. A
        ' SOAP fault from the server surfaces as a SoapException and a transport failure as a
        ' WebException, so the Return below does not run in either case.
        Dim results() As Object = Me.Invoke("GetDcApplicationByReferenceValue", New Object() {ReferenceValue})
        ' results holds the reply's values with the return value first, so index 0 is the
        ' deserialized DcApplication element. CType only narrows the Object reference and passes
        ' Nothing through unchanged.
        Return CType(results(0),DcApplicationType)
    End Function
    
    '''<remarks/>
    Public Function BeginGetDcApplicationByReferenceValue(ByVal ReferenceValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the same request as GetDcApplicationByReferenceValue without blocking. callback,
        ' if given, runs when the reply arrives, and asyncState travels inside the returned
        ' IAsyncResult so the callback can tell calls apart.
        Return Me.BeginInvoke("GetDcApplicationByReferenceValue", New Object() {ReferenceValue}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetDcApplicationByReferenceValue(ByVal asyncResult As System.IAsyncResult) As DcApplicationType
        ' EndInvoke waits if the request is still running, then rethrows any fault or transport
        ' error from it. Errors on the asynchronous path therefore appear here, not in the Begin
        ' call. asyncResult must be the value returned by BeginGetDcApplicationByReferenceValue on
        ' this same instance.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Index 0 is the return value, as in the blocking version.
        Return CType(results(0),DcApplicationType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/GetDcApplicatio"& _ 
        "nsByAlternativeReference", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning"& _ 
        "/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDcApplicationsByAlternativeReference(ByVal AlternativeReference As String) As <System.Xml.Serialization.XmlArrayItemAttribute("DcApplication", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes"), System.Xml.Serialization.XmlArrayAttribute("ArrayOfDcApplication", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> DcApplicationType()
        ' The request has the same shape as the single-item lookup. The reply is a wrapped list
        ' instead: an ArrayOfDcApplication element whose DcApplication item elements the
        ' serializer gathers into one array in results(0).
        Dim results() As Object = Me.Invoke("GetDcApplicationsByAlternativeReference", New Object() {AlternativeReference})
        ' The cast target is an array type, so a reply with two DcApplication items gives an array
        ' of length 2. Callers that index into it must allow for Nothing as well, since CType
        ' passes Nothing through.
        Return CType(results(0),DcApplicationType())
    End Function
    
    '''<remarks/>
    Public Function BeginGetDcApplicationsByAlternativeReference(ByVal AlternativeReference As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Asynchronous start of the alternative-reference lookup. Pair it with
        ' EndGetDcApplicationsByAlternativeReference, not with the single-item End method, because
        ' the result types differ.
        Return Me.BeginInvoke("GetDcApplicationsByAlternativeReference", New Object() {AlternativeReference}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetDcApplicationsByAlternativeReference(ByVal asyncResult As System.IAsyncResult) As DcApplicationType()
        ' Blocks until done if needed and rethrows any error raised by the request started in the
        ' Begin call.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' The array cast matches the blocking version, so the same length and Nothing checks
        ' apply.
        Return CType(results(0),DcApplicationType())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/GetDcApplicatio"& _ 
        "nByTechnicalKey", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/message"& _ 
        "types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDcApplicationByTechnicalKey(ByVal TechnicalKeyValue As String) As <System.Xml.Serialization.XmlElementAttribute("DcApplication", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> DcApplicationType
        ' results is declared outside the Try, so the guarded region covers only the Invoke call
        ' and the cast.
        Dim results() As Object
        ' Holds the caught exception so it can be thrown again once the Try block has ended.
        Dim _err As Exception
        Try
            ' With the wrapped parameter style, the parameter name TechnicalKeyValue becomes the
            ' child element name in the request body. Renaming the parameter changes the XML the
            ' server receives.
            results = Me.Invoke("GetDcApplicationByTechnicalKey", New Object() {TechnicalKeyValue})
            ' On success the Return leaves from inside the Try, so the Throw below is reached only
            ' after the Catch has run.
            Return CType(results(0),DcApplicationType)
        Catch ex As Exception
            ' Any exception type is caught here, including a SoapException from a server fault and
            ' an InvalidCastException from the cast above.
            _err = ex
        End Try
        ' Rethrows the captured object, so callers get the same exception type and message as from
        ' the unwrapped methods in this class. _err is set whenever this line runs, because the
        ' only path to it passes through the Catch.
        Throw _err
    End Function
    
    '''<remarks/>
    Public Function BeginGetDcApplicationByTechnicalKey(ByVal TechnicalKeyValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the technical-key lookup without blocking. The async path has no Try wrapper, so
        ' its errors surface directly from the End call.
        Return Me.BeginInvoke("GetDcApplicationByTechnicalKey", New Object() {TechnicalKeyValue}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetDcApplicationByTechnicalKey(ByVal asyncResult As System.IAsyncResult) As DcApplicationType
        ' EndInvoke rethrows failures of the asynchronous request as they are.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),DcApplicationType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/GetDcApplicatio"& _ 
        "nStatus", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/message"& _ 
        "types", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDcApplicationStatus(ByVal TechnicalKeyValue As String) As <System.Xml.Serialization.XmlElementAttribute("CnCodeNameValuePair", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")> CnCodeNameValuePairType
        ' Takes the same technical key as GetDcApplicationByTechnicalKey but asks only for the
        ' status. The answer is a CnCodeNameValuePair element from the common uniformtypes
        ' namespace rather than a whole application.
        Dim results() As Object = Me.Invoke("GetDcApplicationStatus", New Object() {TechnicalKeyValue})
        Return CType(results(0),CnCodeNameValuePairType)
    End Function
    
    '''<remarks/>
    Public Function BeginGetDcApplicationStatus(ByVal TechnicalKeyValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Asynchronous form of the status request. Finish it with EndGetDcApplicationStatus on
        ' this instance.
        Return Me.BeginInvoke("GetDcApplicationStatus", New Object() {TechnicalKeyValue}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetDcApplicationStatus(ByVal asyncResult As System.IAsyncResult) As CnCodeNameValuePairType
        ' Waits for the status reply if it has not yet arrived and rethrows any error from it.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),CnCodeNameValuePairType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/CreateDcApplica"& _ 
        "tion", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateDcApplication(<System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> ByVal SubmittedDcApplication As SubmittedDcApplicationType) As <System.Xml.Serialization.XmlElementAttribute("ApplicationIdentification", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> ApplicationIdentificationType
        ' The whole SubmittedDcApplicationType object graph is serialized under the dctypes
        ' namespace set on the parameter. Reference fields left Nothing are left out of the XML.
        ' Each count or area in SubmittedAppResidentialDetailsType is sent only when its Specified
        ' flag is True, so setting NumberOfNewFlats to 4 with NumberOfNewFlatsSpecified still
        ' False sends no flats element at all.
        Dim results() As Object = Me.Invoke("CreateDcApplication", New Object() {SubmittedDcApplication})
        ' The reply is an ApplicationIdentification element. Any of its four string fields,
        ' ApplicationKeyValue, ReferenceValue, AlternativeReference and ApplicantOrAgentReference,
        ' stays Nothing if the server left that element out.
        Return CType(results(0),ApplicationIdentificationType)
    End Function
    
    '''<remarks/>
    Public Function BeginCreateDcApplication(ByVal SubmittedDcApplication As SubmittedDcApplicationType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the create request without blocking. The submitted object is serialized as part
        ' of this request, so it should not be changed by another thread while the call is
        ' running.
        Return Me.BeginInvoke("CreateDcApplication", New Object() {SubmittedDcApplication}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndCreateDcApplication(ByVal asyncResult As System.IAsyncResult) As ApplicationIdentificationType
        ' Any fault from the create operation is raised here rather than in
        ' BeginCreateDcApplication.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),ApplicationIdentificationType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/planning/actions/AddNeighbourCon"& _ 
        "sultation", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes"& _ 
        "", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AddNeighbourConsultation(<System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> ByVal SubmittedNeighbourConsultation As SubmittedNeighbourConsultationType) As <System.Xml.Serialization.XmlElementAttribute("ConsultationTechnicalKey")> String
        ' SubmittedNeighbourConsultationType names its target application through
        ' ExistingApplicationIdentification. There, Item holds one identifier, and ItemElementName
        ' chooses which of ApplicationKeyValue, AlternativeReference, ApplicantOrAgentReference or
        ' ReferenceValue it is written under. If Item is set but ItemElementName is not, the value
        ' goes out under whatever name ItemElementName currently holds.
        Dim results() As Object = Me.Invoke("AddNeighbourConsultation", New Object() {SubmittedNeighbourConsultation})
        ' The reply is a bare ConsultationTechnicalKey string element with no namespace given, so
        ' results(0) is already a String.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Function BeginAddNeighbourConsultation(ByVal SubmittedNeighbourConsultation As SubmittedNeighbourConsultationType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Asynchronous form of AddNeighbourConsultation. ContactDetails items that are Nothing are
        ' not written, because the item attribute sets IsNullable to false.
        Return Me.BeginInvoke("AddNeighbourConsultation", New Object() {SubmittedNeighbourConsultation}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndAddNeighbourConsultation(ByVal asyncResult As System.IAsyncResult) As String
        ' Returns the consultation key string once the asynchronous request completes, or rethrows
        ' its error.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="CommonConnectorSoapBinding", Namespace:="http://www.galreno-solutions.co.uk/webservices/connectors/planning/service"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(SubmittedContactDetailType())),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class CommonConnectorSoapBinding
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    '''<remarks/>
    Public Sub New()
        ' Same base setup as the planning proxy; the two classes share no instance state.
        MyBase.New
        ' Reads the same GALRENO.ConnectorURL key as PlanningConnectorSoapBinding. Both proxies
        ' therefore target one address unless Url is set on an instance.
        Me.Url = System.Configuration.ConfigurationSettings.AppSettings("GALRENO.ConnectorURL")
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/common/actions/GetUniformDatabase"& _ 
        "Aliases", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetUniformDatabaseAliases() As <System.Xml.Serialization.XmlArrayItemAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes"), System.Xml.Serialization.XmlArrayAttribute("ArrayOfUniformDatabaseAlias", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/comm"& _ 
        "on/connectortypes")> UniformDatabaseAlias()
        ' New Object(-1) {} is an empty array, because VB array bounds give the upper index and an
        ' upper index of -1 means zero elements. The request is a wrapped element with no
        ' children.
        Dim results() As Object = Me.Invoke("GetUniformDatabaseAliases", New Object(-1) {})
        ' Each UniformDatabaseAlias in the array has DatabaseID and Description strings and an
        ' IsActive flag. On reading, the serializer sets IsActiveSpecified to True only when
        ' IsActive was present. IsActive False with IsActiveSpecified False therefore means the
        ' server sent no value.
        Return CType(results(0),UniformDatabaseAlias())
    End Function
    
    '''<remarks/>
    Public Function BeginGetUniformDatabaseAliases(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the alias request with the same empty parameter array as the blocking call.
        Return Me.BeginInvoke("GetUniformDatabaseAliases", New Object(-1) {}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetUniformDatabaseAliases(ByVal asyncResult As System.IAsyncResult) As UniformDatabaseAlias()
        ' The async result carries the same ArrayOfUniformDatabaseAlias reply as the blocking
        ' call.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),UniformDatabaseAlias())
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/common/actions/LogonToConnector"& _ 
        "", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function LogonToConnector(<System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")> ByVal UniformLoginCredentials As UniformLoginCredentialsType) As <System.Xml.Serialization.XmlElementAttribute("UniformLoginResponse", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")> UniformLoginResponseType
        ' The credentials object is sent as a UniformLoginCredentials element with DatabaseID,
        ' UniformUserName and UniformPassword as child elements, in the connectortypes namespace
        ' set on the parameter.
        Dim results() As Object = Me.Invoke("LogonToConnector", New Object() {UniformLoginCredentials})
        ' A reply that deserializes is returned as it is. The outcome of the logon is read from
        ' LogonSuccessful and Message, while a server fault arrives as an exception from Invoke
        ' above.
        Return CType(results(0),UniformLoginResponseType)
    End Function
    
    '''<remarks/>
    Public Function BeginLogonToConnector(ByVal UniformLoginCredentials As UniformLoginCredentialsType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the logon without blocking. The credentials object is serialized by this request.
        Return Me.BeginInvoke("LogonToConnector", New Object() {UniformLoginCredentials}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndLogonToConnector(ByVal asyncResult As System.IAsyncResult) As UniformLoginResponseType
        ' The logon outcome must be checked on the returned object, because the End call throws
        ' only for faults and transport errors.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),UniformLoginResponseType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/common/actions/LogoffFromConnec"& _ 
        "tor", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function LogoffFromConnector() As <System.Xml.Serialization.XmlElementAttribute("UniformLogoffResponse", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")> UniformLogoffResponseType
        ' Like the alias request, this sends an empty wrapped element. No session identifier is
        ' passed as a parameter here.
        Dim results() As Object = Me.Invoke("LogoffFromConnector", New Object(-1) {})
        ' As with logon, the outcome is carried in LogoffSuccessful and Message rather than
        ' signalled by the method.
        Return CType(results(0),UniformLogoffResponseType)
    End Function
    
    '''<remarks/>
    Public Function BeginLogoffFromConnector(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Asynchronous logoff with zero parameters.
        Return Me.BeginInvoke("LogoffFromConnector", New Object(-1) {}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndLogoffFromConnector(ByVal asyncResult As System.IAsyncResult) As UniformLogoffResponseType
        ' Rethrows any error from the logoff request started by BeginLogoffFromConnector.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),UniformLogoffResponseType)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/common/actions/GetConnectorLogi"& _ 
        "nStatus", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetConnectorLoginStatus() As <System.Xml.Serialization.XmlElementAttribute("LoggedIn")> Boolean
        ' Sends an empty request and reads back a single LoggedIn element with no namespace,
        ' deserialized as a Boolean.
        Dim results() As Object = Me.Invoke("GetConnectorLoginStatus", New Object(-1) {})
        ' CType unboxes the Boolean. CType of Nothing to Boolean gives False, so a False result
        ' alone cannot tell a logged-out answer apart from a missing value.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Function BeginGetConnectorLoginStatus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Asynchronous form of the login status check.
        Return Me.BeginInvoke("GetConnectorLoginStatus", New Object(-1) {}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetConnectorLoginStatus(ByVal asyncResult As System.IAsyncResult) As Boolean
        ' Waits for the status reply if needed and rethrows any failure.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Unboxes the Boolean the same way as the blocking version.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galreno-solutions.co.uk/webservices/connectors/common/actions/GetCnCodeList"& _ 
        "", RequestNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", ResponseNamespace:="http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCnCodeList(ByVal ListName As String) As <System.Xml.Serialization.XmlElementAttribute("CnCodeList", Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")> CnCodeListType
        ' ListName is the only child of the request. The reply's CnCodeListType has its own
        ' ListName and ListText and holds its entries in CodeList, read from CnCode item elements
        ' under a CodeList wrapper.
        Dim results() As Object = Me.Invoke("GetCnCodeList", New Object() {ListName})
        ' CodeList stays Nothing when the reply has no CodeList element. Callers looping over
        ' CnCodeType entries and their CodeValue, CodeText and ExtraText should test for that
        ' first.
        Return CType(results(0),CnCodeListType)
    End Function
    
    '''<remarks/>
    Public Function BeginGetCnCodeList(ByVal ListName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the code list request without blocking. Finish it with EndGetCnCodeList on this
        ' instance.
        Return Me.BeginInvoke("GetCnCodeList", New Object() {ListName}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndGetCnCodeList(ByVal asyncResult As System.IAsyncResult) As CnCodeListType
        ' Rethrows any error from the code list request.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Returns the CnCodeListType from index 0, with the same Nothing rules for CodeList as the
        ' blocking call.
        Return CType(results(0),CnCodeListType)
    End Function
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class DcApplicationType
    
    '''<remarks/>
    Public ApplicationIdentification As ApplicationIdentificationType
    
    '''<remarks/>
    Public SiteLocation As SiteLocationType
    
    '''<remarks/>
    Public TypeOfApplication As TypeOfApplicationType
    
    '''<remarks/>
    Public Proposal As String
    
    '''<remarks/>
    Public ApplicantDetails As ApplicantType
    
    '''<remarks/>
    Public AgentDetails As AgentType
    
    '''<remarks/>
    Public ApplicationFee As ApplicationFeeType
    
    '''<remarks/>
    Public AdministrationDetails As AdministrationDetailsType
    
    '''<remarks/>
    Public ParkingProvision As ParkingProvisionType
    
    '''<remarks/>
    Public ClassifiedRoads As ClassifiedRoadsType
    
    '''<remarks/>
    Public ResidentialDetails As ResidentialDetailsType
    
    '''<remarks/>
    Public FloorspaceDetails As FloorspaceDetailsType
    
    '''<remarks/>
    Public LandUse As LandUseType
    
    '''<remarks/>
    Public EmploymentDetails As EmploymentDetailsType
    
    '''<remarks/>
    Public ListedBuilding As ListedBuildingType
    
    '''<remarks/>
    Public DecisionDetails As DecisionDetailsType
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class ApplicationIdentificationType
    
    '''<remarks/>
    Public ApplicationKeyValue As String
    
    '''<remarks/>
    Public ReferenceValue As String
    
    '''<remarks/>
    Public AlternativeReference As String
    
    '''<remarks/>
    Public ApplicantOrAgentReference As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")>  _
Public Class CnCodeType
    
    '''<remarks/>
    Public CodeValue As String
    
    '''<remarks/>
    Public CodeText As String
    
    '''<remarks/>
    Public ExtraText As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")>  _
Public Class CnCodeListType
    
    '''<remarks/>
    Public ListName As String
    
    '''<remarks/>
    Public ListText As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("CnCode",IsNullable:=false)>  _
    Public CodeList() As CnCodeType
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")>  _
Public Class UniformLogoffResponseType
    
    '''<remarks/>
    Public LogoffSuccessful As Boolean
    
    '''<remarks/>
    Public Message As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")>  _
Public Class UniformLoginResponseType
    
    '''<remarks/>
    Public LogonSuccessful As Boolean
    
    '''<remarks/>
    Public Message As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")>  _
Public Class UniformLoginCredentialsType
    
    '''<remarks/>
    Public DatabaseID As String
    
    '''<remarks/>
    Public UniformUserName As String
    
    '''<remarks/>
    Public UniformPassword As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes")>  _
Public Class UniformDatabaseAlias
    
    '''<remarks/>
    Public DatabaseID As String
    
    '''<remarks/>
    Public Description As String
    
    '''<remarks/>
    Public IsActive As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public IsActiveSpecified As Boolean
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedContactDetailType
    
    '''<remarks/>
    Public ContactTypeCode As String
    
    '''<remarks/>
    Public ContactAddress As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class NameType
    
    '''<remarks/>
    Public FullName As String
    
    '''<remarks/>
    Public Forenames As String
    
    '''<remarks/>
    Public Surname As String
    
    '''<remarks/>
    Public Title As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class ExistingApplicationIdentificationType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ApplicationKeyValue",GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("AlternativeReference",GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("ApplicantOrAgentReference",GetType(String)),  _
     System.Xml.Serialization.XmlElementAttribute("ReferenceValue",GetType(String)),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
    Public Item As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public ItemElementName As ItemChoiceType
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedNeighbourConsultationType
    
    '''<remarks/>
    Public ExistingApplicationIdentification As ExistingApplicationIdentificationType
    
    '''<remarks/>
    Public Name As NameType
    
    '''<remarks/>
    Public Address As String
    
    '''<remarks/>
    Public UPRN As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("SubmittedContactDetail",IsNullable:=false)>  _
    Public ContactDetails() As SubmittedContactDetailType
    
    '''<remarks/>
    Public Comments As String
    
    '''<remarks/>
    Public ContributorType As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedAppResidentialDetailsType
    
    '''<remarks/>
    Public NumberOfNewBungalows As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfNewBungalowsSpecified As Boolean
    
    '''<remarks/>
    Public NumberOfNewFlats As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfNewFlatsSpecified As Boolean
    
    '''<remarks/>
    Public NumberOfNewHouses As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfNewHousesSpecified As Boolean
    
    '''<remarks/>
    Public NumberOfNewSheltered As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfNewShelteredSpecified As Boolean
    
    '''<remarks/>
    Public SiteAreaMetresSquared As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public SiteAreaMetresSquaredSpecified As Boolean
    
    '''<remarks/>
    Public NumberOfHabitableRooms As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfHabitableRoomsSpecified As Boolean
    
    '''<remarks/>
    Public UnitsOfAffordableHousing As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public UnitsOfAffordableHousingSpecified As Boolean
    
    '''<remarks/>
    Public NumberOfHousesDemolished As Decimal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public NumberOfHousesDemolishedSpecified As Boolean
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")>  _
Public Class PaymentDetailsType
    
    '''<remarks/>
    Public AmountReceived As Decimal
    
    '''<remarks/>
    Public PaymentMethod As String
    
    '''<remarks/>
    Public PayerName As String
    
    '''<remarks/>
    Public PayerAddress As String
    
    '''<remarks/>
    Public NameOnCheque As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedApplicationFeeType
    
    '''<remarks/>
    Public FeeAmount As Decimal
    
    '''<remarks/>
    Public PaymentDetails As PaymentDetailsType
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedTypeOfAppType
    
    '''<remarks/>
    Public ApplicationType As String
    
    '''<remarks/>
    Public DevelopmentTypeCode As String
    
    '''<remarks/>
    Public DevelopmentTypeCodeNumber As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedAppSiteLocationType
    
    '''<remarks/>
    Public UPRN As String
    
    '''<remarks/>
    Public Address As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedAppIdentificationType
    
    '''<remarks/>
    Public AlternativeReference As String
    
    '''<remarks/>
    Public ApplicantOrAgentReference As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class SubmittedDcApplicationType
    
    '''<remarks/>
    Public ApplicationIdentification As SubmittedAppIdentificationType
    
    '''<remarks/>
    Public SiteLocation As SubmittedAppSiteLocationType
    
    '''<remarks/>
    Public TypeOfApplication As SubmittedTypeOfAppType
    
    '''<remarks/>
    Public Proposal As String
    
    '''<remarks/>
    Public ApplicantDetails As ApplicantType
    
    '''<remarks/>
    Public AgentDetails As AgentType
    
    '''<remarks/>
    Public ApplicationFee As SubmittedApplicationFeeType
    
    '''<remarks/>
    Public ParkingProvision As ParkingProvisionType
    
    '''<remarks/>
    Public ClassifiedRoads As ClassifiedRoadsType
    
    '''<remarks/>
    Public ResidentialDetails As SubmittedAppResidentialDetailsType
    
    '''<remarks/>
    Public FloorspaceDetails As FloorspaceDetailsType
    
    '''<remarks/>
    Public LandUse As LandUseType
    
    '''<remarks/>
    Public EmploymentDetails As EmploymentDetailsType
    
    '''<remarks/>
    Public ListedBuilding As ListedBuildingType
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class ApplicantType
    
    '''<remarks/>
    Public ApplicantName As String
    
    '''<remarks/>
    Public ApplicantPhoneNumber As String
    
    '''<remarks/>
    Public ApplicantAddress As String
End Class

'''<remarks/>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")>  _
Public Class AgentType
    
    '''<remarks/>
    Public AgentName As String
    
    '''<remarks/>
    Public AgentPhoneNumber As String
    
    '''<remarks/>
    Public AgentAddress As String
End Class
