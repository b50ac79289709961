' Temporary declaration skeleton of the Spread stand-in; the FarPoint stand-in replaces it.
Namespace FarPoint.Win.Spread
    Public Class FpSpread : Inherits System.Windows.Forms.Control
        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event SubEditorOpening(sender As Object, e As SubEditorOpeningEventArgs)
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Public Event ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs)
    End Class
    Public Class SheetView : End Class
    Public Class CellClickEventArgs : Inherits System.EventArgs : End Class
    Public Class SubEditorOpeningEventArgs : Inherits System.EventArgs : End Class
    Public Class SelectionChangedEventArgs : Inherits System.EventArgs : End Class
    Public Class ColumnWidthChangedEventArgs : Inherits System.EventArgs : End Class
End Namespace
