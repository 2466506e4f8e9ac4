' A Windows Forms user control that draws a scrollable map of rows and columns of cells. Cells
' live in a dictionary keyed by ID and are painted into a grid picture box hosted inside a content
' picture box. Scrolling, either with the scroll bars or the mouse wheel, moves the grid box by
' setting its Left/Top to the negative scroll value and repaints; each paint then re-sizes the
' content area and the scroll bars. Mouse handlers turn pixel positions into 1-based cell
' coordinates and raise click, double-click and drag events carrying the stored cell, if there is
' one. An optional background map, in XML or JSON, colors rectangular cell ranges before the cells
' are drawn. On load, outside the designer and without a debugger, a nested class checks the four
' license properties and shows a trial message if they fail.
Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The Designer attribute ties the control to SylazoGridMapDesigner for design-time support, and
''' the description text is what the designer shows as property help for the control.
''' </summary>
<ComponentModel.Designer(GetType(SylazoGridMapDesigner)),
    ComponentModel.DisplayName("VS GridMap F.3.5"),
    ComponentModel.Description("The VS GridMap is a component for area management. You can set the size of the area in rows and columns. This will create a grid divided into cells, each with its properties. This will allow you to use the component for any situation, such as: beaches, swimming pool, camping, parking, maps, games, etc."),
    ComponentModel.ToolboxItem(True),
    ToolboxBitmap("SylazoGridMap.bmp")>
Public Class SylazoGridMap

#Region "License"
    ''' <summary>
    ''' The four License properties are read only in the Load handler, where they are passed to
    ''' CheckLicense; Nothing in any of them makes the check fail.
    ''' </summary>
    <ComponentModel.Browsable(True),
    ComponentModel.Category("License"),
    ComponentModel.Description("Set license Name.")>
    Public Property LicenseName As String

    <ComponentModel.Browsable(True),
    ComponentModel.Category("License"),
    ComponentModel.Description("Set license Address.")>
    Public Property LicenseAddress As String

    <ComponentModel.Browsable(True),
    ComponentModel.Category("License"),
    ComponentModel.Description("Set license City.")>
    Public Property LicenseCity As String

    <ComponentModel.Browsable(True),
    ComponentModel.Category("License"),
    ComponentModel.Description("Set license Code.")>
    Public Property LicenseCode As String

#End Region

