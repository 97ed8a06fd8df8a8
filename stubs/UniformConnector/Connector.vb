' Stand-in for the Uniform planning system's SOAP connector, a server that can't be had.
' It answers, over SOAP 1.1 document/literal on http://127.0.0.1:<port>/, the operations
' TorviVel calls: LogonToConnector, GetConnectorLoginStatus, GetCnCodeList (from CodeLists.txt),
' CreateDcApplication and GetDcApplicationByReferenceValue. Applications are kept in memory.
Public Class Connector

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const CommonNs As String = "http://www.galreno-solutions.co.uk/webservices/connectors/common/messagetypes"
    Private Const PlanningNs As String = "http://www.galreno-solutions.co.uk/webservices/connectors/planning/messagetypes"
    Private Const ConnectorTypesNs As String = "http://www.galreno-solutions.co.uk/schema/uniform/72b/common/connectortypes"
    Private Const UniformTypesNs As String = "http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes"
    Private Const DcTypesNs As String = "http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes"
    Private Const SessionCookie As String = "ConnectorSession"

    ''' <summary>Elements of a submitted application that DcApplication holds with the same type.</summary>
    Private Shared ReadOnly KeptElements() As String = {"SiteLocation", "TypeOfApplication", "Proposal", "ApplicantDetails", "AgentDetails", "ApplicationFee", "ParkingProvision", "ClassifiedRoads", "FloorspaceDetails", "LandUse", "EmploymentDetails", "ListedBuilding"}

    Private ReadOnly m_Listener As New HttpListener()
    Private ReadOnly m_DatabaseID As String
    Private ReadOnly m_UserName As String
    Private ReadOnly m_Password As String
    Private ReadOnly m_Sessions As New Dictionary(Of String, String)
    Private ReadOnly m_Applications As New Dictionary(Of String, XmlElement)
    Private ReadOnly m_Created As New Dictionary(Of String, Date)
    Private ReadOnly m_CodeLists As New Dictionary(Of String, List(Of String()))

    ''' <summary>Starts serving on http://127.0.0.1:port/ on a background thread.</summary>
    Public Shared Function Start(ByVal port As Integer, ByVal databaseID As String, ByVal userName As String, ByVal password As String) As Connector
        Dim server As New Connector(databaseID, userName, password)
        server.m_Listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.m_Listener.Start()
        Dim worker As New Threading.Thread(AddressOf server.Serve)
        worker.IsBackground = True
        worker.Start()
        Return server
    End Function

    Private Sub New(ByVal databaseID As String, ByVal userName As String, ByVal password As String)
        m_DatabaseID = databaseID
        m_UserName = userName
        m_Password = password
        ' CodeLists.txt: one code a line, "ListName<TAB>CodeValue<TAB>CodeText<TAB>ExtraText".
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CodeLists.txt"))
            Dim fields() As String = line.Split(ControlChars.Tab)
            If fields.Length < 4 Then Continue For
            If Not m_CodeLists.ContainsKey(fields(0)) Then m_CodeLists(fields(0)) = New List(Of String())
            m_CodeLists(fields(0)).Add(fields)
        Next
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub Serve()
        While m_Listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Try
                Handle(context)
            Catch ex As Exception
                Reply(context, Fault(ex.Message), HttpStatusCode.InternalServerError)
            End Try
        End While
    End Sub

    Private Sub Handle(ByVal context As HttpListenerContext)
        Dim request As New XmlDocument()
        request.Load(context.Request.InputStream)
        Dim body As XmlElement = FirstElement(request.DocumentElement, "Body")
        Dim operation As XmlElement = FirstElement(body, Nothing)
        Dim cookie As Cookie = context.Request.Cookies(SessionCookie)
        Dim session As String = If(cookie Is Nothing, "", cookie.Value)
        Dim loggedOn As Boolean = m_Sessions.ContainsKey(session)
        Dim response As New XmlDocument()

        Select Case operation.LocalName
            Case "LogonToConnector"
                Dim credentials As XmlElement = FirstElement(operation, "UniformLoginCredentials")
                Dim user As String = Text(credentials, "UniformUserName")
                Dim successful As Boolean = Text(credentials, "DatabaseID") = m_DatabaseID AndAlso user = m_UserName AndAlso Text(credentials, "UniformPassword") = m_Password
                Dim result As XmlElement = Wrapper(response, operation.LocalName, CommonNs, "UniformLoginResponse", ConnectorTypesNs)
                Add(result, "LogonSuccessful", ConnectorTypesNs, If(successful, "true", "false"))
                If successful Then
                    session = Guid.NewGuid().ToString("N")
                    m_Sessions(session) = user
                    context.Response.AppendCookie(New Cookie(SessionCookie, session, "/"))
                    Add(result, "Message", ConnectorTypesNs, "Logged on to " & m_DatabaseID & " as " & user)
                Else
                    Add(result, "Message", ConnectorTypesNs, "Logon refused: wrong database id, user name or password")
                End If

            Case "GetConnectorLoginStatus"
                Wrapper(response, operation.LocalName, CommonNs, "LoggedIn", CommonNs).InnerText = If(loggedOn, "true", "false")

            Case Else
                If Not loggedOn Then
                    Reply(context, Fault("Not logged on to the connector"), HttpStatusCode.InternalServerError)
                    Return
                End If
                Select Case operation.LocalName
                    Case "GetCnCodeList"
                        Dim listName As String = Text(operation, "ListName")
                        Dim result As XmlElement = Wrapper(response, operation.LocalName, CommonNs, "CnCodeList", UniformTypesNs)
                        Add(result, "ListName", UniformTypesNs, listName)
                        Dim codes As XmlElement = Add(result, "CodeList", UniformTypesNs, Nothing)
                        If m_CodeLists.ContainsKey(listName) Then
                            For Each fields As String() In m_CodeLists(listName)
                                Dim code As XmlElement = Add(codes, "CnCode", UniformTypesNs, Nothing)
                                Add(code, "CodeValue", UniformTypesNs, fields(1))
                                Add(code, "CodeText", UniformTypesNs, fields(2))
                                Add(code, "ExtraText", UniformTypesNs, fields(3))
                            Next
                        End If

                    Case "CreateDcApplication"
                        Dim submitted As XmlElement = FirstElement(operation, "SubmittedDcApplication")
                        Dim key As String = CStr(m_Applications.Count + 1)
                        Dim reference As String = Format(Now, "yy") & "/" & key.PadLeft(5, "0"c) & "/" & Text(FirstElement(submitted, "TypeOfApplication"), "ApplicationType")
                        m_Applications(reference) = submitted
                        m_Created(reference) = Today
                        Dim result As XmlElement = Wrapper(response, operation.LocalName, PlanningNs, "ApplicationIdentification", DcTypesNs)
                        Add(result, "ApplicationKeyValue", DcTypesNs, key)
                        Add(result, "ReferenceValue", DcTypesNs, reference)
                        Add(result, "ApplicantOrAgentReference", DcTypesNs, Text(FirstElement(submitted, "ApplicationIdentification"), "ApplicantOrAgentReference"))

                    Case "GetDcApplicationByReferenceValue"
                        Dim reference As String = Text(operation, "ReferenceValue")
                        If Not m_Applications.ContainsKey(reference) Then
                            Reply(context, Fault("No application with reference " & reference), HttpStatusCode.InternalServerError)
                            Return
                        End If
                        Dim submitted As XmlElement = m_Applications(reference)
                        Dim result As XmlElement = Wrapper(response, operation.LocalName, PlanningNs, "DcApplication", DcTypesNs)
                        Dim identification As XmlElement = Add(result, "ApplicationIdentification", DcTypesNs, Nothing)
                        Add(identification, "ReferenceValue", DcTypesNs, reference)
                        Add(identification, "ApplicantOrAgentReference", DcTypesNs, Text(FirstElement(submitted, "ApplicationIdentification"), "ApplicantOrAgentReference"))
                        For Each name As String In KeptElements
                            Dim part As XmlElement = FirstElement(submitted, name)
                            If part IsNot Nothing Then result.AppendChild(response.ImportNode(part, True))
                        Next
                        ' A new application: the first DCSTAT code, the logged-on user as case
                        ' officer, received on the day it was created.
                        Dim status() As String = m_CodeLists("DCSTAT")(0)
                        Dim administration As XmlElement = Add(result, "AdministrationDetails", DcTypesNs, Nothing)
                        Add(administration, "ApplicationStatus", DcTypesNs, status(1))
                        Add(administration, "ApplicationStatus_Text", DcTypesNs, status(2))
                        Add(administration, "CaseOfficer", DcTypesNs, m_Sessions(session))
                        Add(administration, "CaseOfficer_Name", DcTypesNs, m_Sessions(session))
                        Add(administration, "DateApplicationReceived", DcTypesNs, m_Created(reference).ToString("yyyy-MM-dd"))

                    ' Operations the client proxy offers but this stub does not serve, such as
                    ' GetDcApplicationByTechnicalKey, get a SOAP fault here, where the real
                    ' connector answers them.
                    Case Else
                        Reply(context, Fault("Operation " & operation.LocalName & " is not served"), HttpStatusCode.InternalServerError)
                        Return
                End Select
        End Select
        Reply(context, response, HttpStatusCode.OK)
    End Sub

    ''' <summary>Builds Envelope/Body/&lt;operation&gt;Response and returns its result element.</summary>
    Private Shared Function Wrapper(ByVal response As XmlDocument, ByVal operation As String, ByVal messageNs As String, ByVal resultName As String, ByVal resultNs As String) As XmlElement
        Dim envelope As XmlElement = response.CreateElement("soap", "Envelope", SoapNs)
        response.AppendChild(envelope)
        Dim body As XmlElement = Add(envelope, "Body", SoapNs, Nothing)
        Return Add(Add(body, operation & "Response", messageNs, Nothing), resultName, resultNs, Nothing)
    End Function

    Private Shared Function Fault(ByVal message As String) As XmlDocument
        Dim response As New XmlDocument()
        Dim envelope As XmlElement = response.CreateElement("soap", "Envelope", SoapNs)
        response.AppendChild(envelope)
        Dim soapFault As XmlElement = Add(Add(envelope, "Body", SoapNs, Nothing), "Fault", SoapNs, Nothing)
        Add(soapFault, "faultcode", "", Nothing).InnerText = "soap:Server"
        Add(soapFault, "faultstring", "", message)
        Return response
    End Function

    Private Shared Function Add(ByVal parent As XmlElement, ByVal name As String, ByVal ns As String, ByVal value As String) As XmlElement
        Dim child As XmlElement = parent.OwnerDocument.CreateElement(If(ns = SoapNs, "soap", ""), name, ns)
        If value IsNot Nothing Then child.InnerText = value
        parent.AppendChild(child)
        Return child
    End Function

    ''' <summary>The first child element with this local name (any name when Nothing), or Nothing.</summary>
    Private Shared Function FirstElement(ByVal parent As XmlElement, ByVal localName As String) As XmlElement
        If parent Is Nothing Then Return Nothing
        For Each child As XmlNode In parent.ChildNodes
            If child.NodeType = XmlNodeType.Element AndAlso (localName Is Nothing OrElse child.LocalName = localName) Then Return CType(child, XmlElement)
        Next
        Return Nothing
    End Function

    Private Shared Function Text(ByVal parent As XmlElement, ByVal localName As String) As String
        Dim child As XmlElement = FirstElement(parent, localName)
        Return If(child Is Nothing, "", child.InnerText)
    End Function

    Private Shared Sub Reply(ByVal context As HttpListenerContext, ByVal response As XmlDocument, ByVal status As HttpStatusCode)
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(response.OuterXml)
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

End Class
