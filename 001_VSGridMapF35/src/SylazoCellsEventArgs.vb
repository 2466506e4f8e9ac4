''' <summary>
''' Class with the information of the event click
''' </summary>
Public Class SylazoCellsEventArgs
    Inherits EventArgs

    Public Property MouseX As Integer
    Public Property MouseY As Integer

#Region "Celda"
    Public Property CellX As Integer
    Public Property CellY As Integer
    ''' <summary>
    ''' This stays Nothing unless the code raising the event assigns a cell.
    ''' </summary>
    Public Property ObjCell As ClsSylazoCell
#End Region
End Class