#Region "Declaration"

    ''' <summary>
    ''' Checks a license code against a name, address and city. It rebuilds a reference code from
    ''' the cleaned fields and compares the field-derived segments, reads a date from fixed
    ''' positions of the supplied code, and checks that certain character pairs of the code match.
    ''' </summary>
    Private Class ClsSylazoLicense
        ''' <summary>
        ''' Returns True only when four things hold: all four segment comparisons match, the
        ''' embedded date parses, that date is later than 1 January 2018, and all six character
        ''' pairs match.
        ''' </summary>
        Public Function CheckLicense(xNome As String, xIndirizzo As String, xLocalita As String, xCodice As String) As Boolean
            ' A missing field rejects the license before any string indexing is done on it.
            If xNome Is Nothing Or xIndirizzo Is Nothing Or xLocalita Is Nothing Or xCodice Is Nothing Then Return False
            ' The code must be exactly 27 characters, the length GeneraCodice builds: three
            ' six-character segments and a six-character check part, joined by three dashes.
            If xCodice.Length <> 27 Then Return False

            ' Placeholder date string: GeneraCodice only reads its date characters by position.
            ' The first three comparisons below look only at the positions that hold field-derived
            ' numbers.
            Dim xNuovaData As String = "xx/xx/xxxx"
            Dim xNuovoCodice As String = GeneraCodice(xNome, xIndirizzo, xLocalita, xNuovaData)

            Dim xCodiceValido1 As Boolean = False
            Dim xCodiceValido2 As Boolean = False
            Dim xCodiceValido3 As Boolean = False
            Dim xCodiceValido4 As Boolean = False

            ' Mid is 1-based. Positions 2–5, 9–12 and 16–19 hold the four-digit numbers derived
            ' from the name, the address and the city.
            If Mid(xNuovoCodice, 2, 4) = Mid(xCodice, 2, 4) Then xCodiceValido1 = True
            If Mid(xNuovoCodice, 9, 4) = Mid(xCodice, 9, 4) Then xCodiceValido2 = True
            If Mid(xNuovoCodice, 16, 4) = Mid(xCodice, 16, 4) Then xCodiceValido3 = True
            ' Positions 24–26 fall in the check part, which GeneraCodice fills with characters
            ' copied from the segments.
            If Mid(xNuovoCodice, 24, 3) = Mid(xCodice, 24, 3) Then xCodiceValido4 = True

            ' Substring is 0-based, unlike Mid above. These six characters are the date characters
            ' that sit around the numeric segments: positions 6, 15, 20, 8, 13 and 1 in 1-based
            ' terms.
            Dim xGiorno As String = xCodice.Substring(5, 1)
            Dim xMese As String = xCodice.Substring(14, 1)
            Dim xAnno As String = xCodice.Substring(19, 1)
            Dim xAnno2 As String = xCodice.Substring(7, 1)
            Dim xAnno3 As String = xCodice.Substring(12, 1)
            Dim xAnno4 As String = xCodice.Substring(0, 1)
            Dim xData As Date
            Try
                ' The year is "20" plus two code characters, and the month and day are two
                ' characters each. Val stops at the first non-digit, so "x" becomes 0. An
                ' impossible date, such as month 13 or day 0, throws and rejects the license.
                ' Example: characters giving year 2019, month 05 and day 12 build 12 May 2019,
                ' which passes the later test.
                xData = New Date(CInt(Val("20" & xAnno3 & xAnno4)), CInt(Val(xAnno & xAnno2)), CInt(Val(xGiorno & xMese)))
            Catch ex As Exception
                Return False
            End Try
            ' Reference date; the embedded date must be strictly later than this.
            Dim xData2 As New Date(2018, 1, 1)
            Dim xDataValida As Boolean = False

            ' Six pairs of the supplied code must be equal: 1↔27, 4↔26, 6↔23, 10↔25, 13↔22 and
            ' 18↔24. These mirror how GeneraCodice copies segment characters into the check part.
            If Mid(xCodice, 1, 1) = Mid(xCodice, 27, 1) Then
                If Mid(xCodice, 4, 1) = Mid(xCodice, 26, 1) Then
                    If Mid(xCodice, 6, 1) = Mid(xCodice, 23, 1) Then
                        If Mid(xCodice, 10, 1) = Mid(xCodice, 25, 1) Then
                            If Mid(xCodice, 13, 1) = Mid(xCodice, 22, 1) Then
                                If Mid(xCodice, 18, 1) = Mid(xCodice, 24, 1) Then
                                    xDataValida = True
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The conditions are joined with And, so every one is evaluated and any single failure
            ' returns False.
            If xCodiceValido1 = True And xCodiceValido2 = True And xCodiceValido3 = True And xCodiceValido4 = True And xData > xData2 And xDataValida = True Then Return True Else Return False
        End Function



        ''' <summary>
        ''' Builds a 27-character code from the three fields and a date string of at least ten
        ''' characters. Each segment is a date character, a four-digit field number and another date
        ''' character. The segments are joined with dashes and followed by a six-character check
        ''' part.
        ''' </summary>
        Private Function GeneraCodice(xNome As String, xIndirizzo As String, xLocalita As String, xData As String) As String
            ' Date characters come from 0-based positions 0, 1, 3, 4, 8 and 9, which skip the
            ' separators of a dd/mm/yyyy-shaped string.
            Dim xGiorno As String = xData.Substring(0, 1)
            Dim xMese As String = xData.Substring(1, 1)
            Dim xAnno As String = xData.Substring(3, 1)
            Dim xAnno2 As String = xData.Substring(4, 1)
            Dim xAnno3 As String = xData.Substring(8, 1)
            Dim xAnno4 As String = xData.Substring(9, 1)

            ' Fields are cleaned here and cleaned again in the calls below. The second pass does
            ' not change the length, because an already cleaned value is cut back to 64
            ' characters.
            xNome = PulisciCampiLicenza(xNome)
            xIndirizzo = PulisciCampiLicenza(xIndirizzo)
            xLocalita = PulisciCampiLicenza(xLocalita)

            ' The segment index 1, 2 or 3 is passed to GetNumeroCampo, so the same text gives a
            ' different number in each segment.
            Dim xCodice1 As String = xAnno4 & GetNumeroCampo(PulisciCampiLicenza(xNome), 1) & xGiorno
            Dim xCodice2 As String = xAnno2 & GetNumeroCampo(PulisciCampiLicenza(xIndirizzo), 2) & xAnno3
            Dim xCodice3 As String = xMese & GetNumeroCampo(PulisciCampiLicenza(xLocalita), 3) & xAnno

            ' The check part takes characters from code positions 13, 6, 18, 10, 4 and 1, in that
            ' order. CheckLicense tests these same pairs.
            Dim xCodiceControllo As String = Mid(xCodice2, 6, 1) & Mid(xCodice1, 6, 1) & Mid(xCodice3, 4, 1) & Mid(xCodice2, 3, 1) & Mid(xCodice1, 4, 1) & Mid(xCodice1, 1, 1)

            Dim xCodice As String = xCodice1 & "-" & xCodice2 & "-" & xCodice3 & "-" & xCodiceControllo
            Return xCodice
        End Function

        ''' <summary>
        ''' Sums the character codes of the field, subtracts 1000 times the field index, and returns
        ''' the last four digits, padded with leading zeros. Example: a sum of 6543 with index 2
        ''' gives 4543, then "00004543", then "4543".
        ''' </summary>
        Private Function GetNumeroCampo(xCampo As String, nCampo As Integer) As String
            nCampo = nCampo * 1000
            Dim xTot As Double
            For i As Integer = 1 To Len(xCampo)
                xTot += Asc(Mid(xCampo, i, 1))
            Next
            xTot -= nCampo
            Dim xNumero As String = CStr(xTot)
            ' Strips any separator characters from the text form of the Double before padding.
            xNumero = Replace(xNumero, ".", "")
            xNumero = Replace(xNumero, ",", "")
            xNumero = "0000" & Trim(xNumero)
            ' Keeping the last four characters always yields four: short numbers keep their
            ' leading zeros and longer numbers lose their leading digits.
            xNumero = xNumero.Substring(xNumero.Length - 4)
            Return xNumero
        End Function

        ''' <summary>
        ''' Normalises a license field. It lower-cases the text, keeps only ASCII letters and
        ''' digits, appends a fixed filler and keeps the first 64 characters.
        ''' </summary>
        Private Function PulisciCampiLicenza(xCampo As String) As String
            ' Nothing and empty input both return an empty string, with no filler added.
            If xCampo Is Nothing Then Return ""
            If xCampo = "" Then Return ""

            xCampo = xCampo.ToLower
            Dim xValoriValidi As String = "1234567890qwertyuiopasdfghjklzxcvbnm"
            Dim xRisultato As String = ""
            For i As Integer = 1 To xCampo.Length
                Dim xVolume As String = Mid(xCampo, i, 1)
                ' InStr returns 0 for a character not in the list, so spaces, punctuation and
                ' accented letters are dropped.
                If InStr(xValoriValidi, xVolume) <> 0 Then xRisultato &= xVolume
            Next

            Dim xSupporto As String = ""
            xSupporto = "vsgridmappsys2018vsgridmappsys2018vsgridmappsys2018vsgridmappsys2018vsgridm"
            xRisultato &= xSupporto
            ' Fields longer than 64 cleaned characters are compared only on their first 64.
            xRisultato = xRisultato.Substring(0, 64)
            Return xRisultato

        End Function
    End Class

    ''' <summary>
    ''' List of all cells
    ''' </summary>
    Private Cells As New Generic.Dictionary(Of Object, ClsSylazoCell)

    ''' <summary>
    ''' Cell coordinates last reported by Dragging. A drag raises the event only when the pointer
    ''' enters a different cell.
    ''' </summary>
    Private LastPosX As Integer = 0
    Private LastPosY As Integer = 0
    ''' <summary>
    ''' Pixel position recorded at mouse down. A move that reports exactly this point is ignored.
    ''' </summary>
    Private LastX As Integer = 0
    Private LastY As Integer = 0
    ''' <summary>
    ''' Control size seen at the last Resize, used to detect shrinking.
    ''' </summary>
    Private lastWidth As Integer = 0
    Private lastHeight As Integer = 0
    ''' <summary>
    ''' Set on grid mouse down and cleared on mouse up. MouseMove raises Dragging only while this is
    ''' True.
    ''' </summary>
    Private MouseClickDown As Boolean = False

#End Region

