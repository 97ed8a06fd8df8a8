' A user control that pairs a combo box with a details-view ListView so the drop-down shows
' several columns. LoadData reads the comma-separated ColumnTitle and ColumnSize to build the
' columns. It adds rows from ItemsToDisplay and, if set, DataSource. It also records which column
' indexes feed Text and Value. Clicking the combo enlarges the control and shows the list.
' Double-clicking a row copies the chosen cells into Text and Value and shrinks the control back.
' Column-header clicks sort the rows through LstSort. Set the properties before calling LoadData,
' since it reads them only then.
Imports System.ComponentModel

<ToolboxBitmap(GetType(ComboBox))> _
Partial Public Class MultiColumnCombo

    ''' <summary>
    ''' Zero means the click handler uses its default heights instead of scaling by rows.
    ''' </summary>
    Private m_RowsToDisplay As Integer
    ''' <summary>
    ''' Empty until ItemsToDisplay is set.
    ''' </summary>
    Private m_ItemsToDisplay() As String = {}
    Private m_ColumnTitle As String      'Set Column Title for the List View
    Private m_ColumnSize As String       'Set Column Size
    Private m_DataFieldList As String    'Field that indicates the Data part
    Private m_DataFieldToDisplay As String   'Field that indicates the text part
    ''' <summary>
    ''' Column indexes that LoadData finds by matching titles. If no title matches, they stay 0, so
    ''' the first column is used.
    ''' </summary>
    Private lnDataField As Integer
    Private lnFieldToDisplay As Integer

    ''' <summary>
    ''' Sum of all column sizes from LoadData, used as the width when the list drops down. It is 0
    ''' until LoadData runs.
    ''' </summary>
    Dim lnLstWidth As Double
    Dim m_Value As String     'Combo Value Sub Properties
    Dim m_DataSource As Object
    Dim m_Text As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Position()

        ' Keeps the combo and the list the same width as the control.
        ComboMultiColumn.Width = Me.Width
        LstCombo.Width = ComboMultiColumn.Width

    End Sub

    Private Sub ComboMultiColumn_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMultiColumn.Resize
        Position()
    End Sub

    Private Sub ComboMultiColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboMultiColumn.Click

        If m_RowsToDisplay = 0 Then
            Me.Height = 130
            LstCombo.Height = 110
        Else
            ' For example, RowsToDisplay = 5 gives a control height of 115 and a list height of
            ' 95.
            Me.Height = m_RowsToDisplay * 23
            LstCombo.Height = m_RowsToDisplay * 19
        End If

        ' Widening to the column total lets the list show every column without horizontal
        ' clipping.
        Me.Width = lnLstWidth
        LstCombo.Width = lnLstWidth

        LstCombo.Scrollable = True
        LstCombo.Visible = True
        LstCombo.Focus()

    End Sub

    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Rows To Display At Dropdown")> _
    Public Property RowsToDisplay() As Integer
        Get
            Return m_RowsToDisplay
        End Get
        Set(ByVal Value As Integer)
            m_RowsToDisplay = Value
        End Set
    End Property
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Items to Display in ComboBox")> _
    Public Property ItemsToDisplay() As String()
        Get
            Return m_ItemsToDisplay
        End Get
        Set(ByVal Value As String())
            m_ItemsToDisplay = Value
        End Set
    End Property
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Combo Column Title")> _
    Public Property ColumnTitle() As String
        Get
            Return m_ColumnTitle
        End Get
        Set(ByVal Value As String)
            m_ColumnTitle = Value
        End Set
    End Property
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Combo Column Size")> _
    Public Property ColumnSize() As String
        Get
            Return m_ColumnSize
        End Get
        Set(ByVal Value As String)
            m_ColumnSize = Value
        End Set
    End Property
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Data Field To List")> _
    Public Property DataFieldList() As String
        Get
            Return m_DataFieldList
        End Get
        Set(ByVal Value As String)
            m_DataFieldList = Value
        End Set
    End Property
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Data Field To Display")> _
    Public Property DataFieldToDisplay() As String
        Get
            Return m_DataFieldToDisplay
        End Get
        Set(ByVal Value As String)
            m_DataFieldToDisplay = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores m_Text and does not change the inner combo's displayed text. The row
    ''' double-click sets both.
    ''' </summary>
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Combo Text"), Browsable(True)> _
    Public Overloads Overrides Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal Value As String)
            m_Text = Value
        End Set
    End Property

    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Set Datasource for the Combo")> _
    Public Property DataSource() As Object
        Get
            Return m_DataSource
        End Get
        Set(ByVal Value As Object)
            m_DataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer because it is filled at run time from the data column of the
    ''' double-clicked row.
    ''' </summary>
    <CategoryAttribute("Combo Settings"), DescriptionAttribute("Combo Value"), Browsable(False)> _
    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal Value As String)
            m_Value = Value
        End Set
    End Property

    Public Sub LoadData()
        Dim I As Integer
        Dim J As Integer
        Dim lsColumnHeader() As String
        Dim lsColumnSize() As String
        Dim lsItems As String
        Dim lsSize As String
        Dim ltlvi As ListViewItem
        Dim litems() As String

        lsColumnHeader = Split(m_ColumnTitle, ",")
        lsColumnSize = Split(m_ColumnSize, ",")
        lnLstWidth = 0

        I = UBound(lsColumnHeader)
        LstCombo.View = View.Details

        For J = 0 To I
            lsItems = lsColumnHeader(J)
            lsSize = lsColumnSize(J)

            ' If a title appears twice, the later column wins because the loop keeps overwriting
            ' the index.
            If lsItems = m_DataFieldList Then
                lnDataField = J
            End If

            If lsItems = m_DataFieldToDisplay Then
                lnFieldToDisplay = J
            End If

            ' For example, sizes "100,80" give a drop-down width of 180. Val and CInt both turn
            ' the same text into a number for the total and the column width.
            lnLstWidth = lnLstWidth + Val(lsSize)
            LstCombo.Columns.Add(lsItems, CInt(lsSize), HorizontalAlignment.Left)
        Next J

        ' Each string becomes one row, split on commas, so "1,Apple" fills the first two columns.
        ' An empty array has UBound -1, so no rows are added. Repeated calls append columns and
        ' rows to those already present.
        For J = 0 To UBound(m_ItemsToDisplay)
            lsItems = m_ItemsToDisplay(J)
            litems = Split(lsItems, ",")
            ltlvi = New ListViewItem(litems)
            LstCombo.Items.Add(ltlvi)
        Next J

        'If Data Source is available
        If Not m_DataSource Is Nothing Then
            DataSourceFill()
        End If

        'Make Combo InActive
        ComboMultiColumn.DroppedDown = False

    End Sub

    Private Sub LstCombo_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LstCombo.ColumnClick

        Dim mbSort As Boolean = False
        ' Static keeps the last sorted column between clicks. It starts at -1, so the first
        ' click on any column sorts ascending.
        Static miSortCol As Integer = -1
        Dim lstItemSorter As New LstSort
        Try
            lstItemSorter.column = e.Column
            ' Only the first row's cell decides numeric or text comparison. On an empty list,
            ' Items(0) throws, and the Catch shows the message instead.
            If IsNumeric(LstCombo.Items(0).SubItems(e.Column).Text.ToUpper.Trim) Then
                lstItemSorter.Numeric = True
            Else
                lstItemSorter.Numeric = False
            End If
            ' On the first click on a column, the sort is ascending and the column is remembered.
            ' A second click on the same column sorts descending and resets to -1, so a third
            ' click sorts ascending again.
            If miSortCol = e.Column Then
                lstItemSorter.AltSort = True
                miSortCol = -1
            Else
                miSortCol = e.Column
            End If
            ' Assigning a sorter makes the ListView re-sort at once with it.
            LstCombo.ListViewItemSorter = lstItemSorter
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    Public Sub AddItem(ByVal lsAddItem As String)

        Dim litems() As String
        Dim ltlvi As ListViewItem
        'Add a single item to the ListView
        litems = Split(lsAddItem, ",")
        ltlvi = New ListViewItem(litems)
        LstCombo.Items.Add(ltlvi)

        'Make Combo InActive
        ComboMultiColumn.DroppedDown = False

    End Sub

    Private Sub LstCombo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstCombo.DoubleClick

        Dim lnPointer As Integer
        Dim ltli As ListViewItem

        'Find the MultiColumn Index to display
        For Each ltli In LstCombo.Items
            ' The loop keeps the last selected item. If nothing is selected, lnPointer stays 0 and
            ' the first row is used.
            If ltli.Selected Then
                lnPointer = ltli.Index
            End If
        Next

        'Get the Values in the first column if FieldToDisplay is the first field
        If lnFieldToDisplay = 0 Then
            ComboMultiColumn.Text = LstCombo.Items(lnPointer).Text
            m_Text = ComboMultiColumn.Text
        Else
            ComboMultiColumn.Text = LstCombo.Items(lnPointer).SubItems(lnFieldToDisplay).Text
            m_Text = ComboMultiColumn.Text
        End If

        If lnDataField = 0 Then
            m_Value = LstCombo.Items(lnPointer).Text
        Else
            m_Value = LstCombo.Items(lnPointer).SubItems(lnDataField).Text
        End If

        ' Collapses the control back to the size of the combo box, which hides the enlarged list
        ' area.
        Me.Width = ComboMultiColumn.Width
        Me.Height = ComboMultiColumn.Height

    End Sub

    Private Sub LstCombo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstCombo.Leave

        ' Collapses the drop-down when focus leaves the list without a double-click choice.
        Me.Width = ComboMultiColumn.Width
        Me.Height = ComboMultiColumn.Height

    End Sub

    Private Sub DataSourceFill()
        Dim lnCols As Integer
        Dim ltlvi As ListViewItem
        ' m_DataSource is used late-bound, so it must expose Columns and Rows the way a DataTable
        ' does. The buffer is sized once from the column count.
        Dim lsColArray(m_DataSource.Columns.Count - 1) As String
        Dim lRow As DataRow

        With m_DataSource

            For Each lRow In .Rows
                For lnCols = 0 To .Columns.Count - 1
                    ' DBNull cells become empty strings, so every column gets text in source
                    ' column order.
                    lsColArray(lnCols) = IIf(IsDBNull(lRow(lnCols)), "", lRow(lnCols))
                Next
                ltlvi = New ListViewItem(lsColArray)
                LstCombo.Items.Add(ltlvi)
            Next

        End With

    End Sub

