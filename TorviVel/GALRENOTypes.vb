' Plain data classes that map planning-application records to and from XML through XmlSerializer,
' with each class bound to a schema namespace by its XmlType attribute. The serializer works on
' public fields only. Each value-typed field (Decimal, Date or enum) has an XmlIgnore Boolean
' partner named after it with a Specified suffix. The serializer checks that flag before writing
' the value, and sets it True when it reads the element. String fields carry no flag and are left
' out of the output when Nothing, and since no class holds logic, callers must set each flag
' alongside its value.
Imports System.Xml.Serialization

#Region "Type definitions"

#Region "XML Namespace http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes"

''' <summary>
''' Car and HGV parking counts, existing and proposed, held as Decimal so fractional values are
''' accepted.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class ParkingProvisionType
	Public ProposedCarParkingSpaces As Decimal
	''' <summary>
	''' The serializer writes ProposedCarParkingSpaces only while this is True, so a count of 12
	''' with the flag left False produces no element; on read the flag turns True only when the
	''' element is present, so False with a count of 0 means absent rather than zero.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public ProposedCarParkingSpacesSpecified As Boolean
	Public ExistingCarParkingSpaces As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public ExistingCarParkingSpacesSpecified As Boolean
	Public ProposedHgvParkingSpaces As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public ProposedHgvParkingSpacesSpecified As Boolean
	Public ExistingHgvParkingSpaces As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public ExistingHgvParkingSpacesSpecified As Boolean
End Class

''' <summary>
''' A classified-road answer plus up to two road numbers held as free strings.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class ClassifiedRoadsType
	''' <summary>
	''' An unset enum field holds its first member, Yes, so turning on IsOnClassifiedRoadSpecified
	''' without assigning a value writes Yes rather than a blank answer.
	''' </summary>
	Public IsOnClassifiedRoad As YesNoField
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public IsOnClassifiedRoadSpecified As Boolean
	''' <summary>
	''' Left as Nothing, neither road number is written; an empty string is written as an empty
	''' element instead.
	''' </summary>
	Public ClassifiedRoadNumber As String
	Public AdditionalClassifiedRoadNumber As String
End Class

''' <summary>
''' Two floorspace figures, each gated by its own flag, so either can be sent without the other.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class FloorspaceDetailsType
	Public NewFloorspace As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NewFloorspaceSpecified As Boolean
	Public NetGainFloorspace As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NetGainFloorspaceSpecified As Boolean
End Class

''' <summary>
''' Main land use, proposed and existing, as code and text strings, with two optional area figures.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class LandUseType
	Public ProposedMainLandUse As String
	''' <summary>
	''' Code and _Text fields are separate strings; nothing in the class keeps a code and its text
	''' in step, so callers set both.
	''' </summary>
	Public ProposedMainLandUse_Text As String
	Public ExistingMainLandUse As String
	Public ExistingMainLandUse_Text As String
	Public AreaOfProperty As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public AreaOfPropertySpecified As Boolean
	Public AreaOfMainLandUse As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public AreaOfMainLandUseSpecified As Boolean
End Class

''' <summary>
''' Job counts held as independent fields; no check ties NumberOfNewJobs to TotalNumberOfJobs.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class EmploymentDetailsType
	Public NumberOfNewJobs As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfNewJobsSpecified As Boolean
	Public TotalNumberOfJobs As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public TotalNumberOfJobsSpecified As Boolean
End Class

''' <summary>
''' Reference and grade are both plain strings, so any grade value passes through as text unchecked.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class ListedBuildingType
	Public ListedBuildingReference As String
	Public ListedBuildingGrade As String
End Class

''' <summary>
''' Generic code/text pair declared in the uniformtypes namespace rather than the dctypes namespace
''' used by most classes here, so its XML type is qualified differently.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")> _
Public Class CnCodeNameValuePairType
	Public CodeValue As String
	Public CodeText As String
