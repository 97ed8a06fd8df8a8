' Tests for the multi-column combo. LoadData fills its inner ListView from ItemsToDisplay, from
' AddItem and from a DataSource table. A double-click copies the selected row's display and value
' fields to Text and Value, and a column click sorts the list. Combo builds each control with Name
' and Code columns, Name shown and Code as the value, and Column joins one column of the list with
' commas.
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

    Private Shared Function Gamma() As DataTable
        Dim table As New DataTable()
        table.Columns.Add("Name")
        table.Columns.Add("Code")
        table.Rows.Add("Gamma", "G")
        Return table
    End Function

    <Fact>
    Public Sub LoadAddFillAndDoubleClickSetTextAndValue()
        Dim c As MultiColumnCombo = Combo("Alpha,A")
        c.AddItem("Beta,B")
        c.DataSource = Gamma()
        c.LoadData()
        ' Alpha appears twice because the second LoadData appends the items and the table row
        ' after what is already listed, keeping the added Beta.
        Assert.Equal("Alpha,Beta,Alpha,Gamma", Column(c, 0))
        List(c).Items(3).Selected = True
        Raise(List(c), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("Gamma", c.Text)
        Assert.Equal("G", c.Value)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsNumbersAsNumbersAndToggles()
        Dim c As MultiColumnCombo = Combo("Ten,10", "Nine,9.4", "Hundred,100", "Nearly,9.2")
        Using host As New Form()
            host.Controls.Add(c)
            host.Show()
            ' The click on the inner combo box comes first, with the control on a shown form, as a
            ' user would reach the list.
            Raise(c.Controls.OfType(Of ComboBox)().First(), "OnClick", EventArgs.Empty)
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(1))
            ' The codes sort as numbers; as text the order would be 10, 100, 9.2, 9.4.
            Assert.Equal("9.2,9.4,10,100", Column(c, 1))
            ' A second click on the same column reverses the order.
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(1))
            Assert.Equal("100,10,9.4,9.2", Column(c, 1))
            Raise(List(c), "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal("Hundred,Nearly,Nine,Ten", Column(c, 0))
        End Using
    End Sub

    <Fact>
    Public Sub DataSourceAloneFillsOnlyItsRows()
        Dim c As New MultiColumnCombo() With {.ColumnTitle = "Name,Code", .ColumnSize = "100,50", .DataSource = Gamma()}
        c.LoadData()
        ' Without ItemsToDisplay, only the table's row is listed.
        Assert.Equal("Gamma", Column(c, 0))
    End Sub

End Class