#Region "Events"


    ''' <summary>
    ''' For the cell events, sender is the cell under the pointer, or Nothing when no cell is stored
    ''' there. e is a SylazoCellsEventArgs with 1-based cell coordinates and grid-pixel mouse
    ''' coordinates.
    ''' </summary>
    Public Event CellDoubleClick(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised from the grid's MouseUp, not from its Click, so releasing the button at the end of a
    ''' drag also raises it.
    ''' </summary>
    Public Event CellClick(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised from MouseMove while a button is held, once per new cell entered, and only when
    ''' DraggingActive is True.
    ''' </summary>
    Public Event Dragging(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised in Load after the layout is set up and before the license check. Its sender and e are
    ''' the Load event's own arguments.
    ''' </summary>
    Public Event Open(sender As Object, e As EventArgs)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Backing fields. The defaults give a 50 by 50 grid of 30-pixel cells, a 1500 by 1500 pixel
    ''' map.
    ''' </summary>
    Private mCellHeight As Integer = 30
    Private mCellWidth As Integer = 30
    Private mTotalCellsX As Integer = 50
    Private mTotalCellsY As Integer = 50
    Private mMapBackColor As Color = Color.White
    Private mMapBorderColor As Color = Color.Silver
    Private mBackColor As Color = SystemColors.Control
    Private mContentBackColor As Color = SystemColors.Control
    Private mBackgroundImage As Image = Nothing
    Private mBackgroundImageLayout As ImageLayout
    Private mMapBackgroundImage As Image = Nothing
    Private mMapBackgroundImageLayout As ImageLayout
    Private mViewCellsTitle As Boolean = True
    Private mDraggingActive As Boolean = True
    Private mCellsTitleAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private mBackgroundMapJSON As String = ""
    Private mBackgroundMapXML As String = ""
    ''' <summary>
    ''' Starts as the control's Font at construction; CellsFont replaces it for drawing titles.
    ''' </summary>
    Private mCellsFont As Font = Font

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Grid properties"),
    ComponentModel.Description("Set/Get background map in JSON format.")>
    Public Property BackgroundMapJSON As String
        Get
            Return Me.mBackgroundMapJSON
        End Get
        Set(ByVal value As String)
            Me.mBackgroundMapJSON = value
            ' The JSON and XML maps exclude each other. A non-empty JSON clears the XML through
            ' its property; that setter gets an empty value, so it does not clear JSON back.
            ' Setting an empty value leaves the other map as it is.
            If Me.mBackgroundMapJSON <> "" Then Me.BackgroundMapXML = ""
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Grid properties"),
    ComponentModel.Description("Set/Get background map in XML format.")>
    Public Property BackgroundMapXML As String
        Get
            Return Me.mBackgroundMapXML
        End Get
        Set(ByVal value As String)
            Me.mBackgroundMapXML = value
            ' The mirror rule of BackgroundMapJSON: a non-empty XML map clears the JSON one.
            If Me.mBackgroundMapXML <> "" Then Me.BackgroundMapJSON = ""
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Cells properties"),
    ComponentModel.Description("Set/Get cells title align.")>
    Public Property CellsTitleAlign As ContentAlignment
        Get
            Return Me.mCellsTitleAlign
        End Get
        Set(ByVal value As ContentAlignment)
            Me.mCellsTitleAlign = value
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Apparence"),
    ComponentModel.Description("Set/Get if dragging is active.")>
    Public Property DraggingActive As Boolean
        Get
            Return Me.mDraggingActive
        End Get
        Set(ByVal value As Boolean)
            ' Read only by MouseMove, so no repaint is needed.
            Me.mDraggingActive = value
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Cells properties"),
    ComponentModel.Description("Set/Get if title cells is visible.")>
    Public Property ViewCellsTitle As Boolean
        Get
            Return Me.mViewCellsTitle
        End Get
        Set(ByVal value As Boolean)
            Me.mViewCellsTitle = value
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Apparence"),
        ComponentModel.Description("Set/Get the content background image.")>
    Public Overrides Property BackgroundImage As Image
        Get
            Return Me.mBackgroundImage
        End Get
        Set(ByVal value As Image)
            Me.mBackgroundImage = value
            ' The image goes to the content box, not to the control's base, so it shows in the
            ' area around and behind the grid box.
            Me.PicContent.BackgroundImage = Me.mBackgroundImage
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid properties"),
        ComponentModel.Description("Set/Get the content background image layout.")>
    Public Overrides Property BackgroundImageLayout As ImageLayout
        Get
            Return Me.mBackgroundImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            Me.mBackgroundImageLayout = value
            ' The layout goes to the same content box as BackgroundImage.
            Me.PicContent.BackgroundImageLayout = Me.mBackgroundImageLayout
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid properties"),
        ComponentModel.Description("Set/Get the map background image.")>
    Public Property MapBackgroundImage As Image
        Get
            Return Me.mMapBackgroundImage
        End Get
        Set(ByVal value As Image)
            Me.mMapBackgroundImage = value
            ' The grid box draws this as its background, beneath everything PicGrid_Paint draws.
            Me.PicGrid.BackgroundImage = Me.mMapBackgroundImage
        End Set
    End Property


    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid properties"),
        ComponentModel.Description("Set/Get the map background image layout.")>
    Public Property MapBackgroundImageLayout As ImageLayout
        Get
            Return Me.mMapBackgroundImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            Me.mMapBackgroundImageLayout = value
            Me.PicGrid.BackgroundImageLayout = Me.mMapBackgroundImageLayout
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Apparence"),
        ComponentModel.Description("Set/Get the control BackColor.")>
    Public Overrides Property BackColor As Color
        Get
            Return Me.mBackColor
        End Get
        Set(ByVal value As Color)
            Me.mBackColor = value
            ' Among the child boxes, only the corner box between the two scroll bars takes this
            ' color.
            Me.PicCorner.BackColor = Me.mBackColor
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Apparence"),
        ComponentModel.Description("Set/Get the content BackColor.")>
    Public Property ContentBackColor As Color
        Get
            Return Me.mContentBackColor
        End Get
        Set(ByVal value As Color)
            Me.mContentBackColor = value
            ' Fills the content box wherever the grid box does not cover it.
            Me.PicContent.BackColor = Me.mContentBackColor
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid properties"),
    ComponentModel.Description("Set/Get the map BorderColor.")>
    Public Property MapBorderColor As Color
        Get
            Return Me.mMapBorderColor
        End Get
        Set(ByVal value As Color)
            ' Used for all cell borders, for the outer frame, and as the corner color given to
            ' cells made by SetCell.
            Me.mMapBorderColor = value
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid properties"),
        ComponentModel.Description("Set/Get the map BackColor.")>
    Public Property MapBackColor As Color
        Get
            Return Me.mMapBackColor
        End Get
        Set(ByVal value As Color)
            Me.mMapBackColor = value
            ' Fills grid areas that neither the background map nor a cell covers.
            Me.PicGrid.BackColor = Me.mMapBackColor
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Cells properties"),
    ComponentModel.Description("Specifies the cells size.")>
    Public Property CellHeight As Integer
        Get
            Return Me.mCellHeight
        End Get
        Set(ByVal value As Integer)
            ' Changing the cell size changes the grid box size. SetGridDimension repaints, and the
            ' paint re-checks the scroll bars.
            Me.mCellHeight = value
            SetContentDimension()
            SetGridDimension()
        End Set
    End Property

    <ComponentModel.Browsable(True),
    ComponentModel.Category("Cells properties"),
    ComponentModel.Description("Specifies the cells size.")>
    Public Property CellWidth As Integer
        Get
            Return Me.mCellWidth
        End Get
        Set(ByVal value As Integer)
            ' Same path as CellHeight: the grid box is resized, then repainted.
            Me.mCellWidth = value
            SetContentDimension()
            SetGridDimension()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Cells properties"),
        ComponentModel.Description("Set/Get cells font.")>
    Public Property CellsFont As Font
        Get
            Return Me.mCellsFont
        End Get
        Set(ByVal value As Font)
            ' Only titles use this font; measuring and alignment in the paint depend on it.
            Me.mCellsFont = value
            Me.Redraw()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid size"),
    ComponentModel.Description("Specifies the grid size.")>
    Public Property TotalCellsX As Integer
        Get
            Return Me.mTotalCellsX
        End Get
        Set(ByVal value As Integer)
            ' Changing the number of columns resizes the grid box to columns × CellWidth.
            Me.mTotalCellsX = value
            SetContentDimension()
            SetGridDimension()
        End Set
    End Property

    <ComponentModel.Browsable(True),
        ComponentModel.Category("Grid size"),
    ComponentModel.Description("Specifies the grid size.")>
    Public Property TotalCellsY As Integer
        Get
            Return Me.mTotalCellsY
        End Get
        Set(ByVal value As Integer)
            ' Changing the number of rows resizes the grid box to rows × CellHeight.
            Me.mTotalCellsY = value
            SetContentDimension()
            SetGridDimension()
        End Set
    End Property

