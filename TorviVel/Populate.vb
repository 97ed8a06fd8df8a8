' Maps an incoming XML submission onto a SubmittedDcApplicationType. PopulateNodes matches the
' description against the configured application names and passes the document and the configured
' type code to one private builder per type. Each builder fills the applicant, reference, site,
' type, proposal text, agent and fee parts, and some builders add residential, parking, land use
' or employment figures. Every value is read through the two GetDataFromXML overloads: one picks
' an element by position among all elements of that name, the other takes the first element whose
' chain of parent names matches a '||'-separated path. GetAddress and GetName each join several
' such reads into one string. RepairUPRN edits uprn text in place, so whether it runs before
' PopulateNodes decides which UPRN values the builders copy.
Imports System.Configuration
Imports System.Xml
Imports Resolution.Error
Imports DataGate

''' <summary>
''' Holds only Shared members and no fields, so it keeps no state between calls. All data passes
''' through the ByRef arguments.
''' </summary>
Public Class Populate

    ''' <summary>
    ''' Picks the builder whose configured GALRENO.AppNames setting equals Description without regard
    ''' to case. It passes that builder the matching GALRENO.CodeValue setting as the application type
    ''' code. It returns Rejected for an unknown description or a blank code, and the builder's own
    ''' Succeeded or Failed otherwise. Fatal is returned only for an exception raised in this
    ''' function itself.
    ''' </summary>
    Public Shared Function PopulateNodes(ByVal Description As String, ByRef r_application As SubmittedDcApplicationType, ByRef r_incomingXML As XmlDocument, ByRef r_form As MainForm) As DGateResult
        Dim code As String
        'try
        Try
            'This function takes the Ddescription of the application type and builds the 
            'nodes in the XML construct. The construct in r_application is not used as it
            'does not have the correct fields.

            Select Case UCase(Description)
                ' The Case expressions are tested from top to bottom and the first match wins, so
                ' if two AppNames settings hold the same name, the later builder is never reached.
                ' An absent setting reads as Nothing, which VB string comparison treats as equal
                ' to an empty string.
                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.WoodlandApplication"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.WoodlandApplication")
                    ' This test also covers a missing CodeValue setting, because AppSettings gives
                    ' Nothing for an absent key and Nothing <> "" is False in VB string
                    ' comparison. Either way the result is Rejected and the builder is not called.
                    If code <> "" Then
                        ' r_application and r_incomingXML are passed straight through. The builder
                        ' writes its parts into the caller's object, and its Succeeded or Failed
                        ' result is returned unchanged.
                        Return WoodlandApplication(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If

                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.LDC192APPLICATION"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.ldc192application")
                    If code <> "" Then
                        Return Ldc192Application(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If

                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.LDC191APPLICATION"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.ldc191application")
                    If code <> "" Then
                        Return Ldc191Application(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If

                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.BREACHCOMPLAINT"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.BreachComplaint")
                    If code <> "" Then
                        Return BreachComplaint(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If

                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.ADVERTISEMENTCONSENT"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.AdvertisementConsent")
                    If code <> "" Then
                        Return AdvertisementConsent(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If

                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.LISTEDBUILDING"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.ListedBuilding")
                    If code <> "" Then
                        Return ListedBuilding(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If
                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.HOUSEHOLDER"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.householder")
                    If code <> "" Then
                        Return Householder(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If
                Case UCase(ConfigurationSettings.AppSettings("GALRENO.AppNames.PLANNINGAPPLICATION"))
                    code = ConfigurationSettings.AppSettings("GALRENO.CodeValue.planningApplication")
                    If code <> "" Then
                        Return PlanningApplication(r_application, code, r_incomingXML)
                    Else
                        Return DGateResult.Rejected
                    End If
                Case Else
                    code = "Unknown"
                    ' An unrecognised description is logged through WriteErrorOnly, not written to
                    ' the form's status rows as the handler below does.
                    WriteErrorOnly("Unable to decide what type of incoming application this is", "Populating nodes")
                    Return DGateResult.Rejected
            End Select
        Catch ex As Exception
            ' r_form is used only here. A failure inside a builder never reaches this handler,
            ' because each builder catches its own exceptions and returns Failed.
            r_form.addStatusRow("Error in PopulateNodes function : " & ex.Message)
            Return DGateResult.Fatal
        End Try
    End Function

    ''' <summary>
    ''' Parses with Convert.ToDecimal under the current culture, so "120.50" gives 120.50 where the
    ''' decimal separator is a point. Empty or non-numeric text throws and is mapped to 0, and a
    ''' Nothing string converts to 0 without throwing. A fee of 0 therefore cannot be told apart
    ''' from a missing or unreadable one.
    ''' </summary>
    Private Shared Function GetFee(ByVal v_sfee As String) As Decimal
        'Returns a fee from a string.
        'convert to decimal
        Try
            Return Convert.ToDecimal(v_sfee)
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Fills only the common parts and no figures. The site address comes from the complainant
    ''' address under onlineplanningbreachcomplaint rather than from sitelocation, while the UPRN
    ''' still comes from sitelocation. An exception logs through WriteErrorOnly and returns Failed,
    ''' and any parts already assigned stay on r_application.
    ''' </summary>
    Private Shared Function BreachComplaint(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingXML As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try

            Dim app As New ApplicantType
            ' The path is split on '|', and the empty pieces between each '||' are skipped. This
            ' reads the title and name elements whose parent is Personname, whose grandparent is
            ' name and whose great-grandparent is applicantaddress, comparing the names without
            ' regard to case.
            Dim v_applicant_name As String = CType(GetName(r_incomingXML, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            ' GetAddress applies this one path to every bs7666 part, so each part must sit
            ' directly under pType:ExternalAddress, which sits inside ContactDetails, which sits
            ' inside ApplicantAddress.
            v_applicant_address = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            ' The trailing True selects the save option of the parentage overload. The whole
            ' incoming document is written to the ErrorFileLocation file before the telephone
            ' number is looked up.
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress", True)
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            ' The reference is taken from the first PortalRefNo whose parent is Context. When no
            ' element matches, the reference is an empty string.
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingXML, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingXML, "brch:complainantaddress||onlineplanningbreachcomplaint")
            appSite.Address = vs_site_address
            ' -- The only reference available to connect the gis UPRN layer to the site location is a UPRN home grown reference
            ' -- Home grown refs are unique within the database.
            appSite.UPRN = GetDataFromXML(r_incomingXML, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            ' v_apptype is the configured CodeValue chosen in PopulateNodes, not the description
            ' text.
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype


            ' Only the description goes into the proposal here, after a label and ended with CR
            ' LF. The planning application and listed building builders leave out that trailing
            ' line break.
            Dim v_sproposal_details As String = "Description : " & GetDataFromXML(r_incomingXML, "Description", "proposaldescription") & Chr(13) & Chr(10)

            r_application.Proposal = v_sproposal_details
            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingXML, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            ' AgentDetails is assigned even when the document has no agent elements. The agent
            ' name is then just the separating spaces and the address is whitespace and line
            ' breaks.
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType

            Dim appFee As New SubmittedApplicationFeeType

            ' The Integer literal 0 binds to the position overload, so the first FeeDue element
            ' anywhere in the document is used, whatever its parents. With no such element that
            ' overload returns Nothing, which GetFee turns into 0.
            v_revenues_help = GetDataFromXML(r_incomingXML, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating BreachComplaint Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Follows the same sequence as BreachComplaint, except that the site address comes from
    ''' pType:ExternalAddress directly under sitelocation. It adds no type-specific details.
    ''' </summary>
    Private Shared Function Householder(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingXML As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingXML, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress", True)
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingXML, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingXML, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            ' -- The only reference available to connect the gis uprn layer to the site location is a uprn home grown reference 
            ' -- Home grown refs are unique within the database.
            appSite.UPRN = GetDataFromXML(r_incomingXML, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            Dim v_sproposal_details As String = "Description : " & GetDataFromXML(r_incomingXML, "Description", "proposaldescription") & Chr(13) & Chr(10)

            r_application.Proposal = v_sproposal_details

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingXML, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType

            Dim appFee As New SubmittedApplicationFeeType

            v_revenues_help = GetDataFromXML(r_incomingXML, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating Householder Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Fills the common parts and then the parking, residential, floorspace, land use and
    ''' employment parts. Each numeric group is built in its own Try, so a value that will not
    ''' convert logs the error and leaves that group unassigned while the method still returns
    ''' Succeeded. Only an exception outside those inner blocks returns Failed.
    ''' </summary>
    Private Shared Function PlanningApplication(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingxml As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingxml, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress", True)
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingxml, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingxml, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            appSite.UPRN = GetDataFromXML(r_incomingxml, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            ' Unlike BreachComplaint and Householder, no CR LF is appended after the description.
            Dim v_sproposal_description As String = "Description : " & GetDataFromXML(r_incomingxml, "Description", "proposaldescription")

            r_application.Proposal = v_sproposal_description

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingxml, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingxml, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            ' Convert.ToDecimal throws a FormatException on an empty string, so one missing
            ' parking figure abandons all four and ParkingProvision is not assigned. For example,
            ' Existing "2" under cars and parking with no matching Total leaves the whole group
            ' unset.
            Try
                Dim parkingprovision As New ParkingProvisionType
                With parkingprovision
                    ' Each path is matched from the element's parent upward, so Existing must sit
                    ' directly under cars, which must sit directly under parking.
                    .ExistingCarParkingSpaces = System.Convert.ToDecimal(GetDataFromXML(r_incomingxml, "Existing", "cars||parking"))
                    .ProposedCarParkingSpaces = System.Convert.ToDecimal(GetDataFromXML(r_incomingxml, "Total", "cars||parking"))
                    .ExistingHgvParkingSpaces = System.Convert.ToDecimal(GetDataFromXML(r_incomingxml, "Existing", "GoodsVehicle||Parking"))
                    ' This path names only goodsvehicle, so any Total element whose parent is
                    ' goodsvehicle qualifies, whatever lies above it.
                    .ProposedHgvParkingSpaces = System.Convert.ToDecimal(GetDataFromXML(r_incomingxml, "Total", "goodsvehicle"))
                End With
                r_application.ParkingProvision = parkingprovision
            Catch parkex As Exception
                WriteErrorOnly(parkex.Message & parkex.StackTrace, "Populating parking provision data")
            End Try

            ' CType from String to Decimal raises an exception for empty or non-numeric text, so
            ' one missing house or flat figure drops the whole residential group. The Net figure
            ' under house is what fills NumberOfHousesDemolished.
            Try
                Dim dwelling As New SubmittedAppResidentialDetailsType
                With dwelling
                    .NumberOfNewHouses = CType(GetDataFromXML(r_incomingxml, "Proposed", "house||residentialunitchanges"), Decimal)
                    .NumberOfHousesDemolished = CType(GetDataFromXML(r_incomingxml, "Net", "house||residentialunitchanges"), Decimal)
                    .NumberOfNewFlats = CType(GetDataFromXML(r_incomingxml, "Proposed", "Flat||residentialunitchanges"), Decimal)
                End With
                r_application.ResidentialDetails = dwelling
            Catch dwellex As Exception
                WriteErrorOnly(dwellex.Message & dwellex.StackTrace, "Populating residential details data")
            End Try

            'No Figures were found within the original form content for the floorspace fields
            'Therefore just set the object and not the values
            Dim Floorspace As New FloorspaceDetailsType
            r_application.FloorspaceDetails = Floorspace

            Dim landuse As New LandUseType
            ' Taken from the first CurrentUse element directly under Existinguses. Absent data
            ' gives an empty string rather than an exception, so this step does not abandon the
            ' method.
            landuse.ExistingMainLandUse = GetDataFromXML(r_incomingxml, "CurrentUse", "Existinguses")
            r_application.LandUse = landuse

            ' Both employment figures read an element named Total. The path alone tells them
            ' apart: the overall count comes from total, employmentchanges, employment, and the
            ' new jobs from proposed, employmentchanges.
            Try
                Dim employment As New EmploymentDetailsType
                With employment
                    .TotalNumberOfJobs = CType(GetDataFromXML(r_incomingxml, "Total", "total||employmentchanges||employment"), Decimal)
                    .NumberOfNewJobs = CType(GetDataFromXML(r_incomingxml, "Total", "proposed||employmentchanges"), Decimal)
                End With
                r_application.EmploymentDetails = employment
            Catch empl As Exception
                WriteErrorOnly(empl.Message & empl.StackTrace, "Populating employmentdetails data")
            End Try

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message & ex.StackTrace, "Creating Planning Application Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Fills the common parts plus the residential group, which is handled as in
    ''' PlanningApplication. The applicant telephone read here passes no save flag, so the document
    ''' is not written out.
    ''' </summary>
    Private Shared Function ListedBuilding(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingxml As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingxml, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress")
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingxml, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingxml, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            appSite.UPRN = GetDataFromXML(r_incomingxml, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            Dim v_sproposal_description As String = "Description : " & GetDataFromXML(r_incomingxml, "Description", "proposaldescription")

            r_application.Proposal = v_sproposal_description

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingxml, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingxml, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            Try
                Dim dwelling As New SubmittedAppResidentialDetailsType
                With dwelling
                    .NumberOfNewHouses = CType(GetDataFromXML(r_incomingxml, "Proposed", "house||residentialunitchanges"), Decimal)
                    .NumberOfHousesDemolished = CType(GetDataFromXML(r_incomingxml, "Net", "house||residentialunitchanges"), Decimal)
                    .NumberOfNewFlats = CType(GetDataFromXML(r_incomingxml, "Proposed", "Flat||residentialunitchanges"), Decimal)
                End With
                r_application.ResidentialDetails = dwelling
            Catch dwellex As Exception
                WriteErrorOnly(dwellex.Message & dwellex.StackTrace, "Populating residential details data")
            End Try

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating ListedBuilding Record")
            Return DGateResult.Failed
        End Try
    End Function


    ''' <summary>
    ''' Fills the common parts and builds a proposal of labelled lines for the illumination, consent
    ''' period, additional information and interest values. It adds no residential, parking or other
    ''' figures.
    ''' </summary>
    Private Shared Function AdvertisementConsent(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingxml As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingxml, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress")
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingxml, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType

            Dim vs_site_address As String = GetAddress(r_incomingxml, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address

            appSite.UPRN = GetDataFromXML(r_incomingxml, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            ' Each value follows its label and the lines are joined with CR LF. A missing element
            ' still leaves its label with nothing after it, so the block always has nine lines.
            ' The two Description reads are told apart only by their parents, proposaldescription
            ' and Additionalinformation.
            Dim v_sproposal_details As String = "Description : " & GetDataFromXML(r_incomingxml, "Description", "proposaldescription") & Chr(13) & Chr(10) & _
            "is Illuminated  : " & GetDataFromXML(r_incomingxml, "IsIlluminated", "Illumination") & _
            Chr(13) & Chr(10) & "Illumination Type : " & GetDataFromXML(r_incomingxml, "Type", "Illumination") & _
            Chr(13) & Chr(10) & "Illumination frequency : " & GetDataFromXML(r_incomingxml, "Frequency", "Illumination") & _
            Chr(13) & Chr(10) & "Illumination amount : " & GetDataFromXML(r_incomingxml, "Amount", "illumination") & _
            Chr(13) & Chr(10) & "Period of consent : " & GetDataFromXML(r_incomingxml, "Length", "Periodofconsent") & _
            Chr(13) & Chr(10) & "Additional Information : " & GetDataFromXML(r_incomingxml, "Description", "Additionalinformation") & _
            Chr(13) & Chr(10) & "Applicant interest : " & GetDataFromXML(r_incomingxml, "ApplicantLandInterest", "interest") & _
            Chr(13) & Chr(10) & "Owner Permission : " & GetDataFromXML(r_incomingxml, "OwnerPermission", "interest")


            r_application.Proposal = v_sproposal_details

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingxml, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingxml, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating Advertisement Consent Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Fills the common parts and builds a ten-line proposal from the WorksDescription, Woodland,
    ''' WoodlandApplication and Interest elements.
    ''' </summary>
    Private Shared Function WoodlandApplication(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingXML As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingXML, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress")
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingXML, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingXML, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            appSite.UPRN = GetDataFromXML(r_incomingXML, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            ' Each path returns only the first matching element in document order. If the document
            ' holds several Woodland entries, only the first Type and NoOnPlan appear in the
            ' proposal.
            Dim v_sproposal_description As String = "Description : " & GetDataFromXML(r_incomingXML, "Description", "WorksDescription") & Chr(13) & Chr(10) & _
            "Reason : " & GetDataFromXML(r_incomingXML, "Reason", "WorksDescription") & Chr(13) & Chr(10) & _
            "Replacing trees : " & GetDataFromXML(r_incomingXML, "ReplacementTrees", "WorksDescription") & Chr(13) & Chr(10) & _
            "If so, details : " & GetDataFromXML(r_incomingXML, "ReplacementTreeDetails", "WorksDescription") & Chr(13) & Chr(10) & _
            "Tree type : " & GetDataFromXML(r_incomingXML, "Type", "Woodland") & Chr(13) & Chr(10) & _
            "No on plan : " & GetDataFromXML(r_incomingXML, "NoOnPlan", "Woodland") & Chr(13) & Chr(10) & _
            "TPO Number : " & GetDataFromXML(r_incomingXML, "TPONo", "WoodlandApplication") & Chr(13) & Chr(10) & _
            "Applicant Interest : " & GetDataFromXML(r_incomingXML, "ApplicantInterest", "Interest") & Chr(13) & Chr(10) & _
            "Other Details : " & GetDataFromXML(r_incomingXML, "OtherDetails", "Interest") & Chr(13) & Chr(10) & _
            "Owner Details : " & GetDataFromXML(r_incomingXML, "OwnerDetails", "Interest")

            r_application.Proposal = v_sproposal_description

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingXML, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingXML, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating Woodland Application Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Fills the common parts, builds a twenty-line proposal of labelled values and adds the
    ''' residential group.
    ''' </summary>
    Private Shared Function Ldc191Application(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingxml As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingxml, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress")
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingxml, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingxml, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            appSite.UPRN = GetDataFromXML(r_incomingxml, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            ' Values are copied as raw text with no parsing, so dates and yes/no flags appear
            ' exactly as written in the incoming document.
            Dim v_sproposal_description As String = "Description : " & GetDataFromXML(r_incomingxml, "Description", "proposaldescription") & Chr(13) & Chr(10) & _
            "Existing Use : " & GetDataFromXML(r_incomingxml, "ExistingUse", "applicationtype") & Chr(13) & Chr(10) & _
            "Existing Operation : " & GetDataFromXML(r_incomingxml, "ExistingOperation", "applicationtype") & Chr(13) & Chr(10) & _
            "Condition Breach ? : " & GetDataFromXML(r_incomingxml, "ConditionBreach", "applicationtype") & Chr(13) & Chr(10) & _
            "Use GT10 : " & GetDataFromXML(r_incomingxml, "UseGT10", "existingdevelopment") & Chr(13) & Chr(10) & _
            "dwelling GT4 : " & GetDataFromXML(r_incomingxml, "DwellingGT4", "existingdevelopment") & Chr(13) & Chr(10) & _
            "ConditionBreach GT10 : " & GetDataFromXML(r_incomingxml, "ConditionBreachGT10", "existingdevelopment") & Chr(13) & Chr(10) & _
            "use no permission GT10 : " & GetDataFromXML(r_incomingxml, "UsenoPermissionGT10", "existingdevelopment") & Chr(13) & Chr(10) & _
            "ops GT4 : " & GetDataFromXML(r_incomingxml, "OpsGT4", "existingdevelopment") & Chr(13) & Chr(10) & _
            "GPDO : " & GetDataFromXML(r_incomingxml, "GPDO", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Planning Acts : " & GetDataFromXML(r_incomingxml, "PlanningActs", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Other : " & GetDataFromXML(r_incomingxml, "Other", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Other Details : " & GetDataFromXML(r_incomingxml, "OtherDetails", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Ref no : " & GetDataFromXML(r_incomingxml, "RefNo", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Decision Date : " & GetDataFromXML(r_incomingxml, "DecisionDate", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Condition no : " & GetDataFromXML(r_incomingxml, "ConditionNo", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Start Date  : " & GetDataFromXML(r_incomingxml, "StartDate", "existingdevelopment") & Chr(13) & Chr(10) & _
            "Applicant Interest : " & GetDataFromXML(r_incomingxml, "ApplicantInterest", "interest") & Chr(13) & Chr(10) & _
            "Applicant Other details : " & GetDataFromXML(r_incomingxml, "OtherDetails", "interest") & Chr(13) & Chr(10) & _
            "Supporting Evidence : " & GetDataFromXML(r_incomingxml, "Evidence", "supportingevidence")

            r_application.Proposal = v_sproposal_description

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingxml, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingxml, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingxml, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingxml, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee

            ' A non-numeric or empty figure logs the error and leaves ResidentialDetails
            ' unassigned, while the method still returns Succeeded.
            Try
                Dim dwelling As New SubmittedAppResidentialDetailsType
                With dwelling
                    .NumberOfNewHouses = CType(GetDataFromXML(r_incomingxml, "Proposed", "house||residentialunitchanges"), Decimal)
                    .NumberOfHousesDemolished = CType(GetDataFromXML(r_incomingxml, "Net", "house||residentialunitchanges"), Decimal)
                    .NumberOfNewFlats = CType(GetDataFromXML(r_incomingxml, "Proposed", "Flat||residentialunitchanges"), Decimal)
                End With
                r_application.ResidentialDetails = dwelling
            Catch dwellex As Exception
                WriteErrorOnly(dwellex.Message & dwellex.StackTrace, "Populating residential details data")
            End Try

            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating LDC 191 Application Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Fills the common parts and builds a nine-line proposal. It adds no figures.
    ''' </summary>
    Private Shared Function Ldc192Application(ByRef r_application As SubmittedDcApplicationType, ByVal v_apptype As String, ByRef r_incomingXML As XmlDocument) As DGateResult
        Dim v_applicant_address As String
        Dim v_revenues_help As String
        Try
            Dim app As New ApplicantType
            Dim v_applicant_name As String = CType(GetName(r_incomingXML, "Personname||name||applicantaddress"), String)
            app.ApplicantName = v_applicant_name
            v_applicant_address = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||ApplicantAddress")
            app.ApplicantAddress = v_applicant_address
            app.ApplicantPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||ApplicantAddress")
            r_application.ApplicantDetails = app

            Dim appnumber As New SubmittedAppIdentificationType
            appnumber.ApplicantOrAgentReference = GetDataFromXML(r_incomingXML, "PortalRefNo", "Context")
            r_application.ApplicationIdentification = appnumber

            Dim appSite As New SubmittedAppSiteLocationType
            Dim vs_site_address As String = GetAddress(r_incomingXML, "ptype:externaladdress||sitelocation")
            appSite.Address = vs_site_address
            appSite.UPRN = GetDataFromXML(r_incomingXML, "uprn", "sitelocation")

            r_application.SiteLocation = appSite

            ' -- Cast these attributes into the respective structures.
            Dim app_apptype As New SubmittedTypeOfAppType
            app_apptype.ApplicationType = v_apptype
            r_application.TypeOfApplication = app_apptype

            ' The first five lines read children of proposaldescription, so those elements must
            ' have that parent directly. Lawful Details comes from existinguses and the last three
            ' from interest and supportingevidence.
            Dim v_sproposal_description As String = "Description : " & GetDataFromXML(r_incomingXML, "Description", "proposaldescription") & Chr(13) & Chr(10) & _
            "Proposal Started : " & GetDataFromXML(r_incomingXML, "ProposalStarted", "proposaldescription") & Chr(13) & Chr(10) & _
            "Start Date : " & GetDataFromXML(r_incomingXML, "StartDate", "proposaldescription") & Chr(13) & Chr(10) & _
            "Perminent ? : " & GetDataFromXML(r_incomingXML, "Perminent", "proposaldescription") & Chr(13) & Chr(10) & _
            "Length : " & GetDataFromXML(r_incomingXML, "Length", "proposaldescription") & Chr(13) & Chr(10) & _
            "Lawful Details : " & GetDataFromXML(r_incomingXML, "LawfulDetails", "existinguses") & Chr(13) & Chr(10) & _
            "Applicant Interest : " & GetDataFromXML(r_incomingXML, "ApplicantInterest", "interest") & Chr(13) & Chr(10) & _
            "Other Details : " & GetDataFromXML(r_incomingXML, "OtherDetails", "interest") & Chr(13) & Chr(10) & _
            "Supporting Evidence  : " & GetDataFromXML(r_incomingXML, "Evidence", "supportingevidence")

            r_application.Proposal = v_sproposal_description

            Dim Agent As New AgentType
            Dim v_agent_address As String = GetAddress(r_incomingXML, "pType:ExternalAddress||ContactDetails||AgentAddress")
            Agent.AgentAddress = v_agent_address
            Dim v_agent_name As String = CType(GetName(r_incomingXML, "Personname||name||agentaddress"), String)
            Agent.AgentName = v_agent_name
            Agent.AgentPhoneNumber = GetDataFromXML(r_incomingXML, "apd:TelNationalNumber", "apd:telephone||pType:EmailTelephoneFax||contactdetails||AgentAddress")
            r_application.AgentDetails = Agent

            ' -- Cast the fee into a SubmittedApplicationFeeType
            Dim appFee As New SubmittedApplicationFeeType
            v_revenues_help = GetDataFromXML(r_incomingXML, "FeeDue", 0)
            appFee.FeeAmount = GetFee(v_revenues_help)
            r_application.ApplicationFee = appFee
            Return DGateResult.Succeeded
        Catch ex As Exception
            WriteErrorOnly(ex.Message, "Creating LDC192 Application Record")
            Return DGateResult.Failed
        End Try
    End Function

    ''' <summary>
    ''' Joins the bs7666 parts found under one path into a multi-line block. SAON and PAON run
    ''' together with no separator, a space comes before the street, and locality, town,
    ''' administrative area, post town and postcode each start a new CR LF line. Example: PAON "12",
    ''' street "S", town "T" and postcode "P", with the rest absent, give "12 S", an empty line,
    ''' "T", two empty lines, then "P".
    ''' </summary>
    Private Shared Function GetAddress(ByRef r_XMLObject As XmlDocument, ByRef r_parentage As String) As String
        Try
            Dim result As String = GetDataFromXML(r_XMLObject, "bs7666:SAON", r_parentage) & _
            GetDataFromXML(r_XMLObject, "bs7666:PAON", r_parentage) & " " & _
            GetDataFromXML(r_XMLObject, "bs7666:StreetDescription", r_parentage) & Chr(13) & Chr(10) & _
            GetDataFromXML(r_XMLObject, "bs7666:Locality", r_parentage) & Chr(13) & Chr(10) & _
            GetDataFromXML(r_XMLObject, "bs7666:Town", r_parentage) & Chr(13) & Chr(10) & _
            GetDataFromXML(r_XMLObject, "bs7666:AdministrativeArea", r_parentage) & Chr(13) & Chr(10) & _
            GetDataFromXML(r_XMLObject, "bs7666:PostTown", r_parentage) & Chr(13) & Chr(10) & _
            GetDataFromXML(r_XMLObject, "bs7666:PostCode", r_parentage)


            Return result
        Catch

            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Declares no return type, so it returns Object, which is why every caller wraps it in
    ''' CType(..., String). Title, first and last name are joined with single spaces that stay when
    ''' a part is missing. A name with no title reads " A B" with a leading space, and one with no
    ''' parts at all is two spaces.
    ''' </summary>
    Private Shared Function GetName(ByRef r_XMLObject As XmlDocument, ByRef r_parentage As String)
        Try
            Dim result As String = GetDataFromXML(r_XMLObject, "pType:PersonTitle", r_parentage) & " " & _
                       GetDataFromXML(r_XMLObject, "pType:FirstName", r_parentage) & " " & _
                       GetDataFromXML(r_XMLObject, "pType:LastName", r_parentage)
            Return result
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Removes leading zeros from the text of every element named exactly uprn anywhere in the
    ''' document, changing the caller's document in place. Example: "000123" counts three zeros, so
    ''' Right keeps the last 6 - 3 = 3 characters, "123". An all-zero "0000" becomes empty, and text
    ''' without leading zeros is kept whole. Any exception is swallowed, and elements changed before
    ''' it keep their new text.
    ''' </summary>
    Public Shared Function RepairUPRN(ByRef r_XMLobject As XmlDocument)

        Try
            Dim uprn As Boolean
            Dim element As XmlNode
            Dim li_uprnlist As XmlNodeList = r_XMLobject.GetElementsByTagName("uprn")
            If li_uprnlist.Count = 0 Then
                uprn = False
            Else
                uprn = True
            End If
            If uprn Then
                Dim vuprn As String
                Dim ve As Integer
                Dim vi As Integer

                For ve = 0 To li_uprnlist.Count - 1
                    element = li_uprnlist(ve)
                    vuprn = element.InnerText.ToString
                    vi = 0
                    ' AndAlso checks the length before Chars is read, so vi stops at the first
                    ' non-zero character or at the end of the text. vi is then the number of zeros
                    ' to drop.
                    While vi < vuprn.Length AndAlso vuprn.Chars(vi) = "0"
                        If vuprn.Chars(vi) <> "0" Then ' this condition is ment to be unreachable but to quite MS VB in fact it is a break statement
                            Exit While
                        End If
                        vi += 1
                        If vi > vuprn.Length Then
                            Exit While
                        End If
                    End While
                    element.InnerText = Microsoft.VisualBasic.Right(element.InnerText, vuprn.Length - vi)
                Next
            End If

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Returns the inner text of the element at v_position, counting from zero, among all elements
    ''' named v_Elementname anywhere in the document, whatever their parents. The callers leave it out,
    ''' literal 0, which picks this overload over the String parentage one. With v_save set, the
    ''' document is first saved as "&lt;ErrorFileLocation&gt;/xml/&lt;V_refno&gt;.xml".
    ''' </summary>
    Public Shared Function GetDataFromXML(ByRef r_XMLobject As XmlDocument, ByVal v_Elementname As String, Optional ByVal v_position As Integer = 0, Optional ByVal v_save As Boolean = False, Optional ByVal V_refno As String = "") As String
        Dim found As Boolean
        Dim element As XmlNode
        Try
            If v_save = True Then
                Try
                    ' A failed save is ignored, so the lookup still goes ahead.
                    r_XMLobject.Save(ConfigurationSettings.AppSettings("ErrorFileLocation") & "/xml/" & V_refno & ".xml")
                Catch
                End Try
            End If
            ' GetElementsByTagName matches the full qualified name, including any prefix such as
            ' "apd:", and is case-sensitive. The parent names in the other overload, by contrast,
            ' are compared without regard to case.
            Dim li_elementlist As XmlNodeList = r_XMLobject.GetElementsByTagName(v_Elementname)
            If li_elementlist.Count = 0 Then
                found = False
            Else
                found = True
            End If
            Try
                ' XmlNodeList.Item returns Nothing for an index past the end instead of throwing,
                ' so found stays True. The InnerText read then throws, the outer handler logs
                ' through detailedError, and the function ends without a Return, so the caller
                ' gets Nothing.
                element = li_elementlist.Item(v_position)
                found = True
            Catch ex As Exception
                found = False
            End Try
            If found = True Then
                Return element.InnerText.ToString
            Else
                Return ""
            End If
        Catch ex As Exception
            detailedError(ex.Message, "Getting data from " & v_Elementname & " element at position " & v_position)
        End Try
    End Function

    ''' <summary>
    ''' Returns the inner text of the first element named v_Elementname, in document order, whose
    ''' nearest ancestors carry the names in v_parentage, starting from the parent and moving up,
    ''' compared without regard to case. Example: "uprn" with "sitelocation" accepts a uprn whose
    ''' parent is named sitelocation; with "a||b" the parent must be a and the grandparent b. No
    ''' match, or no element of that name, gives an empty string. An exception is logged and the
    ''' caller gets Nothing.
    ''' </summary>
    Public Shared Function GetDataFromXML(ByRef r_XMLobject As XmlDocument, ByVal v_Elementname As String, ByVal v_parentage As String, Optional ByVal v_save As Boolean = False) As String
        Dim found As Boolean
        Dim element As XmlNode = Nothing
        Dim li_elementlist As XmlNodeList
        Dim s_searchfor As String
        Dim objParentStringArray
        Dim i_elementcounter As Integer
        Dim i_parentagecounter As Integer
        Dim objCurrent_node As XmlNode
        Try
            ' Splitting "a||b" on the single character '|' leaves an empty entry between the
            ' names. Those entries are skipped below, so the doubled separator acts like one.
            objParentStringArray = v_parentage.Split("|"c)
            If v_save = True Then
                Try
                    ' The file name is appended directly to the ErrorFileLocation value with no
                    ' separator added, and every save overwrites the same file.
                    r_XMLobject.Save(ConfigurationSettings.AppSettings("ErrorFileLocation") & "r_xmlobject.xml")
                Catch

                End Try
            End If
            li_elementlist = r_XMLobject.GetElementsByTagName(v_Elementname)
            If li_elementlist.Count = 0 Then
                found = False
            Else
                found = True
            End If
            For i_elementcounter = 0 To li_elementlist.Count - 1
                element = li_elementlist.Item(i_elementcounter)
                ' found is set again for each candidate element, and any mismatch in its path
                ' clears it for that candidate only.
                found = True
                objCurrent_node = element.ParentNode
                For i_parentagecounter = 0 To objParentStringArray.length - 1
                    If objParentStringArray(i_parentagecounter) <> "" Then
                        s_searchfor = UCase(objCurrent_node.Name.ToString)
                        ' The walk moves up one level only when a name matches. After a mismatch
                        ' it stays on the same node, but found is already False, so the candidate
                        ' is rejected whatever follows.
                        If s_searchfor = UCase(objParentStringArray(i_parentagecounter)) Then
                            objCurrent_node = objCurrent_node.ParentNode
                        Else
                            found = False
                        End If

                    End If
                Next
                ' The first candidate whose whole path matched ends the search, and element still
                ' refers to it for the Return below.
                If found = True Then ' dropped out bit more work the an exit
                    Exit For
                End If
            Next

            If found = True Then
                Return element.InnerText.ToString
            Else
                ' This branch is reached both when no element has the name and when every
                ' candidate fails its path, because found then holds the last candidate's False.
                Return ""
            End If

        Catch ex As Exception
            detailedError(ex.Message, "Getting data from " & v_Elementname & " element with " & v_parentage & " parentage ")
        End Try


    End Function

End Class
