' Stand-in for the commercial grid control C1.Win.C1FlexGrid, which no registry serves.
' A plain Windows Forms control that draws its cells, with only the members TorviVel calls.
Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly m_Rows As RowCollection
        Private ReadOnly m_Cols As ColumnCollection
        Private m_Styles As CellStyleCollection

        ''' <summary>
        ''' The stub starts with one row and one column; the library grid starts with 50 rows and 10
        ''' columns.
        ''' </summary>
        Public Sub New()
            m_Rows = New RowCollection(Me)
            m_Cols = New ColumnCollection(Me)
            m_Rows.Count = 1
            m_Cols.Count = 1
            Me.BackColor = Color.White
            Me.DoubleBuffered = True
        End Sub

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return m_Rows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return m_Cols
            End Get
        End Property

        Public Property Styles() As CellStyleCollection
            Get
                Return m_Styles
            End Get
            Set(ByVal value As CellStyleCollection)
                m_Styles = value
                If value IsNot Nothing AndAlso value.Font IsNot Nothing Then Me.Font = value.Font
            End Set
        End Property

        ''' <summary>"count,fixed,...,width,Columns:" as the designer writes it: the first field is
        ''' the number of columns and the sixth their default width.</summary>
        Public Property ColumnInfo() As String
            Get
                ' Only the column count and default width round-trip here. The other fields are
                ' written as fixed values and ignored when set, while the library keeps per-column
                ' settings in this string.
                Return m_Cols.Count & ",1,0,0,0," & m_Cols.DefaultWidth & ",Columns:"
            End Get
            Set(ByVal value As String)
                Dim parts() As String = value.Split(","c)
                If parts.Length > 5 Then m_Cols.DefaultWidth = CInt(parts(5))
                m_Cols.Count = CInt(parts(0))
            End Set
        End Property

        ''' <summary>Widens the column to fit its longest text.</summary>
        Public Sub AutoSizeCols(ByVal col As Integer)
            Dim widest As Integer = 0
            For Each r As Row In m_Rows
                widest = Math.Max(widest, TextRenderer.MeasureText(CStr(r.Item(col) & ""), Me.Font).Width + 6)
            Next
            m_Cols(col).Width = widest
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rowHeight As Integer = Me.Font.Height + 4
            Dim y As Integer = 0
            For r As Integer = 0 To m_Rows.Count - 1
                Dim x As Integer = 0
                For c As Integer = 0 To m_Cols.Count - 1
                    If m_Cols(c).Visible Then
                        Dim cell As New Rectangle(x, y, m_Cols(c).Width, rowHeight)
                        If r = 0 Then e.Graphics.FillRectangle(SystemBrushes.Control, cell)
                        e.Graphics.DrawRectangle(SystemPens.ControlDark, cell)
                        TextRenderer.DrawText(e.Graphics, CStr(m_Rows(r).Item(c) & ""), Me.Font, cell, Me.ForeColor, TextFormatFlags.VerticalCenter)
                        x += m_Cols(c).Width
                    End If
                Next
                y += rowHeight
            Next
        End Sub
    End Class

    Public Class Row
        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_Cells As New Dictionary(Of Integer, Object)

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Default Public Property Item(ByVal col As Integer) As Object
            Get
                If m_Cells.ContainsKey(col) Then Return m_Cells(col)
                Return Nothing
            End Get
            Set(ByVal value As Object)
                m_Cells(col) = value
                m_Grid.Invalidate()
            End Set
        End Property
    End Class

    Public Class RowCollection
        Implements IEnumerable

        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_List As New List(Of Row)

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Public Property Count() As Integer
            Get
                Return m_List.Count
            End Get
            Set(ByVal value As Integer)
                While m_List.Count > value
                    m_List.RemoveAt(m_List.Count - 1)
                End While
                While m_List.Count < value
                    m_List.Add(New Row(m_Grid))
                End While
                m_Grid.Invalidate()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return m_List(index)
            End Get
        End Property

        Public Function Insert(ByVal index As Integer) As Row
            Dim r As New Row(m_Grid)
            m_List.Insert(index, r)
            m_Grid.Invalidate()
            Return r
        End Function

        Public Function Add() As Row
            Return Insert(m_List.Count)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

    Public Class Column
        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_Index As Integer
        Private m_Visible As Boolean = True
        Private m_Width As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer, ByVal width As Integer)
            m_Grid = grid
            m_Index = index
            m_Width = width
        End Sub

        Public Property Visible() As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal value As Boolean)
                m_Visible = value
                m_Grid.Invalidate()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                m_Width = value
                m_Grid.Invalidate()
            End Set
        End Property

        ''' <summary>The cell of this column in the given row.</summary>
        Default Public Property Item(ByVal row As Integer) As Object
            Get
                Return m_Grid.Rows(row).Item(m_Index)
            End Get
            Set(ByVal value As Object)
                m_Grid.Rows(row).Item(m_Index) = value
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly m_Grid As C1FlexGrid
        Private ReadOnly m_List As New List(Of Column)
        Friend DefaultWidth As Integer = 85

        Friend Sub New(ByVal grid As C1FlexGrid)
            m_Grid = grid
        End Sub

        Public Property Count() As Integer
            Get
                Return m_List.Count
            End Get
            Set(ByVal value As Integer)
                While m_List.Count > value
                    m_List.RemoveAt(m_List.Count - 1)
                End While
                While m_List.Count < value
                    m_List.Add(New Column(m_Grid, m_List.Count, DefaultWidth))
                End While
                m_Grid.Invalidate()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return m_List(index)
            End Get
        End Property
    End Class

    ''' <summary>The designer's style string: "Name{Key:Value;...}" entries separated by tabs.
    ''' Only the Normal style's font is used.</summary>
    Public Class CellStyleCollection
        Private ReadOnly m_Styles As New Dictionary(Of String, String)

        Public Sub New(ByVal styles As String)
            For Each entry As String In styles.Split(ControlChars.Tab)
                Dim open As Integer = entry.IndexOf("{"c)
                If open > 0 Then m_Styles(entry.Substring(0, open)) = entry.Substring(open + 1).TrimEnd("}"c)
            Next
        End Sub

        Friend ReadOnly Property Font() As Font
            Get
                If Not m_Styles.ContainsKey("Normal") Then Return Nothing
                For Each setting As String In m_Styles("Normal").Split(";"c)
                    If setting.StartsWith("Font:") Then
                        Dim spec() As String = setting.Substring(5).Split(","c)
                        Return New Font(spec(0).Trim(), CSng(Val(spec(1))))
                    End If
                Next
                Return Nothing
            End Get
        End Property
    End Class

End Namespace
