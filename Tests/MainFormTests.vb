' Tests that drive the main window end to end. Each test opens a new window through NewMainForm,
' which needs the shared connector server running. The test then hands the window sample forms
' through the gateway's Deliver and reads back three things: the .result lines, the status grid
' flxStatus and any modal dialog caught by OnDialog. Row 0 of flxStatus holds the headings, and
' new entries are inserted at row 1, which pushes older ones down. The tests run one at a time
' because they share the one connector and the appSettings that DeliverWith changes. Row, imported
' here, is the grid row read in the code-list test.
Imports C1.Win.C1FlexGrid

Public Class MainFormTests

    <Fact>
    Public Sub StartShowsHeadingsAndStartedRowAndSetsUpDataGate()
        Using form As MainForm = NewMainForm()
            Assert.Equal("Time", form.flxStatus.Rows(0).Item(1))
            Assert.Equal("Action", form.flxStatus.Rows(0).Item(2))
            ' Before anything is delivered, the only entry under the headings is the one the
            ' window adds on start-up.
            Assert.Equal("Started Application", form.flxStatus.Rows(1).Item(2))
            Assert.Equal(Setting("GALRENO.DataGate.productName"), form.Dgate.ProductName)
            ' The setting is converted with CShort because the gateway property is a Short, so
            ' Equal compares two Shorts.
            Assert.Equal(CShort(Setting("GALRENO.DataGate.programVersionMajor")), form.Dgate.ProgramVersionMajor)
        End Using
    End Sub

    ''' <summary>
    ''' There is one case for each sample under forms. The code is the suffix the reference must end
    ''' with. The connector builds references as yy/00001/HOU from the submitted ApplicationType, so
    ''' the window must send this code there.
    ''' </summary>
    <Theory>
    <InlineData("WorksToTrees", "TPO")>
    <InlineData("LdcProposed", "LDCP")>
    <InlineData("LdcExisting", "LDCE")>
    <InlineData("BreachComplaint", "ENF")>
    <InlineData("AdvertisementConsent", "ADV")>
    <InlineData("ListedBuilding", "LBC")>
    <InlineData("Householder", "HOU")>
    <InlineData("FullPlanning", "FUL")>
    Public Sub ReceivedFormIsCreatedAndReturnedAsAppno(ByVal sample As String, ByVal code As String)
        Using form As MainForm = NewMainForm()
            Dim result As String() = Deliver(form, sample)
            ' The .result file holds the enum's name. DGATE_SUCCESS and Succeeded both parse to 0,
            ' so the check holds whichever name ToString wrote.
            Assert.Equal(DGateResult.DGATE_SUCCESS, [Enum].Parse(GetType(DGateResult), Field(result, "Result")))
            ' The samples hold no APPNO element, so an APPNO field means the window added it after
            ' creating the application.
            Assert.EndsWith("/" & code, Field(result, "APPNO"))
            ' New entries go in at row 1, so row 2 is the entry logged just before the newest one.
            Assert.Equal("Result of request : " & Field(result, "APPNO"), form.flxStatus.Rows(2).Item(2))
        End Using
    End Sub

    ''' <summary>
    ''' Each case changes one appSetting for a single Householder delivery: an unknown application
    ''' name, a blank code value, or a wrong password. The wrong password reaches the connector,
    ''' whose refusal message starts with Logon refused.
    ''' </summary>
    <Theory>
    <InlineData("GALRENO.AppNames.HOUSEHOLDER", "Some Other Application", DGateResult.Rejected, "no attempt made to create application")>
    <InlineData("GALRENO.CodeValue.HOUSEHOLDER", "", DGateResult.Rejected, "no attempt made to create application")>
    <InlineData("GALRENO.UniformPassword", "wrong", DGateResult.DGATE_ERROR, "Logon refused")>
    Public Sub UnknownTypeBlankCodeOrFailedLogonCreatesNothing(ByVal key As String, ByVal value As String, ByVal expected As DGateResult, ByVal logged As String)
        Using form As MainForm = NewMainForm()
            Dim result As String() = DeliverWith(form, key, value)
            Assert.Equal(expected, [Enum].Parse(GetType(DGateResult), Field(result, "Result")))
            ' Null rather than empty: the field is absent from the result, not blank.
            Assert.Null(Field(result, "APPNO"))
            Assert.StartsWith(logged, form.flxStatus.Rows(2).Item(2))
        End Using
    End Sub

    <Fact>
    Public Sub FormThatIsNotXmlGivesErrorAndMessage()
        Using form As MainForm = NewMainForm()
            ' The sample name is never read because the xml text is written instead. DGXML catches
            ' the XmlException, so the window gets a form with no fields.
            Dim result As String() = Deliver(form, Nothing, "not a form")
            Assert.Equal(DGateResult.DGATE_ERROR, [Enum].Parse(GetType(DGateResult), Field(result, "Result")))
            Assert.NotEqual("", form.lblErrorMsg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveLogWritesEveryRowToTheNamedFile()
        Using form As MainForm = NewMainForm()
            ' The new entry takes row 1 and pushes the start-up entry down to row 2.
            form.addStatusRow("second entry")
            Dim message As String = Nothing
            OnDialog(AddressOf form.BtnSave.PerformClick, Sub(dialog) message = FormText(dialog))
            ' The message box text is gathered from its string fields. The path runs from just
            ' after the 15 characters of "File saved to :" to the end of that line.
            Dim file As String = message.Substring(message.IndexOf("File saved to :") + 15).Split(ControlChars.Lf)(0)
            Dim lines As String() = System.IO.File.ReadAllLines(file)
            Dim last As Integer = lines.Length - 1
            ' Reading upward, the file ends with an end/end line. Above it are the grid rows from
            ' row 2 up to the headings, then a starting line. Each row line ends with the Action
            ' cell and then the Time cell.
            Assert.EndsWith(vbTab & "end" & vbTab & "end", lines(last))
            Assert.EndsWith(vbTab & "Started Application" & vbTab & form.flxStatus.Rows(2).Item(1), lines(last - 1))
            Assert.EndsWith(vbTab & "second entry" & vbTab & form.flxStatus.Rows(1).Item(1), lines(last - 2))
            Assert.EndsWith(vbTab & "Action" & vbTab & "Time", lines(last - 3))
            Assert.EndsWith(vbTab & "starting" & vbTab & "Starting", lines(last - 4))
        End Using
    End Sub

    <Fact>
    Public Sub ShowLastItemDisplaysTheCreatedApplication()
        Using form As MainForm = NewMainForm()
            ' The result is ignored; this delivery only gives the window a last item to show.
            Deliver(form, "Householder")
            Dim shown As DisplayApplication = Nothing
            Dim texts As String = Nothing
            OnDialog(AddressOf form.BtnShowLastItem.PerformClick, Sub(dialog)
                                                              Dim d As DisplayApplication = CType(dialog, DisplayApplication)
                                                              texts = d.lblApplicant.Text & "|" & d.lblAgent.Text & "|" & d.lblProposal.Text & "|" & d.lblsite.Text & "|" & d.lbluniform.Text
                                                          End Sub)
            Assert.Contains("Mrs Ann Smith", texts)
            Assert.Contains("01234 567890", texts)
            Assert.Contains("Mr Tom Jones", texts)
            Assert.Contains("Two storey side extension", texts)
            Assert.Contains("26 Church Road", texts)
            ' The connector gives a new application the first DCSTAT code from CodeLists.txt as
            ' its status.
            Assert.Contains("Status : Pending Consideration", texts)
            ' The connector reports the logged-on user name as the case officer.
            Assert.Contains("Case officer : " & Setting("GALRENO.UniformUserName"), texts)
            ' The connector records the day the application was created as the date received.
            Assert.Contains("Date Rec'd : " & Format(Today, "dd/MM/yy"), texts)
        End Using
    End Sub

    <Fact>
    Public Sub ShowLastItemWithNothingCreatedReportsNoInformation()
        Using form As MainForm = NewMainForm()
            ' With nothing created there is no last item. The newest status entry, in row 1, says
            ' so.
            form.BtnShowLastItem.PerformClick()
            Assert.Equal("No information retrieved", form.flxStatus.Rows(1).Item(2))
            Assert.NotEqual("", form.lblErrorMsg.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TechnicalKeyLookupRaisesTheServiceFault()
        Assert.NotNull(Connector)
        ' The proxy is called without logging on. With no session cookie, the connector faults the
        ' call as not logged on before it looks at the operation, and the proxy raises that fault
        ' as a SoapException.
        Assert.ThrowsAny(Of System.Web.Services.Protocols.SoapException)(Function() New PlanningConnectorSoapBinding().GetDcApplicationByTechnicalKey("1"))
    End Sub

    <Fact>
    Public Sub CnCodesFillsTheGridWithThePickedList()
        Using form As MainForm = NewMainForm()
            Dim rows As New List(Of String)
            OnDialog(AddressOf form.BtnGetCnCodes.PerformClick, Sub(dialog)
                                                              Dim codes As FrmDisplayData = CType(dialog, FrmDisplayData)
                                                              Dim list As ListView = codes.MultiColumnCombo1.Controls.OfType(Of ListView)().First()
                                                              ' Double-clicking the fourth list entry sets the
                                                              ' combo's value as a user would, and that value
                                                              ' picks the code list to load.
                                                              list.Items(3).Selected = True
                                                              Raise(list, "OnDoubleClick", EventArgs.Empty)
                                                              codes.BtnLoadCodes.PerformClick()
                                                              For Each r As Row In codes.DataDisplay.Rows
                                                                  rows.Add(r.Item(1) & "," & r.Item(2))
                                                              Next
                                                          End Sub)
            ' Row 0 holds the headings; the codes follow their order in CodeLists.txt.
            Assert.Equal({"Code Text,Code Value", "Pending Consideration,PCO", "Decided,DET", "Withdrawn,WDN"}, rows)
        End Using
    End Sub

End Class
