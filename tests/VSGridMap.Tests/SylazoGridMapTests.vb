Imports System.Xml.Serialization
Imports VSGridMapF35

Public Class SylazoGridMapTests

    ''' <summary>
    ''' The first zone spans cells 2 to 3 across and 2 to 4 down in blue; the second covers only
    ''' cell 6,6, and #00FF00 is the value of Color.Lime, which the JSON test checks.
    ''' </summary>
    Private Const Zones As String = "{""Type"": ""BackGroundMap"", ""Items"": [" &
        "{""IniPosX"": 2, ""IniPosY"": 2, ""EndPosX"": 3, ""EndPosY"": 4, ""BackColorHTML"": ""#0000FF""}," &
        "{""IniPosX"": 6, ""IniPosY"": 6, ""EndPosX"": 6, ""EndPosY"": 6, ""BackColorHTML"": ""#00FF00""}]}"

    ''' <summary>
    ''' With square cells of the given size, cell n covers pixels (n-1)*size to n*size-1 on each
    ''' axis; for example, with size 10, cell 3 covers pixels 20 to 29.
    ''' </summary>
    Private Shared Function NewGrid(size As Integer) As SylazoGridMap
        Return New SylazoGridMap With {.TotalCellsX = 6, .TotalCellsY = 6, .CellWidth = size, .CellHeight = size,
            .MapBackColor = Color.White}
    End Function

    <Fact>
    Public Sub GridIsSizedByItsCellsAndDrawsTheirBorders()
        Dim g As New SylazoGridMap With {.TotalCellsX = 4, .TotalCellsY = 3, .CellWidth = 20, .CellHeight = 10,
            .MapBackColor = Color.Blue, .MapBorderColor = Color.Red}
        Using Host(g)
            ' The picture box is TotalCells times the cell size on each axis: 4*20 by 3*10 gives
            ' 80 by 30.
            Assert.Equal(New Size(80, 30), Part(g, "PicGrid").Size)
            Dim b As Bitmap = Snap(g)
            ' Pixel 10,5 lies inside the first cell, so it shows the map colour. Pixel 20,5 lies
            ' on the line at the start of column 2, pixel 50,10 on the line at the start of row 2,
            ' and 79,29 is the bottom-right pixel, where the outer border is drawn.
            AssertColor(Color.Blue, b.GetPixel(10, 5))
            AssertColor(Color.Red, b.GetPixel(20, 5))
            AssertColor(Color.Red, b.GetPixel(50, 10))
            AssertColor(Color.Red, b.GetPixel(79, 29))
        End Using
    End Sub

    <Fact>
    Public Sub CellsAreStoredFoundAndRemoved()
        Dim g As SylazoGridMap = NewGrid(30)
        Using Host(g)
            Dim c As ClsSylazoCell = g.SetCell("a", 2, 3, "T", 42, False)
            Assert.Same(c, g.GetCell(2, 3))
            Assert.Same(c, g.GetCell("a"))
            Assert.Equal("T", c.Title)
            Assert.Equal(42, c.Data)
            Assert.False(c.ViewTitle)
            c.CellBackColor = Color.Green
            g.Redraw()
            ' With 30-pixel cells, pixel 45,75 falls in column 2 (30 to 59) and row 3 (60 to 89),
            ' which is cell 2,3.
            AssertColor(Color.Green, Snap(g).GetPixel(45, 75))

            ' Setting an existing ID again moves that cell to 1,1, so 2,3 becomes empty and "a"
            ' still counts only once.
            g.SetCell("a", 1, 1)
            g.SetCell("b", 4, 4)
            Assert.Equal(2, g.GetCellsCount())
            Assert.Null(g.GetCell(2, 3))
            g.RemoveCell("a")
            Assert.Null(g.GetCell("a"))
            ' RemoveCell works both by ID and by coordinates.
            g.RemoveCell(4, 4)
            Assert.Equal(0, g.GetCellsCount())
            g.SetCell("c", 1, 1)
            g.SetCell("d", 1, 2)
            g.RemoveAllCells()
            Assert.Equal(0, g.GetCellsCount())
        End Using
    End Sub

    <Fact>
    Public Sub SetCellStoresACopyAndIgnoresNothing()
        Dim g As SylazoGridMap = NewGrid(30)
        Dim n As New ClsSylazoCell With {.ID = "n", .CellX = 4, .CellY = 4, .Title = "before"}
        ' SetCell with a cell object stores a copy, so changing n afterwards leaves the stored
        ' title at "before".
        g.SetCell(n)
        n.Title = "after"
        Assert.NotSame(n, g.GetCell("n"))
        Assert.Equal("before", g.GetCell(4, 4).Title)
        ' A cell of Nothing is ignored, and the count stays at 1.
        g.SetCell(CType(Nothing, ClsSylazoCell))
        Assert.Equal(1, g.GetCellsCount())
    End Sub

    <Fact>
    Public Sub DuplicateCellByIdReplacesTheIdAndKeepsTheTarget()
        Dim g As SylazoGridMap = NewGrid(30)
        g.SetCell("src", 1, 1, "S")
        g.SetCell("other", 3, 3)
        ' Duplicating by ID puts a copy of "src" at 3,3 under the new ID, while "other", which
        ' already sat at 3,3, stays in the map.
        Dim d As ClsSylazoCell = g.DuplicateCell("src", "dup", 3, 3)
        Assert.Same(d, g.GetCell("dup"))
        Assert.Equal({3, 3}, {d.CellX, d.CellY})
        Assert.Equal("S", d.Title)
        Assert.NotNull(g.GetCell("other"))
        ' When the new ID already exists, that entry is replaced by the copy. The count stays at
        ' 3: src, dup and other.
        g.DuplicateCell("src", "other", 2, 2)
        Assert.Equal("S", g.GetCell("other").Title)
        Assert.Equal(3, g.GetCellsCount())
        ' A missing source gives Nothing and adds no cell.
        Assert.Null(g.DuplicateCell("missing", "x", 5, 5))
        Assert.Equal(3, g.GetCellsCount())
    End Sub

    <Fact>
    Public Sub DuplicateCellByCoordinatesReplacesTheTarget()
        Dim g As SylazoGridMap = NewGrid(30)
        g.SetCell("src", 1, 1, "S")
        g.SetCell("target", 3, 3)
        ' Duplicating by coordinates replaces whatever sits at the target cell, so "target"
        ' disappears and only src and copy remain.
        Dim d As ClsSylazoCell = g.DuplicateCell(1, 1, "copy", 3, 3)
        Assert.Same(d, g.GetCell(3, 3))
        Assert.Equal("S", d.Title)
        Assert.Null(g.GetCell("target"))
        Assert.Equal(2, g.GetCellsCount())
        Assert.Null(g.DuplicateCell(5, 5, "x", 1, 1))
        Assert.Equal(2, g.GetCellsCount())
    End Sub

    <Fact>
    Public Sub JsonZonesFillTheirCells()
        Dim g As SylazoGridMap = NewGrid(10)
        Using Host(g)
            g.BackgroundMapJSON = Zones
            Dim b As Bitmap = Snap(g)
            ' With 10-pixel cells, the blue zone covers pixels 10 to 29 across and 10 to 39 down.
            ' So 15,15 and 25,35 are blue, 35,15 (column 4) and 25,45 (row 5) stay white, and
            ' 55,55 is cell 6,6 in lime.
            AssertColor(Color.Blue, b.GetPixel(15, 15))
            AssertColor(Color.Blue, b.GetPixel(25, 35))
            AssertColor(Color.White, b.GetPixel(35, 15))
            AssertColor(Color.White, b.GetPixel(25, 45))
            AssertColor(Color.Lime, b.GetPixel(55, 55))
            ' An empty string removes the zones.
            g.BackgroundMapJSON = ""
            AssertColor(Color.White, Snap(g).GetPixel(15, 15))
        End Using
    End Sub

    <Fact>
    Public Sub XmlZonesFillTheirCells()
        Dim bg As New ClsBackgroundGrid
        bg.Items.Add(New ClsBackgroundGrid.ClsBackgroundGridItem(2, 2, 3, 4, "#0000FF"))
        Dim xml As New IO.StringWriter
        ' The zone object is turned into XML with XmlSerializer, so the test feeds the grid
        ' exactly what that serializer writes; Call is needed to invoke a method on a New
        ' expression as a statement.
        Call New XmlSerializer(GetType(ClsBackgroundGrid)).Serialize(xml, bg)
        Dim g As SylazoGridMap = NewGrid(10)
        Using Host(g)
            g.BackgroundMapXML = xml.ToString
            Dim b As Bitmap = Snap(g)
            AssertColor(Color.Blue, b.GetPixel(25, 35))
            AssertColor(Color.White, b.GetPixel(35, 15))
        End Using
    End Sub

    <Fact>
    Public Sub XmlWithADtdIsRefused()
        Dim g As SylazoGridMap = NewGrid(10)
        g.BackgroundMapXML = "<?xml version=""1.0""?><!DOCTYPE ClsBackgroundGrid [<!ENTITY e ""x"">]>" &
            "<ClsBackgroundGrid><Type>&e;</Type></ClsBackgroundGrid>"
        ' Setting the property does not throw; the refusal of the DTD appears only when the grid
        ' is painted.
        Assert.Throws(Of InvalidOperationException)(Sub() Snap(g))
    End Sub

    <Fact>
    Public Sub JsonAndXmlReplaceEachOther()
        Dim g As SylazoGridMap = NewGrid(10)
        ' Each of the two properties clears the other, so only one map source is kept at a time.
        g.BackgroundMapXML = "<ClsBackgroundGrid />"
        g.BackgroundMapJSON = Zones
        Assert.Equal("", g.BackgroundMapXML)
        g.BackgroundMapXML = "<ClsBackgroundGrid />"
        Assert.Equal("", g.BackgroundMapJSON)
    End Sub

    ''' <summary>
    ''' Counts the dark pixels of cell 1,1.
    ''' </summary>
    Private Shared Function Ink(g As SylazoGridMap) As Integer
        ' A pixel counts as dark below a brightness of 0.3. The yellow background has a brightness
        ' of 0.5 and white has 1, so only the black title ink is counted.
        Dim b As Bitmap = Snap(g)
        Dim n As Integer = 0
        For x As Integer = 0 To g.CellWidth - 1
            For y As Integer = 0 To g.CellHeight - 1
                If b.GetPixel(x, y).GetBrightness < 0.3 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub TitleIsDrawnInCellsFontUnlessHidden()
        Dim g As SylazoGridMap = NewGrid(60)
        g.CellsFont = New Font(FontFamily.GenericSansSerif, 8)
        Dim c As ClsSylazoCell = g.SetCell("a", 1, 1, "W")
        c.CellForeColor = Color.Black
        c.CellBackColor = Color.Yellow
        ' Pixel 55,55 still lies in the 60-pixel cell 1,1, which confirms the yellow background
        ' before any ink is counted.
        AssertColor(Color.Yellow, Snap(g).GetPixel(55, 55))
        Dim small As Integer = Ink(g)
        Assert.True(small > 0)
        g.CellsFont = New Font(FontFamily.GenericSansSerif, 20)
        ' A larger CellsFont must leave more dark pixels, which shows that the title uses that
        ' font.
        Assert.True(Ink(g) > small)
        ' Both the grid-wide switch and the cell's own ViewTitle flag must hide the title.
        g.ViewCellsTitle = False
        Assert.Equal(0, Ink(g))
        g.ViewCellsTitle = True
        c.ViewTitle = False
        Assert.Equal(0, Ink(g))
    End Sub

    <Theory>
    <InlineData(ContentAlignment.TopLeft, 0, 0)>
    <InlineData(ContentAlignment.TopCenter, 1, 0)>
    <InlineData(ContentAlignment.TopRight, 2, 0)>
    <InlineData(ContentAlignment.MiddleLeft, 0, 1)>
    <InlineData(ContentAlignment.MiddleCenter, 1, 1)>
    <InlineData(ContentAlignment.MiddleRight, 2, 1)>
    <InlineData(ContentAlignment.BottomLeft, 0, 2)>
    <InlineData(ContentAlignment.BottomCenter, 1, 2)>
    <InlineData(ContentAlignment.BottomRight, 2, 2)>
    Public Sub TitleAndCellImageFollowTheirAlignment(align As ContentAlignment, column As Integer, row As Integer)
        ' The 20-pixel image is a third of a 60-pixel cell, so each alignment puts it into one of
        ' three 20-pixel slots per axis.
        Dim img As New Bitmap(20, 20)
        Using gr As Graphics = Graphics.FromImage(img)
            gr.Clear(Color.Blue)
        End Using
        Dim g As SylazoGridMap = NewGrid(60)
        g.CellsTitleAlign = align
        ' The title sits in cell 1,1 (pixels 0 to 59) and the image in cell 2,2 (pixels 60 to
        ' 119).
        g.SetCell("title", 1, 1, "W").CellForeColor = Color.Black
        Dim c As ClsSylazoCell = g.SetCell("image", 2, 2, "", Nothing, False)
        c.CellBackgroundImage = img
        c.CellBackgroundImagePosition = align
        Dim b As Bitmap = Snap(g)
        Dim sx, sy, n As Integer
        Dim blue As New List(Of Point)
        For x As Integer = 0 To 120
            For y As Integer = 0 To 120
                ' This sums the positions of the dark title pixels inside cell 1,1 and collects
                ' every pure blue pixel anywhere.
                If x < 60 And y < 60 And b.GetPixel(x, y).GetBrightness < 0.3 Then sx += x : sy += y : n += 1
                If b.GetPixel(x, y).ToArgb = Color.Blue.ToArgb Then blue.Add(New Point(x, y))
            Next
        Next
        ' The average dark pixel divided by 20 gives the slot: for example, right-aligned text
        ' averaging x 45 gives 45\20 = 2.
        Assert.Equal({column, row}, {sx \ n \ 20, sy \ n \ 20})
        ' The scan runs x outer and y inner, so the last blue pixel is the image's bottom-right
        ' corner; for MiddleRight that is 60+40+19, 60+20+19 = 119,99.
        Assert.Equal(New Point(60 + column * 20 + 19, 60 + row * 20 + 19), blue.Last)
        ' 361 is 19 times 19, so at least that many of the image's 400 pixels must show blue.
        Assert.True(blue.Count >= 361)
    End Sub

    <Theory>
    <InlineData(ClsSylazoCell.EnumCornerPosition.LeftTop, 32, 32)>
    <InlineData(ClsSylazoCell.EnumCornerPosition.RightTop, 57, 32)>
    <InlineData(ClsSylazoCell.EnumCornerPosition.RightBottom, 57, 57)>
    <InlineData(ClsSylazoCell.EnumCornerPosition.LeftBottom, 32, 57)>
    Public Sub CornerNoteSitsInItsCorner(corner As ClsSylazoCell.EnumCornerPosition, x As Integer, y As Integer)
        Dim g As SylazoGridMap = NewGrid(30)
        Dim c As ClsSylazoCell = g.SetCell("a", 2, 2)
        c.CornerNote = True
        c.CornerSize = 10
        c.CornerColor = Color.Blue
        c.CornerPosition = corner
        Dim b As Bitmap = Snap(g)
        ' Cell 2,2 covers pixels 30 to 59, so the point for each corner lies inside the 10-pixel
        ' note. Mirroring it with 89 minus x and y gives the opposite corner of the same cell,
        ' which must stay white.
        AssertColor(Color.Blue, b.GetPixel(x, y))
        AssertColor(Color.White, b.GetPixel(89 - x, 89 - y))
    End Sub

    <Fact>
    Public Sub CornerSizeIsClampedToCellWidth()
        Dim g As SylazoGridMap = NewGrid(30)
        Dim c As ClsSylazoCell = g.SetCell("a", 1, 1)
        c.CornerNote = True
        c.CornerSize = 100
        ' The limit is applied while painting, so a snapshot must be taken before the stored size
        ' reads 30.
        Snap(g)
        Assert.Equal(30, g.GetCell("a").CornerSize)
    End Sub

    <Fact>
    Public Sub MouseRaisesCellClickAndDoubleClick()
        Dim g As SylazoGridMap = NewGrid(30)
        Using Host(g)
            Dim c As ClsSylazoCell = g.SetCell("a", 2, 1)
            Dim got As New List(Of Object)
            AddHandler g.CellClick, Sub(s, e) got.Add({"click", s, e})
            AddHandler g.CellDoubleClick, Sub(s, e) got.Add({"double", s, e})
            Dim pic As Control = Part(g, "PicGrid")
            ' With 30-pixel cells, 45,10 maps to cell 45\30+1 = 2, 10\30+1 = 1, where "a" sits, so
            ' the cell itself is the sender.
            Raise(pic, "OnMouseUp", Mouse(45, 10))
            Raise(pic, "OnMouseDoubleClick", Mouse(75, 40))
            Assert.Equal(2, got.Count)
            Dim click As SylazoCellsEventArgs = got(0)(2)
            Assert.Equal({"click", c}, {got(0)(0), got(0)(1)})
            Assert.Equal({2, 1, 45, 10}, {click.CellX, click.CellY, click.MouseX, click.MouseY})
            Assert.Same(c, click.ObjCell)
            Dim dbl As SylazoCellsEventArgs = got(1)(2)
            ' 75,40 maps to cell 3,2, which is empty. The sender is Nothing, but the event still
            ' reports the cell and mouse coordinates.
            Assert.Equal({"double", Nothing}, {got(1)(0), got(1)(1)})
            Assert.Equal({3, 2, 75, 40}, {dbl.CellX, dbl.CellY, dbl.MouseX, dbl.MouseY})
        End Using
    End Sub

    <Fact>
    Public Sub DragRaisesDraggingOncePerCellWhileActive()
        Dim g As SylazoGridMap = NewGrid(30)
        Using Host(g)
            Dim c As ClsSylazoCell = g.SetCell("a", 2, 1)
            Dim got As New List(Of String)
            AddHandler g.Dragging, Sub(s, e)
                                       Dim a As SylazoCellsEventArgs = e
                                       got.Add(a.CellX & "," & a.CellY & If(s Is c, "=a", ""))
                                   End Sub
            Dim pic As Control = Part(g, "PicGrid")
            ' A move before any button press raises nothing.
            Raise(pic, "OnMouseMove", Mouse(10, 5))
            Raise(pic, "OnMouseDown", Mouse(5, 5))
            ' Pixels x 10 and 20 lie in column 1 and x 35 and 40 in column 2, so each column is
            ' reported once and not once per move.
            For Each x As Integer In {10, 20, 35, 40}
                Raise(pic, "OnMouseMove", Mouse(x, 5))
            Next
            ' 95,65 maps to cell 4,3; after MouseUp the move to 150,150 raises nothing.
            Raise(pic, "OnMouseMove", Mouse(95, 65))
            Raise(pic, "OnMouseUp", Mouse(95, 90))
            Raise(pic, "OnMouseMove", Mouse(150, 150))
            Assert.Equal({"1,1", "2,1=a", "4,3"}, got)
            ' With DraggingActive off, a full press, move and release adds no events.
            g.DraggingActive = False
            Raise(pic, "OnMouseDown", Mouse(5, 5))
            Raise(pic, "OnMouseMove", Mouse(150, 150))
            Raise(pic, "OnMouseUp", Mouse(150, 150))
            Assert.Equal(3, got.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ScrollBarsShowForALargeMapAndMoveIt()
        Dim g As New SylazoGridMap With {.Size = New Size(200, 200)}
        Using Host(g)
            Dim v As Control = Part(g, "VvScroll"), h As Control = Part(g, "HhScroll"), pic As Control = Part(g, "PicGrid")
            Assert.True(v.Visible And h.Visible And Part(g, "PicCorner").Visible)
            ' Scroll values move the picture box by their negative amount: the vertical value
            ' moves Top and the horizontal value moves Left.
            Raise(v, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 90))
            Raise(h, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, 60))
            Assert.Equal(New Point(-60, -90), pic.Location)
        End Using
    End Sub

    <Fact>
    Public Sub WheelMovesTheVerticalBarElseTheHorizontalOne()
        Dim g As New SylazoGridMap With {.Size = New Size(200, 200), .CellHeight = 20}
        Using Host(g)
            Dim v As VScrollBar = Part(g, "VvScroll"), h As HScrollBar = Part(g, "HhScroll"), pic As Control = Part(g, "PicGrid")
            ' One notch down (delta -120) moves the vertical bar by one CellHeight, 20, and shifts
            ' the picture up by 20; one notch up brings both back to 0.
            Raise(g, "OnMouseWheel", Mouse(10, 10, -120))
            Assert.Equal({20, -20}, {v.Value, pic.Top})
            Raise(g, "OnMouseWheel", Mouse(10, 10, 120))
            Assert.Equal({0, 0}, {v.Value, pic.Top})
            g.TotalCellsY = 2
            ' Pending messages are pumped so that the bar's visibility reflects the two-row map
            ' before it is checked.
            Application.DoEvents()
            Assert.False(v.Visible)
            ' Once the vertical bar is hidden, the wheel scrolls the horizontal bar by the same
            ' 20.
            Raise(g, "OnMouseWheel", Mouse(10, 10, -120))
            Assert.Equal({20, -20}, {h.Value, pic.Left})
        End Using
    End Sub

    <Fact>
    Public Sub ShrinkingRechecksTheScrollBars()
        Dim g As New SylazoGridMap With {.Size = New Size(1600, 1600)}
        Using Host(g)
            Assert.False(Part(g, "VvScroll").Visible)
            ' Shrinking the control must show both bars again, so resizing re-evaluates them.
            g.Size = New Size(200, 200)
            Assert.True(Part(g, "VvScroll").Visible And Part(g, "HhScroll").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AppearanceReachesTheParts()
        Dim img As New Bitmap(4, 4), map As New Bitmap(4, 4)
        Dim g As New SylazoGridMap With {.BackColor = Color.Red, .ContentBackColor = Color.Green, .MapBackColor = Color.Blue,
            .BackgroundImage = img, .BackgroundImageLayout = ImageLayout.Stretch,
            .MapBackgroundImage = map, .MapBackgroundImageLayout = ImageLayout.Center}
        Dim content As Control = Part(g, "PicContent"), pic As Control = Part(g, "PicGrid")
        ' Each appearance property goes to a different inner part: BackColor to the corner,
        ' ContentBackColor and BackgroundImage to the content box, and the Map properties to the
        ' grid picture box.
        AssertColor(Color.Red, Part(g, "PicCorner").BackColor)
        AssertColor(Color.Green, content.BackColor)
        AssertColor(Color.Blue, pic.BackColor)
        Assert.Same(img, content.BackgroundImage)
        Assert.Equal(ImageLayout.Stretch, content.BackgroundImageLayout)
        Assert.Same(map, pic.BackgroundImage)
        Assert.Equal(ImageLayout.Center, pic.BackgroundImageLayout)
    End Sub

    <Fact>
    Public Sub LoadRaisesOpenThenShowsTheTrialNotice()
        Dim g As New SylazoGridMap
        Dim opened As Boolean = False
        AddHandler g.Open, Sub() opened = True
        Dim notices As Integer
        ' Host closes every modal window that has an OK button and returns their count in notices;
        ' one notice is expected.
        Using Host(g, notices)
            Assert.True(opened)
            Assert.Equal(1, notices)
            Assert.True(g.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData(Nothing, Nothing, Nothing, Nothing)>
    <InlineData("Name", "Address", "City", "XXXXXX-XXXXXX-XXXXXX")>
    <InlineData(Nothing, "Address", "City", "XXXXXX-XXXXXX-XXXXXX-XXXXXX")>
    <InlineData("Name", "Address", "City", "XXXXXX-XXXXXX-XXXXXX-XXXXXX")>
    Public Sub AWrongLicenceShowsTheTrialNotice(name As String, address As String, city As String, code As String)
        ' None of these combinations is taken as a valid licence, so each one still produces
        ' exactly one notice.
        Dim g As New SylazoGridMap With {.LicenseName = name, .LicenseAddress = address, .LicenseCity = city, .LicenseCode = code}
        Dim notices As Integer
        Using Host(g, notices)
            Assert.Equal(1, notices)
        End Using
    End Sub

End Class
