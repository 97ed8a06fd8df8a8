Imports DataGate
Imports System.IO
Imports TorviVel.Populate


Public Class MainForm

    'Used to communicate with the Uniform connector.
    'NOTE : connector object lives within the product at UniformisedCaseworkApplication.Connector
    Private m_Connector As New CommonConnectorSoapBinding
    Private m_PlanningConnector As New PlanningConnectorSoapBinding
    ''' <summary>
    ''' Both SOAP clients are given this one container, so cookies set by the logon response on
    ''' m_Connector are also sent with m_PlanningConnector calls. A separate container for either
    ''' client would drop them.
    ''' </summary>
    Private m_Cookiejar As New System.Net.CookieContainer()
    Private m_lastreference As String

    Private WithEvents edatagate As DataGate.DGate

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' setupgrid must run before any addStatusRow call, because it creates the header row 0 and
        ' columns 1 and 2 that each log row is written into.
        Me.getDgate()
        Me.setupgrid()
        Me.addStatusRow("Started Application")
        m_Connector.CookieContainer = m_Cookiejar
        m_PlanningConnector.CookieContainer = m_Cookiejar

    End Sub

    ''' <summary>
    ''' Gets the credentials needed to active the Uniform Login.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLogonCredentials() As UniformLoginCredentialsType

        Try
            'Collect credentials for login.
            Dim logonCred As New UniformLoginCredentialsType
            'Set credentials
            logonCred.DatabaseID = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.Databaseid")
            logonCred.UniformUserName = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.UniformUserName")
            logonCred.UniformPassword = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.UniformPassword")


            ' If reading the settings throws, the error is reported and the function returns
            ' Nothing.
            GetLogonCredentials = logonCred 'Assign to return value for method.
        Catch ex As Exception
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Get Logon Credentials")
        End Try


    End Function

    Private Sub edatagate_DataRead(ByRef r_objDGXML As DataGate.DGXML, ByVal v_lngRequest As DataGate.DGateRequest, ByRef r_lngDGateResult As DataGate.DGateResult) Handles edatagate.DataRead
        Try
            Dim descriptionvalue As String
            Dim incomingdata As SubmittedTypeOfAppType
            Dim incomingcodelist As CnCodeListType
            Dim uniformcreds As New UniformLoginCredentialsType
            Dim response As UniformLoginResponseType
            Dim refvalue As String
            Dim xmldoc As System.Xml.XmlDocument
            Dim appinfo As SubmittedDcApplicationType
            Dim appinfoID As ApplicationIdentificationType
            Try
                'Get the data from the XML.. 

                'Read the XML from EDataGate 
                xmldoc = New System.Xml.XmlDocument()

                incomingcodelist = New CnCodeListType()

                xmldoc.LoadXml(r_objDGXML.XML)

                'Get a reference number off the XML
                refvalue = GetDataFromXML(xmldoc, "FormattedRefNum")
                descriptionvalue = GetDataFromXML(xmldoc, "Description", , True, refvalue)
                'Take leading 0's off UPRN and UDPRNs
                If Configuration.ConfigurationSettings.AppSettings("GALRENO.Uniform.LeadingZeros") = "" Then
                    RepairUPRN(xmldoc)
                End If

                incomingdata = New SubmittedTypeOfAppType()


                addStatusRow("Attempting to connect to web service on " & Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.ConnectorURL"))
                uniformcreds = GetLogonCredentials()
                response = m_Connector.LogonToConnector(uniformcreds)
                Me.addStatusRow(response.Message)
                Me.lblStatus.Text = response.Message
                ' When logon fails, r_lngDGateResult is not assigned here and keeps the value the
                ' gateway passed in.
                If response.LogonSuccessful Then

                    Me.addStatusRow("Incoming application has ref no : " & refvalue & "(" & descriptionvalue & ")")

                    appinfo = New SubmittedDcApplicationType()
                    ' PopulateNodes decides the result returned to the gateway. Only DGATE_SUCCESS
                    ' goes on to create the application.
                    r_lngDGateResult = Populate.PopulateNodes(descriptionvalue, appinfo, xmldoc, Me)
                    Me.addStatusRow(r_lngDGateResult.ToString)
                    'call the method to either get the reference or create a new application
                    If r_lngDGateResult = DGateResult.DGATE_SUCCESS Then

                        ' Create application.
                        Me.addStatusRow("Attempting to create new DC application")
                        appinfoID = m_PlanningConnector.CreateDcApplication(appinfo)
                        Me.addStatusRow("Result of request : " & appinfoID.ReferenceValue)

                        ' Kept for the Show Last Item Created button. It stays Nothing until an
                        ' application is created in this session.
                        m_lastreference = appinfoID.ReferenceValue
                        ' Return reference as new datagate field APPNO.
                        r_objDGXML.Values(r_objDGXML.ElementID("APPNO")) = appinfoID.ReferenceValue
                        r_lngDGateResult = DGateResult.DGATE_SUCCESS

                    Else

                        Me.addStatusRow("no attempt made to create application")
                    End If
                End If

            Catch ex As Exception

                Me.addStatusRow(ex.Message)
                Me.lblErrorMsg.Text = ex.Message
                ' Any failure in parsing, logon, population or creation ends up here and is
                ' returned to the gateway as DGATE_ERROR.
                r_lngDGateResult = DGateResult.DGATE_ERROR

            End Try

        Finally

            addStatusRow("ending attempt to create application")

        End Try

    End Sub
    ''' <summary>
    ''' Sets up the grid (flxStatus)
    ''' </summary>
    ''' <remarks>Can be used sparingly elsewhere to reset the grid contents.
    ''' You will lose any existing data in the grid.</remarks>
    Public Sub setupgrid()

        Try

            With Me.flxStatus

                'Get rid of the top left picture header
                .Cols(0).Visible = False

                'set the number of records to display
                .Rows.Count = 1
                ' Column 0 is hidden, column 1 holds Time and column 2 holds Action. Setting
                ' Rows.Count to 1 discards every logged row.
                .Cols.Count = 3
                'set the column headings
                .Rows(0).Item(1) = "Time"
                .Rows(0).Item(2) = "Action"

            End With
        Catch ex As Exception
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Setting up initial grid")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row to this applications status log. Assuming newest messages at the top, so now inserts in position 1.
    ''' Also displayed the passed message in the status bar of the application.
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Public Function addStatusRow(ByVal msg As String)

        Try

            Dim iRow As C1.Win.C1FlexGrid.Row

            With Me.flxStatus

                ' Inserting at 1 leaves header row 0 in place and puts the newest message at the
                ' top.
                iRow = .Rows.Insert(1)

                iRow.Item(1) = (Format(Now(), "dd/MM/yy") & " " & Format(Now(), "HH:mm:ss"))
                iRow.Item(2) = msg
                .AutoSizeCols(2)
                ' After auto-sizing, the Action column is held to at least 700 wide, so short
                ' messages do not shrink it.
                If .Cols(2).Width < 700 Then
                    .Cols(2).Width = 700
                End If

            End With

            Me.lblStatus.Text = msg

        Catch ex As Exception
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Adding status row")
        End Try
    End Function

    Private Sub edatagate_DataWrite(ByVal v_objDGXML As DataGate.DGXML, ByVal v_lngRequest As DataGate.DGateRequest, ByRef r_lngDGateResult As DataGate.DGateResult) Handles edatagate.DataWrite

    End Sub

#Region " DataGate "

    Public Property Dgate() As DataGate.DGate
        Get
            Return Me.edatagate
        End Get
        Set(ByVal Value As DataGate.DGate)
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Sets up connection with data gate
    ''' </summary>
    Private Function getDgate() As DataGate.DGate
        Try
            'datagate setup
            If edatagate Is Nothing Then

                ' Assigning to the WithEvents field is what attaches the DataRead and DataWrite
                ' handlers. Later calls return this same instance.
                edatagate = New DataGate.DGateClass()

                edatagate.ProductName = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.DataGate.productName")
                edatagate.ProgramName = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.DataGate.programName")
                ' CShort throws if the setting is missing or not numeric. The Catch below handles
                ' it, and the function then returns Nothing.
                edatagate.ProgramVersionMajor = CShort(Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.DataGate.programVersionMajor"))
                edatagate.ProgramVersionMinor = CShort(Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.DataGate.programVersionMinor"))
                edatagate.CompanyName = Configuration.ConfigurationSettings.AppSettings.Get("GALRENO.DataGate.CompanyName")
                'otherwise DataGate will pretend to be DMS 2000
            End If
            Return (edatagate)
        Catch ex As Exception
            ' Error 430 is passed over without a report. Any other error is reported.
            Select Case Err.Number
                Case 430
                Case Else
                    Resolution.Error.ResolutionError.detailedError(ex.Message, "Setting up Datagate connection")
            End Select
        End Try
    End Function

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim filename As String
        Try
            Resolution.Error.ResolutionError.WriteErrorOnly("Starting", "starting")
            With flxStatus
                ' The loop includes header row 0 and follows the grid order, so the file holds the
                ' headings first and then the entries newest first.
                For Each i As C1.Win.C1FlexGrid.Row In .Rows
                    Resolution.Error.ResolutionError.WriteErrorOnly(i.Item(1), i.Item(2))
                Next
            End With
            ' The file name shown to the user is the value returned by this last write.
            filename = Resolution.Error.ResolutionError.WriteErrorOnly("end", "end")
            MsgBox("File saved to :" & filename)
        Catch ex As Exception
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Saving Log file of data")
        End Try
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShowLastItem.Click
        Dim myDetail As DisplayApplication
        Dim returnapplication As DcApplicationType

        Try

            addStatusRow("Starting to retrieve application info for app : " & m_lastreference)
            returnapplication = New DcApplicationType

            'Login
            If m_Connector.GetConnectorLoginStatus Then
                'do nothing
            Else
                Dim credentials As New UniformLoginCredentialsType
                Dim response As UniformLoginResponseType
                credentials = GetLogonCredentials()
                response = m_Connector.LogonToConnector(credentials)
            End If

            returnapplication = Me.m_PlanningConnector.GetDcApplicationByReferenceValue(m_lastreference)

            addStatusRow("Information retrieved")

            myDetail = New DisplayApplication(returnapplication)
            myDetail.ShowDialog()
        Catch ex As Exception
            Me.lblErrorMsg.Text = ex.Message
            addStatusRow("No information retrieved")
        End Try


    End Sub


    Public Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGetCnCodes.Click
        'Populate lookups - probably not needed, use only validation lookups populated by CommonLookupsTypes.
        'this takes a while to populate, so maybe only do it once.
        Dim form As FrmDisplayData
        Dim uniformcreds As UniformLoginCredentialsType
        Try
            form = New FrmDisplayData
            uniformcreds = New UniformLoginCredentialsType
            With form.DataDisplay
                .Rows.Count = 1
                .Cols.Count = 4
                .Cols(0).Visible = False
                .Cols(1).Item(0) = "Code Text"
                .Cols(2).Item(0) = "Code Value"
                .Cols(3).Item(0) = "Extra text"
            End With

            form.DataDisplay.AutoSizeCols(2)

            form.ShowDialog()

        Catch ex As Exception
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Getting CN Code info")
        End Try

    End Sub


End Class
