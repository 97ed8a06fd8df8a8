Imports MulColCombo

Public Class MulColComboTests

    Private Shared Function Combo(ParamArray items As String()) As MultiColumnCombo
        Dim c As New MultiColumnCombo() With {.ColumnTitle = "Name,Code", .ColumnSize = "100,50", .DataFieldList = "Code", .DataFieldToDisplay = "Name", .ItemsToDisplay = items}
        c.LoadData()
        Return c
    End Function

    Private Shared Function List(ByVal c As MultiColumnCombo) As ListView
        Return c.Controls.OfType(Of ListView)().First()
    End Function

    Private Shared Function Column(ByVal c As MultiColumnCombo, ByVal col As Integer) As String
        Return String.Join(",", List(c).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(col).Text))
    End Function

    <Fact>
    Public Sub LoadAddFillAndDoubleClickSetTextAndValue()
        Dim table As New DataTable()
        table.Columns.Add("Name")
        table.Columns.Add("Code")
        table.Rows.Add("Gamma", "G")
        Dim c As MultiColumnCombo = Combo("Alpha,A")
        c.AddItem("Beta,B")
        c.DataSource = table
        c.LoadData()
        Assert.Equal("Alpha,Beta,Alpha,Gamma", Column(c, 0))
        List(c).Items(3).Selected = True
        Raise(List(c), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("Gamma", c.Text)
        Assert.Equal("G", c.Value)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsNumbersAsNumbersAndToggles()
        Dim c As MultiColumnCombo = Combo("Ten,10", "Nine,9", "Hundred,100")
        Using host As New Form()
            host.Controls.Add(c)
            host.Show()
            Raise(c.Controls.OfType(Of ComboBox)().First(), "OnClick", EventArgs.Empty)
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("9,10,100", Column(c, 1))
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("100,10,9", Column(c, 1))
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal("Hundred,Nine,Ten", Column(c, 0))
        End Using
    End Sub

    <Fact>
    Public Sub ColumnClickOrdersNumbersCloserThanAHalf()
        Dim c As MultiColumnCombo = Combo("Mid,3.4", "High,3.6", "Low,3.2")
        Using host As New Form()
            host.Controls.Add(c)
            host.Show()
            Raise(c.Controls.OfType(Of ComboBox)().First(), "OnClick", EventArgs.Empty)
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("3.2,3.4,3.6", Column(c, 1))
        End Using
    End Sub

    <Fact>
    Public Sub DataSourceAloneFillsOnlyItsRows()
        Dim table As New DataTable()
        table.Columns.Add("Name")
        table.Columns.Add("Code")
        table.Rows.Add("Gamma", "G")
        Dim c As New MultiColumnCombo() With {.ColumnTitle = "Name,Code", .ColumnSize = "100,50", .DataSource = table}
        c.LoadData()
        Assert.Equal("Gamma", Column(c, 0))
    End Sub

End Class
