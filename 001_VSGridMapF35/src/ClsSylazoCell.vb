''' <summary>
''' Clase que represneta la playsysCell
''' </summary>
Public Class ClsSylazoCell


#Region "Propiedades"
    Public Property ID As Object = Nothing                                                  ' Id del item asociado a la CellInfoBody 
    Public Property Data As Object = Nothing                                                ' Datos asociados a la celda
    Public Property Title As String = ""                                                    ' Titulo de la Cell
    Public Property ViewTitle As Boolean = True                                             ' Muestra el titulo 
    Public Property CellX As Integer = 0                                                      ' Posicion en X
    Public Property CellY As Integer = 0                                                      ' Posicion en Y
    Public Property CellForeColor As Color = Color.Black                                    ' Color de la Fuente del titulo
    Public Property CellBackColor As Color = Color.White                                    ' Color de la Celda
    Private Property MCellBackgroundImage As Image = Nothing                                ' Imagen del background
    Public Property CellBackgroundImage() As Image                                          ' Imagen del background
        Get
            Return MCellBackgroundImage
        End Get
        Set(ByVal Value As Image)
            MCellBackgroundImage = Value
        End Set
    End Property
    Private Property MCellBackgroundImagePosition As ContentAlignment = ContentAlignment.MiddleCenter   ' Posicion de la imagen del BackgorundImage
    Public Property CellBackgroundImagePosition() As ContentAlignment                       ' Posicion de la imagen del BackgorundImage
        Get
            Return MCellBackgroundImagePosition
        End Get
        Set(ByVal Value As ContentAlignment)
            MCellBackgroundImagePosition = Value
        End Set
    End Property
    Public Property CornerNote As Boolean = False                                           ' Muestra una esquina marcada
    ''' <summary>
    ''' This is only the default marker size, and any Integer is accepted without a range check.
    ''' </summary>
    Public Property CornerSize As Integer = 5                                               ' Tamano de la marca de esquina
    Public Property CornerPosition As EnumCornerPosition = EnumCornerPosition.RightTop      ' Posicion de la marca
    Public Property CornerColor As Color = Color.Red                                        ' Color de la esquina
#End Region

#Region "Metodos"
    ''' <summary>
    ''' Clona el objeto actual de clase
    ''' </summary>
    Public Function Clone() As ClsSylazoCell
        ' This is a shallow copy. ID, Data and CellBackgroundImage still point to the same
        ' objects, so disposing the image or editing Data affects both cells.
        Dim cTemp As New ClsSylazoCell
        With cTemp
            .ID = ID
            .CellX = CellX
            .CellY = CellY
            .Title = Title
            .CellBackColor = CellBackColor
            .CellForeColor = CellForeColor
            .Data = Data
            .ViewTitle = ViewTitle
            .CornerNote = CornerNote
            .CornerSize = CornerSize
            .CornerPosition = CornerPosition
            .CornerColor = CornerColor
            .CellBackgroundImage = CellBackgroundImage
            .CellBackgroundImagePosition = CellBackgroundImagePosition
        End With

        Return cTemp
    End Function
#End Region

#Region "Enumeraciones"
    ''' <summary>
    ''' The explicit values run clockwise from the top-left corner, so code that casts them to or
    ''' from Integer relies on this order.
    ''' </summary>
    Public Enum EnumCornerPosition
        LeftTop = 0
        RightTop = 1
        RightBottom = 2
        LeftBottom = 3
    End Enum
#End Region

#Region "Consructor"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' This copies the same fields as Clone and shares the same references. A new property must be
    ''' added both here and in Clone. Passing Nothing throws a NullReferenceException.
    ''' </summary>
    Public Sub New(oCell As ClsSylazoCell)
        ID = oCell.ID
        CellX = oCell.CellX
        CellY = oCell.CellY
        Title = oCell.Title
        CellBackColor = oCell.CellBackColor
        CellForeColor = oCell.CellForeColor
        Data = oCell.Data
        ViewTitle = oCell.ViewTitle
        CornerNote = oCell.CornerNote
        CornerSize = oCell.CornerSize
        CornerPosition = oCell.CornerPosition
        CornerColor = oCell.CornerColor
        CellBackgroundImage = oCell.CellBackgroundImage
        CellBackgroundImagePosition = oCell.CellBackgroundImagePosition
    End Sub
#End Region

End Class
