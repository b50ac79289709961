' Stand-in for the InputMan GcDateTime control (a date box built from its fields), on the WinForms TextBox.
Imports System.ComponentModel
Imports GrapeCity.Win.Editors.Fields

Namespace GrapeCity.Win.Editors

    Public Class GcDateTime
        Inherits EditBase

        Public ReadOnly Property Fields As New List(Of DateField)
        ''' <summary>
        ''' Display fields are only stored here; the box always shows the text built from Fields,
        ''' whereas InputMan shows DisplayFields while the box is not being edited.
        ''' </summary>
        Public ReadOnly Property DisplayFields As New List(Of DateDisplayField)
        Public ReadOnly Property SideButtons As New List(Of SideButtonBase)
        ''' <summary>
        ''' MaxDate is kept, but no value is checked against it, whereas InputMan limits the date to
        ''' it.
        ''' </summary>
        Public Property MaxDate As Date = Date.MaxValue

        Private mValue As Date?

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ' Nothing shows the fields empty ("____/__/__").
        Public Property Value As Date?
            Get
                Return mValue
            End Get
            Set(v As Date?)
                mValue = v
                Dim s As String = ""
                For Each f As DateField In If(Fields.Count > 0, Fields, New List(Of DateField) From {New DateYearField, New DateLiteralField With {.Text = "/"}, New DateMonthField, New DateLiteralField With {.Text = "/"}, New DateDayField})
                    s &= f.Show(v)
                Next
                MyBase.Text = s
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(v As String)
                v = (v & "").Replace(" ", "")
                Value = If(IsDate(v), CDate(v), New Date?)
            End Set
        End Property

        Public Shadows Sub Clear()
            Value = Nothing
        End Sub

        ' Typing starts on a blank box; leaving it shows the date through the fields again.
        Protected Overrides Sub OnEnter(e As EventArgs)
            If Value Is Nothing AndAlso Not [ReadOnly] Then MyBase.Text = ""
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            Text = MyBase.Text
            MyBase.OnLeave(e)
        End Sub
    End Class

End Namespace

Namespace GrapeCity.Win.Editors.Fields

    Public MustInherit Class DateField
        Friend MustOverride Function Show(d As Date?) As String
    End Class

    Public Class DateYearField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Year.ToString("0000"), "____")
        End Function
    End Class

    Public Class DateMonthField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Month.ToString("00"), "__")
        End Function
    End Class

    Public Class DateDayField
        Inherits DateField
        Friend Overrides Function Show(d As Date?) As String
            Return If(d.HasValue, d.Value.Day.ToString("00"), "__")
        End Function
    End Class

    Public Class DateLiteralField
        Inherits DateField
        Public Property Text As String = "/"
        Friend Overrides Function Show(d As Date?) As String
            Return Text
        End Function
    End Class

    Public Class DateDisplayField
    End Class

    Public Class DateYearDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
    End Class

    Public Class DateMonthDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
    End Class

    Public Class DateDayDisplayField
        Inherits DateDisplayField
        Public Property ShowLeadingZero As Boolean
    End Class

    Public Class DateLiteralDisplayField
        Inherits DateDisplayField
        Public Property Text As String
    End Class

End Namespace
