''' <summary>
''' Estructura para Chartear
''' </summary>
Public Class ClsBackgroundGrid
    Public Property Type As String = "BackgroundGrid"

#Region "Propiedades"
    ''' <summary>
    ''' Starts as an empty list with each new grid, so callers can add items at once without
    ''' creating it.
    ''' </summary>
    Public Property Items As New List(Of ClsBackgroundGridItem)
#End Region

#Region "clases"
    Public Class ClsBackgroundGridItem
        Public Property IniPosX As Integer = 0
        Public Property IniPosY As Integer = 0
        Public Property EndPosX As Integer = 0
        Public Property EndPosY As Integer = 0
        Public Property BackColorHTML As String = "#FFFFFF"

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Stores the corner coordinates exactly as given, with no check that the start position is
        ''' less than or equal to the end position.
        ''' </summary>
        Public Sub New(IniPosX As Integer, IniPosY As Integer, EndPosX As Integer, EndPosY As Integer, BackColorHTML As String)
            Me.IniPosX = IniPosX
            Me.IniPosY = IniPosY
            Me.EndPosX = EndPosX
            Me.EndPosY = EndPosY
            Me.BackColorHTML = BackColorHTML
        End Sub


        ''' <summary>
        ''' Copies all five values into a new item, so changing the copy leaves this item untouched.
        ''' </summary>
        Public Function Clone() As ClsBackgroundGridItem

            Dim oClone As New ClsBackgroundGridItem

            oClone.IniPosX = IniPosX
            oClone.IniPosY = IniPosY
            oClone.EndPosX = EndPosX
            oClone.EndPosY = EndPosY
            oClone.BackColorHTML = BackColorHTML

            Return oClone

        End Function
    End Class
#End Region

End Class
