''' <summary>
''' Carries a mouse position, cell coordinates and the cell object to event handlers.
''' </summary>
Public Class SylazoCellsEventArgs
    Inherits EventArgs
    Public Property MouseX As Integer
    Public Property MouseY As Integer
    Public Property CellX As Integer
    Public Property CellY As Integer
    Public Property ObjCell As ClsSylazoCell
End Class