#End Region

#Region "Scroll event"

    ''' <summary>
    ''' the event is raised when the horizontal scroll bar is moved
    ''' </summary>
    Private Sub HhScroll_Scroll(sender As Object, e As ScrollEventArgs) Handles HhScroll.Scroll
        ' The grid box moves left by the scroll value, so a value of 120 puts grid pixel column
        ' 120 at the content box's left edge.
        Dim xPos As Integer = 0
        xPos = e.NewValue
        Me.PicGrid.Left = 0 - xPos
        Me.Redraw()
    End Sub

    ''' <summary>
    ''' the event is raised when the vertically scroll bar is moved
    ''' </summary>
    Private Sub VvScroll_Scroll(sender As Object, e As ScrollEventArgs) Handles VvScroll.Scroll
        ' Same as the horizontal case: a value of 90 puts grid pixel row 90 at the top of the
        ' content box.
        Dim xPos As Integer = 0
        xPos = e.NewValue
        Me.PicGrid.Top = 0 - xPos
        Me.Redraw()
    End Sub

#End Region

#Region "Events Grid click"

    Private Sub PicGrid_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PicGrid.MouseDoubleClick
        Dim xCellX As Integer
        Dim xCellY As Integer
        ' Integer division maps pixels to 1-based cells. With 30-pixel cells, X from 0 to 29 is
        ' column 1 and X 65 is column 3.
        xCellX = e.X \ Me.CellWidth + 1
        xCellY = e.Y \ Me.CellHeight + 1
        ' GetCell returns Nothing for an empty position, so handlers then get Nothing as sender
        ' and ObjCell.
        Dim xObjCell As ClsSylazoCell = Me.GetCell(xCellX, xCellY)
        Dim xArgs As New SylazoCellsEventArgs With {.MouseX = e.X, .MouseY = e.Y, .CellX = xCellX, .CellY = xCellY, .ObjCell = xObjCell}
        RaiseEvent CellDoubleClick(xObjCell, xArgs)
    End Sub

    Private Sub PicGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles PicGrid.MouseMove
        If MouseClickDown = True Then
            ' Ignores moves that report the same point as the mouse down.
            If LastX = e.X And LastY = e.Y Then Exit Sub
            If Me.DraggingActive = False Then Exit Sub

            Dim xCellX As Integer
            Dim xCellY As Integer
            xCellX = e.X \ Me.CellWidth + 1
            xCellY = e.Y \ Me.CellHeight + 1

            ' Only crossing into a new cell raises Dragging. LastPosX/Y are not reset on mouse
            ' down, so a new drag that starts in the last reported cell stays silent until it
            ' leaves that cell.
            If LastPosX = xCellX And LastPosY = xCellY Then Exit Sub
            LastPosX = xCellX
            LastPosY = xCellY

            Dim xObjCell As ClsSylazoCell = Me.GetCell(xCellX, xCellY)
            Dim xArgs As New SylazoCellsEventArgs With {.MouseX = e.X, .MouseY = e.Y, .CellX = xCellX,
                .CellY = xCellY, .ObjCell = xObjCell}

            RaiseEvent Dragging(xObjCell, xArgs)
        End If
    End Sub

    Private Sub PicGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles PicGrid.MouseDown
        ' Starts drag tracking and records the press point for the same-point check in MouseMove.
        Me.MouseClickDown = True
        LastX = e.X
        LastY = e.Y
    End Sub

    Private Sub PicGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles PicGrid.MouseUp
        ' The drag ends before CellClick is raised, so handlers of that event see no drag in
        ' progress.
        Me.MouseClickDown = False
        Dim xCellX As Integer
        Dim xCellY As Integer
        xCellX = e.X \ Me.CellWidth + 1
        xCellY = e.Y \ Me.CellHeight + 1
        Dim xObjCell As ClsSylazoCell = Me.GetCell(xCellX, xCellY)
        Dim xArgs As New SylazoCellsEventArgs With {.MouseX = e.X, .MouseY = e.Y, .CellX = xCellX, .CellY = xCellY, .ObjCell = xObjCell}
        RaiseEvent CellClick(xObjCell, xArgs)
    End Sub

#End Region

#Region "Events Open, Mouse Wheel, Resize"


    Private Sub SylazoGridMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The layout is set up first. The grid box is then placed inside the content box, so
        ' moving its Left/Top scrolls it within the content area.
        Me.SetContentDimension()
        Me.PicGrid.Parent = PicContent
        Me.PicContent.Parent = Me
        Me.SetGridDimension()
        ' Open fires on every load, including in the designer, before the early exits below.
        RaiseEvent Open(sender, e)

        ' The license check is skipped in the designer and while a debugger is attached.
        If Me.DesignMode = True Then Exit Sub

        If Debugger.IsAttached = True Then Exit Sub

        Dim xLicense As New ClsSylazoLicense
        ' A failing check only shows the trial message, once per load; the control keeps working
        ' afterwards.
        If xLicense.CheckLicense(Me.LicenseName, Me.LicenseAddress, Me.LicenseCity, Me.LicenseCode) <> True Then
            MessageBox.Show("You're using VS GridMap in Trial version", "Attention!", MessageBoxButtons.OK)
            Me.Redraw()
        End If

    End Sub

    Private Sub SylazoGridMap_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        If e.Delta = 0 Then Exit Sub
        ' Nothing to scroll when both bars are hidden.
        If Me.VvScroll.Visible = False And Me.HhScroll.Visible = False Then Exit Sub

        ' The vertical bar takes priority: the horizontal bar is scrolled only while the vertical
        ' bar is hidden.
        If Me.VvScroll.Visible = True Then
            ' A negative delta, the wheel turned toward the user, moves down by one cell height.
            If e.Delta < 0 Then
                If Me.VvScroll.Value = Me.VvScroll.Maximum Then Exit Sub
                ' Setting Value outside Minimum..Maximum throws, and the empty Catch leaves the
                ' position unchanged. Otherwise a step that lands within one cell of the end snaps
                ' there: with Maximum 1500 and CellHeight 30, Value 1450 becomes 1480, and since
                ' 1510 > 1500 it snaps to 1500.
                Try
                    Me.VvScroll.Value += Me.CellHeight
                    If Me.VvScroll.Value + Me.CellHeight > Me.VvScroll.Maximum Then Me.VvScroll.Value = Me.VvScroll.Maximum
                    Me.PicGrid.Top = 0 - Me.VvScroll.Value
                    Me.Redraw()
                Catch ex As Exception

                End Try
            End If
            ' A positive delta moves up by one cell height, snapping to Minimum once within one
            ' cell of it.
            If e.Delta > 0 Then
                If Me.VvScroll.Value = Me.VvScroll.Minimum Then Exit Sub
                Try
                    Me.VvScroll.Value -= Me.CellHeight
                    If Me.VvScroll.Value - Me.CellHeight < Me.VvScroll.Minimum Then Me.VvScroll.Value = Me.VvScroll.Minimum
                    Me.PicGrid.Top = 0 - Me.VvScroll.Value
                    Me.Redraw()
                Catch ex As Exception

                End Try
            End If
        Else

            If Me.HhScroll.Visible = True Then
                ' With only the horizontal bar visible, the wheel scrolls sideways: wheel down
                ' moves right, wheel up moves left.
                If e.Delta < 0 Then
                    If Me.HhScroll.Value = Me.HhScroll.Maximum Then Exit Sub
                    Try
                        Me.HhScroll.Value += Me.CellHeight
                        If Me.HhScroll.Value + Me.CellHeight > Me.HhScroll.Maximum Then Me.HhScroll.Value = Me.HhScroll.Maximum
                        Me.PicGrid.Left = 0 - Me.HhScroll.Value
                        Me.Redraw()
                    Catch ex As Exception

                    End Try
                End If
                If e.Delta > 0 Then
                    If Me.HhScroll.Value = Me.HhScroll.Minimum Then Exit Sub
                    Try
                        Me.HhScroll.Value -= Me.CellHeight
                        If Me.HhScroll.Value - Me.CellHeight < Me.HhScroll.Minimum Then Me.HhScroll.Value = Me.HhScroll.Minimum
                        Me.PicGrid.Left = 0 - Me.HhScroll.Value
                        Me.Redraw()
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If
        ' Repaints even when nothing moved, which also re-runs the scroll bar layout.
        Me.Redraw()

    End Sub

