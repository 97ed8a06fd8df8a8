' Shows the entries of a chosen code list in a grid. The constructor fills the code-list combo and
' gives the connector a cookie container. The load button then logs on with credentials from
' MainForm. If logon succeeds, it fetches the list for the combo's selected value and adds one
' grid row per code. Any exception goes to detailedError.
Imports System.Web.Services.Protocols

Imports Resolution.Error.ResolutionError

Public Class FrmDisplayData

    Private m_Connector As New CommonConnectorSoapBinding
    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()
        MultiColumnCombo1.LoadData()
        Dim oCookieContainer As New System.Net.CookieContainer
        ' The same cookie container is kept for the form's lifetime, so cookies set by
        ' LogonToConnector are sent with the later GetCnCodeList call.
        m_Connector.CookieContainer = oCookieContainer

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'close the window.
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLoadCodes.Click
        'PopuLate the data grid
        Try
            Dim oCredentials As New UniformLoginCredentialsType
            Dim oResponse As UniformLoginResponseType

            lblTitle.Text = MultiColumnCombo1.Text
            With DataDisplay
                ' Keeping one row leaves only the header row, which clears earlier results on each
                ' load.
                .Rows.Count = 1
                .Cols.Count = 4
                ' Column 0 is hidden, so code data fills columns 1 to 3.
                .Cols(0).Visible = False
                .Cols(1)(0) = "Code Text"
                .Cols(2)(0) = "Code Value"
                .Cols(3)(0) = "Extra text"
            End With
            oCredentials = MainForm.GetLogonCredentials
            oResponse = m_Connector.LogonToConnector(oCredentials)
            ' On a failed logon the grid keeps only its headers and no message is shown.
            If oResponse.LogonSuccessful Then
                Dim oCnCodeList As CnCodeListType = m_Connector.GetCnCodeList(MultiColumnCombo1.Value)
                Dim row As C1.Win.C1FlexGrid.Row
                Dim oCode As CnCodeType
                For Each oCode In oCnCodeList.CodeList
                    row = DataDisplay.Rows.Add()
                    row.Item(1) = oCode.CodeText
                    row.Item(2) = oCode.CodeValue
                    row.Item(3) = oCode.ExtraText
                Next
                DataDisplay.AutoSizeCols(2)
            End If
        Catch ex As Exception
            ' Exceptions from the logon or the fetch both end here, and any rows added before the
            ' failure stay in the grid.
            detailedError(ex.Message, "Displaying CN Code information")
        End Try
    End Sub

End Class
