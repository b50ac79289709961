' Stands in for FarPoint Spread: the enums and the style, border, skin and print settings that the designers set (stored only).
Imports System.Drawing

Namespace FarPoint.Win
    Public Enum VisualStyles : Auto : Off : End Enum
    Public Enum HorizontalAlignment : Left : Center : End Enum
    Public Enum VerticalAlignment : Top : Center : End Enum
    Public Enum RenderStyle : Normal : End Enum
    Public Enum BevelBorderType : Lowered : End Enum
    Public Enum ButtonTextAlign : TextLeftPictRight : End Enum
    Public Enum ComplexBorderSideStyle : None : ThinLine : End Enum

    Public Class DesignerSettings
        Public ReadOnly Values As Object()
        Public Sub New(ParamArray values As Object())
            Me.Values = values
        End Sub
    End Class
    Public Class Picture : Inherits DesignerSettings
        Public Sub New(ParamArray values As Object())
            MyBase.New(values)
        End Sub
    End Class
    Public Class ComplexBorder : Inherits DesignerSettings
        Public Sub New(ParamArray sides As Object())
            MyBase.New(sides)
        End Sub
    End Class
    Public Class ComplexBorderSide : Inherits DesignerSettings
        Public Sub New(ParamArray values As Object())
            MyBase.New(values)
        End Sub
    End Class
    Public Class BevelBorder : Inherits DesignerSettings
        Public Sub New(ParamArray values As Object())
            MyBase.New(values)
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle : A1 : R1C1 : End Enum
    Public Enum SelectionPolicy : [Single] : End Enum
    Public Enum SelectionUnit : Cell : Row : End Enum

    Public Class CellRange
        Public ReadOnly Row As Integer, Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum CellHorizontalAlignment : General : Left : Center : Right : End Enum
    Public Enum CellVerticalAlignment : General : Center : Bottom : End Enum
    Public Enum ScrollBarPolicy : AsNeeded : Always : Never : End Enum
    Public Enum ScrollBarTrackPolicy : Off : Vertical : End Enum
    Public Enum SelectionBlockOptions : Cells : Columns : End Enum
    Public Enum OperationMode : Normal : [ReadOnly] : SingleSelect : End Enum
    Public Enum NonEmptyItemFlag : Data : End Enum
    Public Enum HeaderAutoText : Letters : Numbers : Blank : End Enum
    Public Enum GridLineType : Flat : None : End Enum
    Public Enum GridLines : Both : End Enum

    Public Class GridLine : Inherits DesignerSettings
        Public ReadOnly Type As GridLineType
        Public Sub New(type As GridLineType, ParamArray colors As Object())
            MyBase.New(colors)
            Me.Type = type
        End Sub
    End Class
    Public Class SheetSkin : Inherits DesignerSettings
        ''' <summary>
        ''' The name is dropped in this stub, while Spread's SheetSkin keeps it as the skin's name.
        ''' </summary>
        Public Sub New(name As String, ParamArray values As Object())
            MyBase.New(values)
        End Sub
    End Class
    Public Class NoPrinterPrintInfo
        Public Property Bounds As Rectangle
        Public Property HardMarginX As Single
        Public Property HardMarginY As Single
        Public Property SupportColor As Boolean
    End Class
    Public Class PrintInfo
        Public Property NoPrinterSetting As NoPrinterPrintInfo
        Public Property ZoomFactor As Single = 1
    End Class

    ' The style of a cell, row, column or area; an unset value (Empty, Nothing, General) is taken from the next level.
    Public Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property CellType As CellType.BaseCellType
        Public Property Renderer As Object
        Public Property Border As DesignerSettings
        Public Property VisualStyles As VisualStyles
        Public Property NoteIndicatorColor As Color
        Public Property Parent As String
        Public Property ParseFormatString As String
        Public Property ParseFormatInfo As IFormatProvider
    End Class
End Namespace