#End Region

#Region "GetCell, DuplicateCell, GetCellsCount, Redraw, RemoveAllCells, RemoveCell, SetCell"
    ''' <summary>
    ''' function that recovers a cell from its coordinates
    ''' </summary>
    Public Function GetCell(CellX As Integer, CellY As Integer) As ClsSylazoCell
        ' A linear search over all stored cells. If several cells share the coordinates, the first
        ' one enumerated is returned.
        Dim xRet As ClsSylazoCell = Nothing
        Dim xCell As ClsSylazoCell = Nothing

        ' The keys are copied to a list first, then each value is fetched with TryGetValue.
        Dim xKeys As Generic.List(Of Object) = Cells.Keys.ToList
        For Each xKey As Object In xKeys
            If Cells.TryGetValue(xKey, xCell) = True Then
                If xCell.CellX = CellX And xCell.CellY = CellY Then
                    xRet = xCell
                    Exit For
                End If
            End If
        Next

        Return xRet
    End Function

    ''' <summary>
    ''' function that recovers a cell from the ID
    ''' </summary>
    Public Function GetCell(ID As Object) As ClsSylazoCell
        ' Returns Nothing for an unknown ID. ID must not be Nothing, because
        ' Dictionary.TryGetValue throws on a null key.
        Dim xCell As ClsSylazoCell = Nothing
        If Not Cells Is Nothing Then
            If Cells.TryGetValue(ID, xCell) Then

            End If
        End If
        Return xCell
    End Function

    ''' <summary>
    ''' function that cell clone based on old ID, NewID new ID and cell coordinates
    ''' </summary>
    Public Function DuplicateCell(oldID As Object, NewID As Object, NewCellX As Integer, NewCellY As Integer) As ClsSylazoCell
        ' Copies the listed properties of the source into a new cell. CellBackgroundImage and
        ' CellBackgroundImagePosition are not among them.
        Dim xOldCell As ClsSylazoCell = Nothing
        Dim xCloneCell As ClsSylazoCell = Nothing
        If Not Cells Is Nothing Then
            If Cells.TryGetValue(oldID, xOldCell) Then
                xCloneCell = New ClsSylazoCell
                With xCloneCell
                    .ID = NewID
                    .CellX = NewCellX
                    .CellY = NewCellY
                    .Title = xOldCell.Title
                    .CellBackColor = xOldCell.CellBackColor
                    .CellForeColor = xOldCell.CellForeColor
                    .Data = xOldCell.Data
                    .ViewTitle = xOldCell.ViewTitle
                    .CornerNote = xOldCell.CornerNote
                    .CornerSize = xOldCell.CornerSize
                    .CornerPosition = xOldCell.CornerPosition
                    .CornerColor = xOldCell.CornerColor
                End With
                ' Any cell already stored under NewID is replaced. The source cell stays, so
                ' cloning onto coordinates that are already taken leaves two cells there. An
                ' unknown oldID returns Nothing, but the grid is still redrawn.
                RemoveCell(xCloneCell.ID)
                Cells(xCloneCell.ID) = xCloneCell
            End If
        End If
        Redraw()
        Return xCloneCell
    End Function

    ''' <summary>
    ''' function that cell clone based on old coordinates of cell, NewID new ID and new cell coordinates
    ''' </summary>
    Public Function DuplicateCell(OldCellX As Integer, OldCellY As Integer, NewID As Object, NewCellX As Integer, NewCellY As Integer) As ClsSylazoCell
        Dim xOldCell As ClsSylazoCell = Nothing
        ' Finds the source by coordinates, then fetches it again by its ID.
        xOldCell = GetCell(OldCellX, OldCellY)
        If xOldCell Is Nothing Then Return Nothing

        Dim xCloneCell As ClsSylazoCell = Nothing

        If Not Cells Is Nothing Then
            If Cells.TryGetValue(xOldCell.ID, xOldCell) = True Then
                xCloneCell = New ClsSylazoCell
                With xCloneCell
                    .ID = NewID
                    .CellX = NewCellX
                    .CellY = NewCellY
                    .Title = xOldCell.Title
                    .CellBackColor = xOldCell.CellBackColor
                    .CellForeColor = xOldCell.CellForeColor
                    .Data = xOldCell.Data
                    .ViewTitle = xOldCell.ViewTitle
                    .CornerNote = xOldCell.CornerNote
                    .CornerSize = xOldCell.CornerSize
                    .CornerPosition = xOldCell.CornerPosition
                    .CornerColor = xOldCell.CornerColor
                End With
                ' Here the target coordinates are cleared, not the new ID. A cell elsewhere that
                ' already has NewID is replaced by the indexer assignment.
                RemoveCell(NewCellX, NewCellY)
                Cells(xCloneCell.ID) = xCloneCell
            End If
        End If
        Redraw()
        Return xCloneCell
    End Function

    Public Function GetCellsCount() As Integer
        ' Counts the stored cells, not the grid positions.
        Return Cells.Count
    End Function

    ''' <summary>
    ''' procedure that refreshes the grid
    ''' </summary>
    Public Sub Redraw()
        ' Refresh invalidates the grid box and repaints it at once, which runs PicGrid_Paint.
        Me.PicGrid.Refresh()
    End Sub

    ''' <summary>
    ''' remove all cells
    ''' </summary>
    Public Sub RemoveAllCells()
        Cells.Clear()
        Redraw()
    End Sub

    ''' <summary>
    ''' remove cell based on ID
    ''' </summary>
    Public Sub RemoveCell(ID As Object)
        ' Unknown IDs are ignored. Nothing is redrawn here; callers repaint when they need to.
        Dim xCell As ClsSylazoCell = Nothing
        If Not Cells Is Nothing Then
            If Cells.TryGetValue(ID, xCell) Then
                Cells.Remove(ID)
            End If
        End If
    End Sub

    ''' <summary>
    ''' remove cell based on coordinates
    ''' </summary>
    Public Sub RemoveCell(CellX As Integer, CellY As Integer)
        Dim xCell As ClsSylazoCell = Nothing
        xCell = GetCell(CellX, CellY)
        ' Removes only the first cell found at these coordinates, and does not redraw.
        If Not xCell Is Nothing Then RemoveCell(xCell.ID)
    End Sub

    ''' <summary>
    ''' function that sets a cell
    ''' </summary>
    Public Function SetCell(newID As Object, CellX As Integer, CellY As Integer, Optional newTitle As String = "",
                          Optional newData As Object = Nothing, Optional newViewtitle As Boolean = True) As ClsSylazoCell
        ' Builds a new cell with default colors, replaces any cell with the same ID, stores a
        ' clone and returns the stored clone, not the local object.
        Dim xCell As New ClsSylazoCell
        ' When newID is Nothing, the cell keeps whatever ID ClsSylazoCell starts with.
        If newID IsNot Nothing Then xCell.ID = newID
        ' Removing first lets the Add below succeed for an existing ID; Add throws on a duplicate
        ' key.
        RemoveCell(xCell.ID)
        xCell.CellX = CellX
        xCell.CellY = CellY
        xCell.Title = newTitle
        If newData Is Nothing = False Then xCell.Data = newData
        ' New cells end up white, with the control's ForeColor for titles and the map border color
        ' for corners.
        xCell.CellBackColor = Color.White
        xCell.CellForeColor = Color.Silver
        xCell.CellForeColor = Me.ForeColor
        xCell.ViewTitle = newViewtitle
        xCell.CornerColor = MapBorderColor
        ' A clone is stored, so later changes to xCell do not reach the grid. SetCell does not
        ' redraw.
        Cells.Add(xCell.ID, xCell.Clone)
        Return GetCell(xCell.ID)
    End Function


    ''' <summary>
    ''' procedure that sets a cell
    ''' </summary>
    Public Sub SetCell(newCell As ClsSylazoCell)
        If Not newCell Is Nothing Then
            RemoveCell(newCell.ID)
            ' A clone is stored here too: after changing newCell, call SetCell again for the grid
            ' to see the change.
            Cells(newCell.ID) = newCell.Clone
        End If
    End Sub

