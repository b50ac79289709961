' Stands in for FarPoint Spread: the sheet and its cell model (cells, rows, columns, headers, active cell).
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Linq
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread
    Public Class Cell : Inherits StyleInfo
        Friend A As SheetArea, R As Integer, C As Integer
        Private V As Object
        Public Property Tag As Object
        Public Property Value As Object
            Get
                Return V
            End Get
            Set(value As Object)
                V = value
                A.S.Changed()
            End Set
        End Property
        ' The value as its cell type shows it; set, it is parsed by that cell type.
        Public Property Text As String
            Get
                Dim t = A.GetCellType(R, C)
                If t Is Nothing AndAlso ParseFormatString <> "" AndAlso IsNumeric(V) Then Return CDbl(V).ToString(ParseFormatString, ParseFormatInfo)
                Return If(t, New TextCellType).Format(V)
            End Get
            Set(value As String)
                Me.Value = If(A.GetCellType(R, C), New TextCellType).Parse(value)
            End Set
        End Property
    End Class

    Public Class Cells
        Private ReadOnly A As SheetArea
        Friend Sub New(a As SheetArea)
            Me.A = a
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Dim x As Cell = Nothing
                If Not A.D.TryGetValue(New Point(column, row), x) Then
                    x = New Cell With {.A = A, .R = row, .C = column}
                    A.D(New Point(column, row)) = x
                End If
                Return x
            End Get
        End Property
        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    ' A row or a column; an unset size (below 0) is taken from the collection's Default.
    Public Class Band : Inherits StyleInfo
        Friend P As Band, S As SheetView, Size As Single = -1
        Public Property Visible As Boolean = True
        Public Property Resizable As Boolean = True
        Public Property Width As Single
            Get
                Return If(Size >= 0 OrElse P Is Nothing, Size, P.Width)
            End Get
            Set(value As Single)
                Size = value
            End Set
        End Property
        Public Property Height As Single
            Get
                Return Width
            End Get
            Set(value As Single)
                Size = value
            End Set
        End Property
        ' A column's label is the text of its cell in the last column header row.
        Public Property Label As String
            Get
                Return S.ColumnHeader.Cells(S.ColumnHeader.RowCount - 1, S.Columns.L.IndexOf(Me)).Text
            End Get
            Set(value As String)
                S.ColumnHeader.Cells(S.ColumnHeader.RowCount - 1, S.Columns.L.IndexOf(Me)).Value = value
            End Set
        End Property
    End Class

    ' Rows or columns: made on first use, Count of them in use.
    Public Class Bands
        Friend L As New List(Of Band), S As SheetView
        Public Count As Integer
        Public ReadOnly [Default] As Band
        Friend Sub New(s As SheetView, count As Integer, size As Single)
            Me.S = s : Me.Count = count
            [Default] = New Band With {.Size = size, .S = s}
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Band
            Get
                If index < 0 Then Return [Default]
                While L.Count <= index
                    L.Add(New Band With {.P = [Default], .S = S})
                End While
                Return L(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(first As Integer, last As Integer) As BandRange
            Get
                Return New BandRange With {.S = S, .L = Enumerable.Range(first, last - first + 1).Select(Function(i) Item(i)).ToList()}
            End Get
        End Property
        Public Function [Get](index As Integer) As Band
            Return Item(index)
        End Function
    End Class

    ' Rows or columns first to last, set together.
    Public Class BandRange
        Friend L As List(Of Band), S As SheetView
        Public WriteOnly Property Visible As Boolean
            Set(value As Boolean)
                L.ForEach(Sub(b) b.Visible = value)
                S.Changed()
            End Set
        End Property
        Public WriteOnly Property Height As Single
            Set(value As Single)
                L.ForEach(Sub(b) b.Height = value)
                S.Changed()
            End Set
        End Property
    End Class

    ' Cells with their rows and columns: the data area of a sheet, a header, footer or filter bar.
    Public Class SheetArea
        Friend S As SheetView, D As New Dictionary(Of Point, Cell)
        Public ReadOnly Property Cells As Cells
        Public Property Rows As Bands
        Public Property Columns As Bands
        Public Property DefaultStyle As New StyleInfo
        Public Property Visible As Boolean = True
        Public Property AutoText As HeaderAutoText
        Friend Sub New(s As SheetView, rows As Bands, columns As Bands)
            Me.S = s : Me.Rows = rows : Me.Columns = columns : Cells = New Cells(Me)
        End Sub
        Public Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
            Set(value As Integer)
                Rows.Count = value
                S.Trim()
            End Set
        End Property
        Public Property ColumnCount As Integer
            Get
                Return Columns.Count
            End Get
            Set(value As Integer)
                Columns.Count = value
                S.Trim()
            End Set
        End Property
        ' The style value that the cell, else its row, column or the area's default style, sets.
        Friend Function Style(Of T)(row As Integer, column As Integer, f As Func(Of StyleInfo, T)) As T
            Dim x As Cell = Nothing, z As T = Nothing
            D.TryGetValue(New Point(column, row), x)
            Dim own = Me Is S
            For Each st As StyleInfo In {x, If(own OrElse Rows IsNot S.Rows, Rows(row), Nothing), If(own OrElse Columns IsNot S.Columns, Columns(column), Nothing), DefaultStyle}
                If st IsNot Nothing AndAlso Not Equals(f(st), z) Then Return f(st)
            Next
            Return z
        End Function
        Public Function GetCellType(row As Integer, column As Integer) As BaseCellType
            Return Style(row, column, Function(st) st.CellType)
        End Function
        ' Moves the cells by the new row and column index that f gives (a negative row drops a cell).
        Friend Sub Move(f As Func(Of Point, Point))
            Dim n As New Dictionary(Of Point, Cell)
            For Each kv In D
                Dim p = f(kv.Key)
                If p.Y >= 0 AndAlso p.X >= 0 Then kv.Value.R = p.Y : kv.Value.C = p.X : n(p) = kv.Value
            Next
            D = n
        End Sub
    End Class

    Public Class SheetView : Inherits SheetArea
        Implements System.ComponentModel.ISupportInitialize
        Friend Owner As FpSpread, Row As Integer, Column As Integer
        Public Property ColumnHeader As SheetArea
        Public Property RowHeader As SheetArea
        Public Property ColumnFooter As SheetArea
        Public Property FilterBar As SheetArea
        Public Property SheetCornerStyle As StyleInfo
        Public Property FilterBarHeaderStyle As StyleInfo
        Public Property ColumnFooterSheetCornerStyle As StyleInfo
        Public Property GroupBarInfo As StyleInfo
        Public Property PrintInfo As PrintInfo
        Public Property SheetName As String
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property FrozenColumnCount As Integer
        Public Property GrayAreaBackColor As Color
        Public Property GroupBarBackColor As Color
        Public Property AllowGroup As Boolean
        Public Property AutoGenerateColumns As Boolean
        Public Property ActiveSkin As SheetSkin
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine
        Public Property OperationMode As OperationMode
        Public Property SelectionPolicy As Model.SelectionPolicy
        Public Property SelectionUnit As Model.SelectionUnit

        Public Sub New()
            MyBase.New(Nothing, Nothing, Nothing)
            S = Me
            Reset()
        End Sub

        ' Back to an empty 500 x 500 sheet with default settings.
        Public Sub Reset()
            Rows = New Bands(Me, 500, 20) : Columns = New Bands(Me, 500, 60) : D.Clear()
            ColumnHeader = New SheetArea(Me, New Bands(Me, 1, 20), Columns)
            RowHeader = New SheetArea(Me, Rows, New Bands(Me, 1, 40)) With {.AutoText = HeaderAutoText.Numbers}
            ColumnFooter = New SheetArea(Me, New Bands(Me, 1, 20), Columns)
            FilterBar = New SheetArea(Me, New Bands(Me, 1, 20), Columns)
            SheetCornerStyle = New StyleInfo : FilterBarHeaderStyle = New StyleInfo
            ColumnFooterSheetCornerStyle = New StyleInfo : GroupBarInfo = New StyleInfo
            PrintInfo = New PrintInfo : DefaultStyle = New StyleInfo
            Row = 0 : Column = 0 : FrozenColumnCount = 0
            Changed()
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        ' Drops the cells, rows and columns beyond the counts.
        Friend Sub Trim()
            For Each a In {Me, ColumnHeader, RowHeader}
                a.Move(Function(p) If(p.X < a.ColumnCount AndAlso p.Y < a.RowCount, p, New Point(-1, -1)))
                If a.Rows.L.Count > a.RowCount Then a.Rows.L.RemoveRange(a.RowCount, a.Rows.L.Count - a.RowCount)
                If a.Columns.L.Count > a.ColumnCount Then a.Columns.L.RemoveRange(a.ColumnCount, a.Columns.L.Count - a.ColumnCount)
            Next
            Row = Math.Max(Math.Min(Row, RowCount - 1), If(RowCount > 0, 0, -1))
            Changed()
        End Sub

        Public Property ActiveRowIndex As Integer
            Get
                Return Row
            End Get
            Set(value As Integer)
                Row = value
                Changed()
            End Set
        End Property

        Public Sub SetActiveCell(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
            Changed()
        End Sub

        ' Inserts count empty rows before row index.
        Public Sub AddRows(index As Integer, count As Integer)
            If index < Rows.L.Count Then Rows.L.InsertRange(index, Array.ConvertAll(New Band(count - 1) {}, Function(b) New Band With {.P = Rows.Default, .S = Me}))
            Rows.Count += count
            For Each a In {Me, RowHeader}
                a.Move(Function(p) If(p.Y >= index, New Point(p.X, p.Y + count), p))
            Next
            Changed()
        End Sub

        ' Moves a column with its header (and, if moveData, its cells) to the index toIndex.
        Public Sub MoveColumn(fromIndex As Integer, toIndex As Integer, moveData As Boolean)
            Columns.Get(Math.Max(fromIndex, toIndex))
            Dim m = Columns(fromIndex)
            Columns.L.RemoveAt(fromIndex) : Columns.L.Insert(toIndex, m)
            Dim f As Func(Of Point, Point) = Function(p) New Point(If(p.X = fromIndex, toIndex, p.X + If(fromIndex < p.X AndAlso p.X <= toIndex, -1, If(toIndex <= p.X AndAlso p.X < fromIndex, 1, 0))), p.Y)
            ColumnHeader.Move(f)
            If moveData Then Move(f)
            Changed()
        End Sub

        Private Function LastNonEmpty(column As Boolean) As Integer
            Dim n = -1
            For Each kv In D
                Dim v = kv.Value.Value
                If v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CStr(v) <> "" Then n = Math.Max(n, If(column, kv.Key.X, kv.Key.Y))
            Next
            Return n
        End Function
        ''' <summary>
        ''' The flags argument is ignored in this stub, and only a cell value that is not Nothing,
        ''' DBNull or empty text counts as non-empty; Spread uses the flags to choose what counts.
        ''' </summary>
        Public Function GetLastNonEmptyRow(flags As NonEmptyItemFlag) As Integer
            Return LastNonEmpty(False)
        End Function
        Public Function GetLastNonEmptyColumn(flags As NonEmptyItemFlag) As Integer
            Return LastNonEmpty(True)
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
