''' <summary>
''' Holds a tagged list of rectangular background regions. Each region has start and end positions
''' and an HTML-style colour string, with white as the default. Clone gives each item an independent
''' copy, since every field is either a value type or an immutable string.
''' </summary>
Public Class ClsBackgroundGrid
    Public Property Type As String = "BackgroundGrid"
    Public Property Items As List(Of ClsBackgroundGridItem) = New List(Of ClsBackgroundGridItem)()
    Public Class ClsBackgroundGridItem
        Public Property IniPosX As Integer = 0
        Public Property IniPosY As Integer = 0
        Public Property EndPosX As Integer = 0
        Public Property EndPosY As Integer = 0
        Public Property BackColorHTML As String = "#FFFFFF"
        Public Sub New()
        End Sub
        Public Sub New(IniPosX As Integer, IniPosY As Integer, EndPosX As Integer, EndPosY As Integer, BackColorHTML As String)
            Me.IniPosX = IniPosX
            Me.IniPosY = IniPosY
            Me.EndPosX = EndPosX
            Me.EndPosY = EndPosY
            Me.BackColorHTML = BackColorHTML
        End Sub
        ''' <summary>
        ''' Copies every field into a new item, so edits to the copy's coordinates or colour leave
        ''' the original unchanged.
        ''' </summary>
        Public Function Clone() As ClsBackgroundGridItem
            Dim oObj As New ClsBackgroundGridItem
            oObj.IniPosX = IniPosX
            oObj.IniPosY = IniPosY
            oObj.EndPosX = EndPosX
            oObj.EndPosY = EndPosY
            oObj.BackColorHTML = BackColorHTML
            Return oObj
        End Function
    End Class
End Class