End Class

   ''' <summary>
   ''' IncludeInSchema False keeps this enum out of any schema exported from these types; the
   ''' serializer writes its members by their names.
   ''' </summary>
   <System.Xml.Serialization.XmlTypeAttribute(IncludeInSchema:=False, Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
   Public Enum ItemChoiceType
       ApplicantOrAgentReference
       AlternativeReference
       ApplicationKeyValue
       ReferenceValue
   End Enum

''' <summary>
''' Decision and recommendation data, where every date and Yes/No field has a Specified flag and
''' most code fields have a matching _Text or _Name string.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class DecisionDetailsType
	Public ActualDecision As String
	Public ActualDecision_Text As String
	Public DecisionType As String
	Public DecisionType_Text As String
	''' <summary>
	''' DataType date makes the serializer write only the calendar date, so any time of day on
	''' DecisionDate is dropped on write and reads back as midnight.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DecisionDate As Date
	''' <summary>
	''' Because a Date cannot be Nothing, this flag is the only way to mark DecisionDate absent;
	''' while it is False the default minimum date is never written.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DecisionDateSpecified As Boolean
	Public IsDecisionToBeIssued As YesNoField
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public IsDecisionToBeIssuedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateDecisionIssued As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateDecisionIssuedSpecified As Boolean
	Public ReasonNotIssued As String
	Public ReasonNotIssued_Text As String
	Public ReasonDelayed As String
	Public ReasonDelayed_Text As String
	Public ExpectedDecisionLevel As String
	Public ExpectedDecisionLevel_Text As String
	Public IsCommitteeLevelRequested As YesNoField
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public IsCommitteeLevelRequestedSpecified As Boolean
	Public IsDraftDecision As YesNoField
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public IsDraftDecisionSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateDraftDecisionIssued As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateDraftDecisionIssuedSpecified As Boolean
	Public RecommendedDecision As String
	Public RecommendedDecision_Text As String
	Public RecommendingOfficer As String
	Public RecommendingOfficer_Name As String
	''' <summary>
	''' Unlike the neighbouring Yes/No answers this flag is a String, so it has no Specified partner
	''' and is omitted only when Nothing.
	''' </summary>
	Public RecommendationAcceptanceFlag As String
	Public OfficerAgreeingRecommendation As String
	Public OfficerAgreeingRecommendation_Name As String
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public RecommendationDate As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public RecommendationDateSpecified As Boolean
	Public ConditionalConsentGiven As YesNoField
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public ConditionalConsentGivenSpecified As Boolean
End Class

''' <summary>
''' Three-valued answer used by the dctypes classes but declared in the uniformtypes namespace; its
''' members serialize by their names.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/common/uniformtypes")> _
	Public Enum YesNoField
		[Yes]
		[No]
		''' <summary>
		''' Null is an ordinary member written as the text Null, which differs from leaving the
		''' field out by clearing its Specified flag.
		''' </summary>
		[Null]
	End Enum

''' <summary>
''' Housing counts, site area and density, each an optional Decimal with its own flag.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class ResidentialDetailsType
	Public NumberOfNewBungalows As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfNewBungalowsSpecified As Boolean
	Public NumberOfNewFlats As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfNewFlatsSpecified As Boolean
	Public NumberOfNewHouses As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfNewHousesSpecified As Boolean
	Public NumberOfNewSheltered As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfNewShelteredSpecified As Boolean
	Public NetHousingGain As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NetHousingGainSpecified As Boolean
	Public SiteAreaMetresSquared As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public SiteAreaMetresSquaredSpecified As Boolean
	''' <summary>
	''' HousingDensity is stored as given; nothing here derives it from the unit counts and
	''' SiteAreaMetresSquared, so these figures can disagree.
	''' </summary>
	Public HousingDensity As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public HousingDensitySpecified As Boolean
	''' <summary>
	''' Likewise this total is not summed from the bungalow, flat, house and sheltered counts above.
	''' </summary>
	Public TotalNumberNewResidentialUnits As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public TotalNumberNewResidentialUnitsSpecified As Boolean
	Public NumberOfHabitableRooms As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfHabitableRoomsSpecified As Boolean
	Public UnitsOfAffordableHousing As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public UnitsOfAffordableHousingSpecified As Boolean
	Public NumberOfHousesDemolished As Decimal
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public NumberOfHousesDemolishedSpecified As Boolean
End Class

''' <summary>
''' Case administration data covering status, officers, teams and milestone dates, with every date
''' written as date-only and gated by its Specified flag.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class AdministrationDetailsType
	Public ApplicationStatus As String
	Public ApplicationStatus_Text As String
	Public CaseOfficer As String
	Public CaseOfficer_Name As String
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public TargetReportDate As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public TargetReportDateSpecified As Boolean
	Public DcAreaTeam As String
	Public DcAreaTeam_Text As String
	Public DistrictOffice As String
	Public DistrictOffice_Text As String
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateApplicationReceived As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateApplicationReceivedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateApplicationValidated As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateApplicationValidatedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateNotifiedInvalid As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateNotifiedInvalidSpecified As Boolean
	Public InvalidityLetterCode As String
	Public InvalidityLetterCode_Text As String
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateApplicationAcknowledged As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateApplicationAcknowledgedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateApplicationReturned As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateApplicationReturnedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateofMostRecentAmendment As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateofMostRecentAmendmentSpecified As Boolean
	Public ReceivingOfficer As String
	Public ReceivingOfficer_Name As String
	''' <summary>
	''' EightWeekDate is a stored value with its own flag; it is not computed here from
	''' DateApplicationReceived or DateApplicationValidated.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public EightWeekDate As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public EightWeekDateSpecified As Boolean
	''' <summary>
	''' DateClockStarted and DateClockStopped are independent fields with no ordering enforced
	''' between them.
	''' </summary>
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateClockStarted As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateClockStartedSpecified As Boolean
	<System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
	Public DateClockStopped As Date
	<System.Xml.Serialization.XmlIgnoreAttribute()> _
	Public DateClockStoppedSpecified As Boolean
	Public ReasonClockStopped As String
	Public ReasonClockStopped_Text As String
	Public LocalLibrary As String
	Public LocalLibrary_Text As String
End Class

''' <summary>
''' Fee record whose amount has no Specified flag.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class ApplicationFeeType
	''' <summary>
	''' FeeAmount is therefore always written, as 0 when never assigned, and a missing element on
	''' read also leaves 0, so zero and absent cannot be told apart.
	''' </summary>
	Public FeeAmount As Decimal
	Public PaymentReference As String
End Class

''' <summary>
''' Application and development type codes, each paired with a text string.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class TypeOfApplicationType
	Public ApplicationType As String
	Public ApplicationType_Text As String
	Public RevisedApplicationType As String
	Public RevisedApplicationType_Text As String
	Public DevelopmentTypeCode As String
	Public DevelopmentTypeCode_Text As String
	Public DevelopmentTypeCodeNumber As String
	Public DevelopmentTypeCodeNumber_Text As String
End Class

''' <summary>
''' Site address and mapping data, all held as strings.
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.galreno-solutions.co.uk/schema/uniform/72b/planning/dc/dctypes")> _
Public Class SiteLocationType
	''' <summary>
	''' UPRN is a String, so leading zeros and any formatting survive a round trip.
	''' </summary>
	Public UPRN As String
	Public Address As String
	Public Parish As String
	Public Parish_Text As String
	Public Ward As String
	Public Ward_Text As String
	Public PropertyType As String
	Public PropertyType_Text As String
	Public PropertyStatus As String
	Public PropertyStatus_Text As String
	''' <summary>
	''' Grid coordinates are kept as text, so the serializer neither checks nor converts them as
	''' numbers and a non-numeric value passes through.
	''' </summary>
	Public MapEastings As String
	Public MapNorthings As String
	Public DigitalMappingReference As String
End Class
#End Region

#End Region