#End Region

#Region "Other procedures"

    ''' <summary>
    ''' procedure that sets the contents of dimensions
    ''' </summary>
    Private Sub SetContentDimension()
        ' Puts the vertical bar at the content box's right edge and the horizontal bar under its
        ' bottom edge. Their lengths are set later in ControllaScrollBars.
        Me.VvScroll.Left = Me.PicContent.Width
        Me.HhScroll.Top = Me.PicContent.Height
    End Sub

    ''' <summary>
    ''' procedure that defines map dimensions
    ''' </summary>
    Private Sub SetGridDimension()
        ' The grid size is the cell count times the cell size: 50 × 30 = 1500 pixels each way with
        ' the defaults.
        Dim xWidth As Integer = Me.CellWidth * Me.TotalCellsX
        Dim xHeight As Integer = Me.CellHeight * Me.TotalCellsY
        Me.PicGrid.Width = xWidth
        Me.PicGrid.Height = xHeight
        Redraw()
    End Sub

    ''' <summary>
    ''' event that generates the grid view
    ''' </summary>
    Private Sub PicGrid_Paint(sender As Object, e As PaintEventArgs) Handles PicGrid.Paint

        ' Paint order: background map rectangles; then, for each position, the cell fill, image,
        ' title and corner; then the cell border; then the outer frame; and finally the scroll bar
        ' layout.
        Dim xWidth As Integer = Me.CellWidth * Me.TotalCellsX
        Dim xHeight As Integer = Me.CellHeight * Me.TotalCellsY

        Dim xGraphic As Graphics = e.Graphics

        Dim xWidthPen As Single = 1.0F
        ' The pen is rebuilt before each border and disposed once the frame is drawn.
        Dim xP As New Pen(Me.MapBorderColor, xWidthPen)
        Dim xB As Brush

#Region "Background grid"
        Dim xMapData As String = ""
        xMapData = Me.BackgroundMapXML
        ' The XML map is deserialized into ClsBackgroundGrid, with DTD processing prohibited and
        ' no resolver for external references.
        If xMapData <> "" Then
            Dim xDeserialized As ClsBackgroundGrid

            Dim xMgr As New ClsBackgroundGrid
            Dim xSer As New XmlSerializer(xMgr.GetType)

            Using reader As TextReader = New StringReader(xMapData)
                Dim xSettings As New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing}
                Using xmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(reader, xSettings)
                    xDeserialized = CType(xSer.Deserialize(xmlReader), ClsBackgroundGrid)
                End Using
            End Using

            For Each xItem As ClsBackgroundGrid.ClsBackgroundGridItem In xDeserialized.Items
#Region "Access each item to draw: xItem.IniPosX, xItem.IniPosY, xItem.EndPosX, xItem.EndPosY, xItem.BackColorHTML"
                Dim xColor As Color
                ' ColorTranslator.FromHtml reads "#RRGGBB" or a known color name.
                xColor = System.Drawing.ColorTranslator.FromHtml(xItem.BackColorHTML)
                xB = New SolidBrush(xColor)
                ' Items are 1-based, inclusive cell ranges. With 30-pixel cells, IniPosX 2 and
                ' EndPosX 4 fill from X 30 for (4 − 2 + 1) × 30 = 90 pixels.
                xGraphic.FillRectangle(xB, (xItem.IniPosX - 1) * CellWidth, (xItem.IniPosY - 1) * CellHeight, (xItem.EndPosX - xItem.IniPosX + 1) * CellWidth, (xItem.EndPosY - xItem.IniPosY + 1) * CellHeight)
                xB.Dispose()
#End Region
            Next
        End If


        xMapData = Me.BackgroundMapJSON
        ' The JSON map is parsed by hand, not with a JSON library. The text inside the brackets
        ' after "Items" is split into objects at "},", and each object into key:value pairs.
        If xMapData <> "" Then

            Dim xElemento As String = ""
            ' InStr is 1-based and Substring is 0-based, so each cut starts just after the found
            ' character. For {"Items":[{…}]} the steps leave Items":[{…}]}, then {…}]}, then {…}.
            xElemento = xMapData.Substring(InStr(xMapData, """Items"""))
            xElemento = xElemento.Substring(InStr(xElemento, "["))
            xElemento = xElemento.Substring(0, InStrRev(xElemento, "]") - 1).Trim
            ' Splitting at "}," leaves the last object's closing brace in place; the next step
            ' removes braces from every piece.
            Dim xArr() As String = xElemento.Split(New String() {"},"}, StringSplitOptions.RemoveEmptyEntries)

            Dim xDeserialized As New ClsBackgroundGrid
            For Each xStrRaw As String In xArr
                Dim xStr As String = xStrRaw
                xStr = xStr.Trim.Replace("{", "").Replace("}", "")
                Dim xDeserializedItems As New ClsBackgroundGrid.ClsBackgroundGridItem
                Dim xArr2() As String = xStr.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
                For Each xElm As String In xArr2
                    Dim xElm2 As String = xElm
                    ' Quotes are removed, then each pair is split at its colons. A value is
                    ' therefore read only up to its first comma or colon, and unknown keys are
                    ' skipped.
                    xElm2 = xElm2.Trim.Replace(Chr(34), "")
                    Dim xArrK() As String = xElm2.Split(New Char() {":"c})
                    Select Case xArrK(0)
                        Case "IniPosX"
                            xDeserializedItems.IniPosX = CInt(xArrK(1))
                        Case "IniPosY"
                            xDeserializedItems.IniPosY = CInt(xArrK(1))
                        Case "EndPosX"
                            xDeserializedItems.EndPosX = CInt(xArrK(1))
                        Case "EndPosY"
                            xDeserializedItems.EndPosY = CInt(xArrK(1))
                        Case "BackColorHTML"
                            xDeserializedItems.BackColorHTML = xArrK(1)
                    End Select
                Next
                ' Keys missing from an object leave that item's default values.
                xDeserialized.Items.Add(xDeserializedItems)
            Next
            For Each xItem As ClsBackgroundGrid.ClsBackgroundGridItem In xDeserialized.Items

                Dim xColor As Color
                xColor = System.Drawing.ColorTranslator.FromHtml(xItem.BackColorHTML)
                xB = New SolidBrush(xColor)
                xGraphic.FillRectangle(xB, (xItem.IniPosX - 1) * CellWidth, (xItem.IniPosY - 1) * CellHeight, (xItem.EndPosX - xItem.IniPosX + 1) * CellWidth, (xItem.EndPosY - xItem.IniPosY + 1) * CellHeight)
                xB.Dispose()
            Next
        End If
#End Region

        ' Every grid position is visited, stored or not, so each one gets a border.
        For i As Integer = 1 To Me.TotalCellsX
            Dim xPosx As Integer = (i - 1) * Me.CellWidth
            For j As Integer = 1 To Me.TotalCellsY
                Dim xPosy As Integer = (j - 1) * Me.CellHeight
                If i > 0 And j > 0 Then
                    ' One full GetCell scan per position: 2,500 scans of all stored cells on the
                    ' default 50 × 50 grid.
                    Dim xObjCell As ClsSylazoCell = GetCell(i, j)
                    If xObjCell Is Nothing = False Then
                        xB = New SolidBrush(xObjCell.CellBackColor)
                        xGraphic.FillRectangle(xB, xPosx, xPosy, Me.CellWidth, Me.CellHeight)
                        xB.Dispose()

                        If xObjCell.CellBackgroundImage Is Nothing = False Then
                            Dim xImagePosx As Integer = 0
                            Dim xImagePosy As Integer = 0
                            ' The image position uses the cell's own CellX/CellY, which equal i
                            ' and j here because GetCell matched on them.
                            Dim xPosBackx As Integer = (xObjCell.CellX - 1) * Me.CellWidth
                            Dim xPosBacky As Integer = (xObjCell.CellY - 1) * Me.CellHeight

                            ' Images are aligned within the cell and drawn at their own size, not
                            ' clipped, so a larger image spills into neighbouring cells. Example:
                            ' MiddleCenter, a 30-pixel cell at column 2, row 1, and a 20-pixel
                            ' image give (35, 5).
                            Select Case xObjCell.CellBackgroundImagePosition

                                Case ContentAlignment.TopLeft
                                    xImagePosx = xPosBackx
                                    xImagePosy = xPosBacky

                                Case ContentAlignment.TopCenter
                                    xImagePosx = CInt(xPosBackx + (Me.CellWidth - xObjCell.CellBackgroundImage.Width) / 2)
                                    xImagePosy = xPosBacky

                                Case ContentAlignment.TopRight
                                    xImagePosx = xPosBackx + Me.CellWidth - xObjCell.CellBackgroundImage.Width
                                    xImagePosy = xPosBacky

                                Case ContentAlignment.MiddleLeft
                                    xImagePosx = xPosBackx
                                    xImagePosy = CInt(xPosBacky + (Me.CellHeight - xObjCell.CellBackgroundImage.Height) / 2)

                                Case ContentAlignment.MiddleCenter
                                    xImagePosx = CInt(xPosBackx + (Me.CellWidth - xObjCell.CellBackgroundImage.Width) / 2)
                                    xImagePosy = CInt(xPosBacky + (Me.CellHeight - xObjCell.CellBackgroundImage.Height) / 2)

                                Case ContentAlignment.MiddleRight
                                    xImagePosx = xPosBackx + Me.CellWidth - xObjCell.CellBackgroundImage.Width
                                    xImagePosy = CInt(xPosBacky + (Me.CellHeight - xObjCell.CellBackgroundImage.Height) / 2)

                                Case ContentAlignment.BottomLeft
                                    xImagePosx = xPosBackx
                                    xImagePosy = xPosBacky + Me.CellHeight - xObjCell.CellBackgroundImage.Height

                                Case ContentAlignment.BottomCenter
                                    xImagePosx = CInt(xPosBackx + (Me.CellWidth - xObjCell.CellBackgroundImage.Width) / 2)
                                    xImagePosy = xPosBacky + Me.CellHeight - xObjCell.CellBackgroundImage.Height

                                Case ContentAlignment.BottomRight
                                    xImagePosx = xPosBackx + Me.CellWidth - xObjCell.CellBackgroundImage.Width
                                    xImagePosy = xPosBacky + Me.CellHeight - xObjCell.CellBackgroundImage.Height
                            End Select
                            xGraphic.DrawImage(xObjCell.CellBackgroundImage, xImagePosx, xImagePosy, xObjCell.CellBackgroundImage.Width, xObjCell.CellBackgroundImage.Height)
                        End If

                        ' A title is drawn only when both the control-wide switch and the cell's
                        ' own switch are on.
                        If Me.ViewCellsTitle = True And xObjCell.ViewTitle = True Then
                            xB = New SolidBrush(xObjCell.CellForeColor)
                            ' The measured size is used to center or right-align the title. Fixed
                            ' nudges push it 2 pixels down in the top row and 1 pixel down in the
                            ' middle; bottom alignment nets to 0.
                            Dim xMeasure As SizeF = xGraphic.MeasureString(xObjCell.Title, Me.CellsFont)
                            Dim xWd As Double = xMeasure.Width
                            Dim xHg As Double = xMeasure.Height
                            Dim xSpostaTop As Integer = 2
                            Dim xSpostaY As Integer = 1
                            Dim xSpostaX As Integer = 0

                            Select Case Me.CellsTitleAlign
                                Case ContentAlignment.TopLeft
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, xPosx + xSpostaX, xPosy + xSpostaTop)
                                Case ContentAlignment.TopCenter
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + (CellWidth - xWd) / 2), xPosy + xSpostaTop)
                                Case ContentAlignment.TopRight
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + CellWidth - xWd - xSpostaX), xPosy + xSpostaTop)
                                Case ContentAlignment.MiddleLeft
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, xPosx + xSpostaX, CSng(xPosy + ((Me.CellHeight - xHg) / 2) + xSpostaY))
                                Case ContentAlignment.MiddleCenter
                                    ' Example: a cell 30 pixels wide at X 0 with a measured title
                                    ' width of 20 gives X = (30 − 20) / 2 = 5.
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + (CellWidth - xWd) / 2), CSng(xPosy + ((Me.CellHeight - xHg) / 2) + xSpostaY))
                                Case ContentAlignment.MiddleRight
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + CellWidth - xWd - xSpostaX), CSng(xPosy + ((Me.CellHeight - xHg) / 2) + xSpostaY))
                                Case ContentAlignment.BottomLeft
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, xPosx + xSpostaX, CSng(xPosy + Me.CellHeight - xHg + xSpostaY - 1))
                                Case ContentAlignment.BottomCenter
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + (CellWidth - xWd) / 2), CSng(xPosy + Me.CellHeight - xHg + xSpostaY - 1))
                                Case ContentAlignment.BottomRight
                                    xGraphic.DrawString(xObjCell.Title, Me.CellsFont, xB, CSng(xPosx + CellWidth - xWd - xSpostaX), CSng(xPosy + Me.CellHeight - xHg + xSpostaY - 1))
                            End Select
                            xB.Dispose()

                        End If

                        If xObjCell.CornerNote = True Then
                            xB = New SolidBrush(xObjCell.CornerColor)
                            ' CornerSize is capped at CellWidth, and the cap is written back into
                            ' the stored cell object.
                            If xObjCell.CornerSize > CellWidth Then xObjCell.CornerSize = CellWidth
                            Dim xPoints(2) As Point

                            ' Each corner note is a right triangle with two legs of CornerSize
                            ' along the edges that meet at the chosen corner.
                            Select Case xObjCell.CornerPosition
                                Case ClsSylazoCell.EnumCornerPosition.LeftTop
                                    xPoints(0) = New Point(xPosx, xPosy)
                                    xPoints(1) = New Point(xPosx + xObjCell.CornerSize, xPosy)
                                    xPoints(2) = New Point(xPosx, xPosy + xObjCell.CornerSize)
                                Case ClsSylazoCell.EnumCornerPosition.RightTop
                                    xPoints(0) = New Point(xPosx + CellWidth, xPosy)
                                    xPoints(1) = New Point(xPosx + CellWidth - xObjCell.CornerSize, xPosy)
                                    xPoints(2) = New Point(xPosx + CellWidth, xPosy + xObjCell.CornerSize)
                                Case ClsSylazoCell.EnumCornerPosition.RightBottom
                                    xPoints(0) = New Point(xPosx + CellWidth, xPosy + CellHeight)
                                    xPoints(1) = New Point(xPosx + CellWidth - xObjCell.CornerSize, xPosy + CellHeight)
                                    xPoints(2) = New Point(xPosx + CellWidth, xPosy + CellHeight - xObjCell.CornerSize)
                                Case ClsSylazoCell.EnumCornerPosition.LeftBottom
                                    xPoints(0) = New Point(xPosx, xPosy + CellHeight)
                                    xPoints(1) = New Point(xPosx + xObjCell.CornerSize, xPosy + CellHeight)
                                    xPoints(2) = New Point(xPosx, xPosy + CellHeight - xObjCell.CornerSize)
                            End Select
                            xGraphic.FillPolygon(xB, xPoints)
                            xB.Dispose()
                        End If
                    End If
                End If

                ' Borders are drawn after each position's contents, so they stay on top of fills
                ' and images.
                xP.Dispose()
                xP = New Pen(Me.MapBorderColor, xWidthPen)
                xGraphic.DrawRectangle(xP, xPosx, xPosy, Me.CellWidth, Me.CellHeight)
            Next
        Next

        xP.Dispose()
        xP = New Pen(Me.MapBorderColor, xWidthPen)
        ' The outer frame is inset by one pixel so its right and bottom edges fall inside the grid
        ' box.
        xGraphic.DrawRectangle(xP, 0, 0, xWidth - 1, xHeight - 1)
        xP.Dispose()

        ' Scroll bars are re-laid out after every paint, because whether they are needed depends
        ' on the grid box size against the content box.
        ControllaScrollBars()

    End Sub

    ''' <summary>
    ''' procedure that check the vertical and horizontal scroll bars
    ''' </summary>
    Private Sub ControllaScrollBars()

        ' The horizontal bar appears when the grid is wider than the content box. Its Maximum is
        ' the overflow plus half the vertical bar's width plus 1: 1500 − 480 + 17 / 2 + 1 =
        ' 1029.5, which CInt rounds to 1030.
        If Me.PicGrid.Width > Me.PicContent.Width Then
            Me.HhScroll.Visible = True
            Me.PicContent.Height = Me.Height - Me.HhScroll.Height

            Me.HhScroll.Minimum = 0
            Me.HhScroll.Maximum = CInt(Me.PicGrid.Width - Me.PicContent.Width + (Me.VvScroll.Width / 2) + 1)
        Else
            Me.HhScroll.Visible = False
            Me.PicContent.Height = Me.Height
            ' Without the bar, the grid returns to the left edge so no scroll offset is left over.
            Me.PicGrid.Left = 0
        End If

        ' Checked after the horizontal step, because showing the horizontal bar has already cut
        ' the content height.
        If Me.PicGrid.Height > Me.PicContent.Height Then
            Me.VvScroll.Visible = True
            Me.PicContent.Width = Me.Width - Me.VvScroll.Width

            Me.VvScroll.Minimum = 0
            Me.VvScroll.Maximum = CInt(Me.PicGrid.Height - Me.PicContent.Height + (Me.HhScroll.Height / 2) + 1)
        Else
            Me.VvScroll.Visible = False
            Me.PicContent.Width = Me.Width
            Me.PicGrid.Top = 0
        End If

        ' With both bars shown, the corner box fills the square where they meet and each bar is
        ' cut to the content size.
        If Me.HhScroll.Visible = True And Me.VvScroll.Visible = True Then
            Me.PicCorner.Visible = True
            Me.PicCorner.Left = Me.PicContent.Width
            Me.PicCorner.Top = Me.PicContent.Height
            Me.HhScroll.Width = Me.PicContent.Width
            Me.HhScroll.Top = Me.PicContent.Height
            Me.VvScroll.Height = Me.PicContent.Height
            Me.VvScroll.Left = Me.PicContent.Width
        Else
            Me.PicCorner.Visible = False
            ' With a single bar, only that bar is resized and placed along the content box.
            If Me.HhScroll.Visible = True And Me.VvScroll.Visible = False Then
                Me.HhScroll.Width = Me.PicContent.Width
                Me.HhScroll.Top = Me.PicContent.Height
            End If
            If Me.HhScroll.Visible = False And Me.VvScroll.Visible = True Then
                Me.VvScroll.Height = Me.PicContent.Height
                Me.VvScroll.Left = Me.PicContent.Width
            End If
        End If
    End Sub

    ''' <summary>
    ''' event that control scroll on resize
    ''' </summary>
    Private Sub SylazoGridMap_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Only shrinking re-checks the scroll bars here; growth is picked up at the next paint.
        ' lastWidth starts at 0, so the first Resize only records the size.
        If Me.Width < Me.lastWidth Or Me.Height < Me.lastHeight Then ControllaScrollBars()
        ' Recorded after the check, so the next Resize compares against this size.
        Me.lastWidth = Me.Width
        Me.lastHeight = Me.Height
    End Sub


#End Region


End Class
