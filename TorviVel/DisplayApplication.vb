' Shows a read-only summary of one application record on a form. The constructor that takes the
' record copies its applicant, proposal, agent, site and administration details into labels, and
' the close button dismisses the form. Any exception while filling labels is reported and not
' rethrown, so the form can still open with only some labels filled.
Option Strict Off
Option Explicit On
Public Class DisplayApplication

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Public Sub New(ByRef r_application As DcApplicationType)
        Try
            Dim oAgent As AgentType
            Dim oApplicant As ApplicantType
            Dim lblTextApp As String
            Dim lblTextAg As String
            Dim lblTextP As String
            Dim oSite As SiteLocationType
            Dim lbluniformText As String
            Dim oAdmin As AdministrationDetailsType
            InitializeComponent()

            oApplicant = r_application.ApplicantDetails
            lblTextApp = oApplicant.ApplicantName & vbNewLine & oApplicant.ApplicantAddress & vbNewLine & oApplicant.ApplicantPhoneNumber
            lblApplicant.Text = lblTextApp

            lblTextP = r_application.Proposal
            lblProposal.Text = lblTextP

            oAgent = r_application.AgentDetails
            lblTextAg = oAgent.AgentName & vbNewLine & oAgent.AgentAddress & vbNewLine & oAgent.AgentPhoneNumber
            lblAgent.Text = lblTextAg

            oSite = r_application.SiteLocation
            ' lblTextP is reused for the site text, which is safe only because the proposal label
            ' was already assigned from it.
            lblTextP = oSite.Address & vbNewLine & oSite.PropertyStatus_Text
            lblsite.Text = lblTextP

            oAdmin = r_application.AdministrationDetails
            ' The received date is shown as two-digit day, month and year separated by slashes.
            lbluniformText = "Status : " & oAdmin.ApplicationStatus_Text & vbNewLine & "Case officer : " _
                             & oAdmin.CaseOfficer_Name & vbNewLine & "Date Rec'd : " _
                             & Format(oAdmin.DateApplicationReceived, "dd/MM/yy")
            lbluniform.Text = lbluniformText

        Catch ex As Exception
            ' The exception is reported with the context "Creating Display" and then swallowed, so
            ' any labels after the failing step keep their designer text.
            Resolution.Error.ResolutionError.detailedError(ex.Message, "Creating Display")
        End Try

    End Sub
End Class
