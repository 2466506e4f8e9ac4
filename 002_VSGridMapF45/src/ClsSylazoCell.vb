' Describes one grid cell: its position, title, colours, an optional background image with its
' alignment, an optional corner marker, and opaque ID and Data payloads. Clone and the copy
' constructor copy the same fields one by one, so either can duplicate a cell before it is edited.
' Reference-typed members such as ID, Data and the image end up shared between the original and
' the copy.
Imports System.Drawing.Design
Imports System.Drawing

Public Class ClsSylazoCell
    Public Enum EnumCornerPosition
        LeftTop
        RightTop
        RightBottom
        LeftBottom
    End Enum
    Public Property ID As Object = Nothing
    Public Property Data As Object = Nothing
    Public Property Title As String = ""
    Public Property ViewTitle As Boolean = True
    Public Property CellX As Integer = 0
    Public Property CellY As Integer = 0
    Public Property CellForeColor As Color = Color.Black
    Public Property CellBackColor As Color = Color.White
#Disable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
    ''' <summary>
    ''' Backing store for CellBackgroundImage; the public property only forwards to it and adds no
    ''' checks.
    ''' </summary>
    Private Property MCellBackgroundImage As Image = Nothing
    Public Property CellBackgroundImage As Image
        Get
            Return MCellBackgroundImage
        End Get
        Set(value As Image)
            MCellBackgroundImage = value
        End Set
    End Property
#Enable Warning BC42105 ' La función no devuelve un valor en todas las vías de acceso de código
    ''' <summary>
    ''' Backing store for the image alignment, which defaults to MiddleCenter.
    ''' </summary>
    Private Property MCellBackgroundImagePosition As ContentAlignment = ContentAlignment.MiddleCenter
    Public Property CellBackgroundImagePosition As ContentAlignment
        Get
            Return MCellBackgroundImagePosition
        End Get
        Set(value As ContentAlignment)
            MCellBackgroundImagePosition = value
        End Set
    End Property
    ''' <summary>
    ''' The corner marker is off by default; when it is enabled, the defaults give a red marker of
    ''' size 5 at RightTop.
    ''' </summary>
    Public Property CornerNote As Boolean = False
    Public Property CornerSize As Integer = 5
    Public Property CornerPosition As EnumCornerPosition = EnumCornerPosition.RightTop
    Public Property CornerColor As Color = Color.Red
    Public Function Clone() As ClsSylazoCell
        Dim oCell As New ClsSylazoCell
        With oCell
            .ID = Me.ID
            .CellX = Me.CellX
            .CellY = Me.CellY
            .Title = Me.Title
            .CellBackColor = Me.CellBackColor
            .CellForeColor = Me.CellForeColor
            .Data = Me.Data
            .ViewTitle = Me.ViewTitle
            .CornerNote = Me.CornerNote
            .CornerSize = Me.CornerSize
            .CornerPosition = Me.CornerPosition
            .CornerColor = Me.CornerColor
            ' Only the image reference is copied, so disposing the image through either cell
            ' affects both.
            .CellBackgroundImage = Me.CellBackgroundImage
            .CellBackgroundImagePosition = Me.CellBackgroundImagePosition
        End With
        Return oCell
    End Function
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Mirrors Clone field for field; passing Nothing raises a NullReferenceException on the first
    ''' member access.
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
End Class
