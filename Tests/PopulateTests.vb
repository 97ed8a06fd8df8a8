''' <summary>
''' Tests two Populate helpers on small XML documents. RepairUPRN strips leading zeros from each
''' uprn, leaving an all-zero one empty and a space-led one as it is. GetDataFromXML narrows a tag
''' by a parent||ancestor path matched regardless of case, and gives empty text when nothing
''' matches.
''' </summary>
Public Class PopulateTests

    Private Shared Function Doc(ByVal xml As String) As XmlDocument
        Dim d As New XmlDocument()
        d.LoadXml(xml)
        Return d
    End Function

    <Fact>
    Public Sub RepairUprnTakesOffLeadingZerosOnly()
        Dim d As XmlDocument = Doc("<f><uprn>000123</uprn><a><uprn>000</uprn></a><uprn> 01</uprn></f>")
        Populate.RepairUPRN(d)
        Assert.Equal({"123", "", " 01"}, d.GetElementsByTagName("uprn").Cast(Of XmlNode)().Select(Function(n) n.InnerText).ToArray())
    End Sub

    <Fact>
    Public Sub ParentageLookupPicksTheElementUnderTheNamedAncestors()
        Dim d As XmlDocument = Doc("<f><AgentAddress><c><t>1</t></c></AgentAddress><ApplicantAddress><c><t>2</t></c></ApplicantAddress></f>")
        Assert.Equal("2", Populate.GetDataFromXML(d, "t", "c||applicantaddress"))
        Assert.Equal("1", Populate.GetDataFromXML(d, "t", "C||AgentAddress"))
        Assert.Equal("", Populate.GetDataFromXML(d, "t", "c||other"))
        Assert.Equal("1", Populate.GetDataFromXML(d, "t"))
    End Sub

End Class