End Class

''' <summary>
''' Comparer for ListView rows that compares a single sub-item, either as numbers or as strings.
''' </summary>
Public Class LstSort
    Implements IComparer
    Private mColumn As Integer
    Private mNumeric As Boolean
    Private m_bAltSort As Boolean

    ''' <summary>
    ''' Index of the sub-item compared for both rows.
    ''' </summary>
    Property column() As Integer
        Get
            Return mColumn
        End Get
        Set(ByVal Value As Integer)
            mColumn = Value
        End Set
    End Property

    Property Numeric() As Boolean
        Get
            Return mNumeric
        End Get
        Set(ByVal Value As Boolean)
            mNumeric = Value
        End Set
    End Property

    Property AltSort() As Boolean
        Get
            Return m_bAltSort
        End Get
        Set(ByVal Value As Boolean)
            m_bAltSort = Value
        End Set
    End Property

    Public Overloads Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim lstItemX As ListViewItem
        Dim lstItemY As ListViewItem

        lstItemX = x
        lstItemY = y

        'Numeric Column?
        If mNumeric Then
            ' AltSort swaps x and y, which reverses the order. For example, numeric mode puts 2
            ' before 10, while string mode would put "10" before "2".
            If m_bAltSort Then
                ' Text that is not numeric throws here.
                Return CDbl(lstItemY.SubItems(mColumn).Text).CompareTo(CDbl(lstItemX.SubItems(mColumn).Text))
            Else
                Return CDbl(lstItemX.SubItems(mColumn).Text).CompareTo(CDbl(lstItemY.SubItems(mColumn).Text))
            End If
        Else
            If m_bAltSort Then
                ' String.Compare with two arguments is culture-sensitive and case-sensitive.
                Return String.Compare(lstItemY.SubItems(mColumn).Text, lstItemX.SubItems(mColumn).Text)
            Else
                Return String.Compare(lstItemX.SubItems(mColumn).Text, lstItemY.SubItems(mColumn).Text)
            End If
        End If
    End Function
End Class
