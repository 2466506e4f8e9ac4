/*
 * Exercises the main form end to end through the App helper. Each test builds a fresh App, presses
 * buttons by field name or raises mouse events on the grid picture box, then checks the grid's
 * cell data and the colours painted at chosen points. Pixel reads the control's own rendering,
 * while ScreenPixel reads what the display shows, so a few checks confirm that both agree. Colours
 * are compared as ARGB integers, and each App is disposed by its using block.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using VSGridMapF35;
using Xunit;

namespace VS2017CSF35.Tests
{
    public class FrmMainTests
    {
        /// <summary>
        /// Turns a colour string into an ARGB integer so it compares directly with Pixel's result;
        /// comparing Color values would also compare their names.
        /// </summary>
        static int Html(string colour) => ColorTranslator.FromHtml(colour).ToArgb();

        [Fact]
        public void StartsBehindTheTrialNoticeAndStaysOpen()
        {
            using (var app = new App())
            {
                // App's timer presses OK on each modal "Attention!" form it finds, so exactly one
                // trial notice must have appeared.
                Assert.Equal(1, app.Notices);
                Assert.True(app.Form.Visible && app.Grid.Visible);
                // The grid reports the placeholder licence code.
                Assert.Equal("XXXXXX-XXXXXX-XXXXXX-XXXXXX", app.Grid.LicenseCode);
            }
        }

        [Fact]
        public void LoadJsonBackgroundPaintsThreeZones()
        {
            using (var app = new App())
            {
                app.Click("CmdLoadJSON");
                // The first three points fall inside the three zones, and (255,45) lies outside
                // all of them, so it stays white.
                Assert.Equal(Html("#FF3366"), app.Pixel(45, 45));
                Assert.Equal(Html("#3333CC"), app.Pixel(165, 165));
                Assert.Equal(Html("#66ff99"), app.Pixel(75, 285));
                Assert.Equal(Color.White.ToArgb(), app.Pixel(255, 45));
            }
        }

        [Fact]
        public void LoadXmlBackgroundPaintsTwoZones()
        {
            using (var app = new App())
            {
                app.Click("CmdLoadXML");
                Assert.Equal(Html("#ff6699"), app.Pixel(15, 15));
                Assert.Equal(Html("#cc6600"), app.Pixel(135, 135));
                // (15,105) lies between the two zones and keeps the white background.
                Assert.Equal(Color.White.ToArgb(), app.Pixel(15, 105));
            }
        }

        [Fact]
        public void LoadSomeCellsShowsTitledCellsCornerNotesAndMyId()
        {
            using (var app = new App())
            {
                int painted = 0;
                // Records the cell count at paint time, so the later assertion proves the picture
                // box repainted with 26 cells during the click; without a paint it stays 0.
                app.Pic.Paint += (s, e) => painted = app.Grid.GetCellsCount();
                app.Click("CmdLoadCells");
                Assert.Equal(26, painted);
                Assert.Equal("3,4", app.Grid.GetCell(3, 4).Title);
                // The Where filter drops any of the four cells around (3,4) that has no corner
                // note, so a missing note fails on length as well as on position order.
                Assert.Equal(new[] { ClsSylazoCell.EnumCornerPosition.LeftTop, ClsSylazoCell.EnumCornerPosition.RightTop,
                                     ClsSylazoCell.EnumCornerPosition.LeftBottom, ClsSylazoCell.EnumCornerPosition.RightBottom },
                    new[] { app.Grid.GetCell(2, 2), app.Grid.GetCell(4, 2), app.Grid.GetCell(2, 4), app.Grid.GetCell(4, 4) }
                        .Where(c => c.CornerNote).Select(c => c.CornerPosition).ToArray());
                // Looking up by the id "myID" must return the same object as looking up by
                // coordinates, not an equal copy.
                Assert.Same(app.Grid.GetCell("myID"), app.Grid.GetCell(7, 4));
                Assert.Equal(Color.Bisque.ToArgb(), app.Pixel(205, 115));
            }
        }

        [Fact]
        public void RemoveAllCellsEmptiesTheGrid()
        {
            using (var app = new App())
            {
                app.Click("CmdLoadCells");
                app.Click("CmdRemoveAll");
                Assert.Equal(0, app.Grid.GetCellsCount());
                // The point that showed Bisque after loading falls back to white once the cells
                // are gone.
                Assert.Equal(Color.White.ToArgb(), app.Pixel(205, 115));
            }
        }

        [Fact]
        public void LoadCellBackgroundImageAlignsNineCellsAndNeedsCells()
        {
            using (var app = new App())
            {
                // Pressed before any cells exist, the button creates none.
                app.Click("CmdBackgroungCell");
                Assert.Equal(0, app.Grid.GetCellsCount());
                app.Click("CmdLoadCells");
                app.Click("CmdBackgroungCell");
                var image = app.Get<PictureBox>("PicBgCell").Image;
                // The y loop is outer, so the list is row-major: (1,1) pairs with TopLeft, (3,1)
                // with TopCenter, and so on up to (5,5) with BottomRight.
                var aligned = (from y in new[] { 1, 3, 5 } from x in new[] { 1, 3, 5 } select app.Grid.GetCell(x, y)).ToList();
                Assert.All(aligned, c => Assert.Same(image, c.CellBackgroundImage));
                Assert.Equal(new[] { ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight,
                                     ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight,
                                     ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight },
                    aligned.Select(c => c.CellBackgroundImagePosition).ToArray());
                // A cell between the aligned ones gets no image.
                Assert.Null(app.Grid.GetCell(2, 1).CellBackgroundImage);
            }
        }

        [Fact]
        public void LoadBeachMapLaysOutTheBeach()
        {
            using (var app = new App())
            {
                app.Click("CmdBeach");
                var g = app.Grid;
                Assert.Equal(new[] { 29, 20, 25, 25 }, new[] { g.TotalCellsX, g.TotalCellsY, g.CellWidth, g.CellHeight });
                Assert.Equal(72, g.GetCellsCount());
                Assert.Equal(Html("#C1F0FE"), app.Pixel(12, 12));
                // 12 * 25 + 12 is the middle of the thirteenth column, and 17 * 25 + 12 the middle
                // of the eighteenth row, in 25-pixel cells.
                Assert.Equal(Html("#A97735"), app.Pixel(12 * 25 + 12, 17 * 25 + 12));
                Assert.Equal(Color.LightGreen.ToArgb(), app.Pixel(37, 16 * 25 + 20));
                // GetCell with one integer looks a cell up by id.
                Assert.Equal(Color.IndianRed.ToArgb(), g.GetCell(2).CellBackColor.ToArgb());
            }
        }

        [Fact]
        public void DraggingButtonsTurnDragPaintingOffAndOn()
        {
            using (var app = new App())
            {
                // Drag presses at (5,5) and moves to x = 10 and then x = 40; with dragging off,
                // none of this adds a cell.
                app.Click("CmdDeactiveDragging");
                app.Drag(10, 40);
                Assert.Equal(0, app.Grid.GetCellsCount());
                app.Click("CmdActiveDragging");
                app.Drag(10, 40);
                Assert.Equal(2, app.Grid.GetCellsCount());
            }
        }

        [Fact]
        public void LoadUsaMapPlacesTheStates()
        {
            using (var app = new App())
            {
                app.Click("CmdLoadUSA");
                var g = app.Grid;
                Assert.Equal(new[] { 12, 8, 40, 40 }, new[] { g.TotalCellsX, g.TotalCellsY, g.CellWidth, g.CellHeight });
                Assert.Equal(51, g.GetCellsCount());
                Assert.Equal("FL", g.GetCell(10, 8).Title);
                // With 40-pixel cells, (35,35) lies inside cell (1,1), so the painted colour must
                // be that cell's back colour.
                Assert.Equal(g.GetCell(1, 1).CellBackColor.ToArgb(), app.Pixel(35, 35));
            }
        }

        [Fact]
        public void LoadBeachImageLaysOutTheImageMap()
        {
            using (var app = new App())
            {
                app.Click("CmdLoadBeachImage");
                var g = app.Grid;
                Assert.Equal(new[] { 28, 19, 35, 35 }, new[] { g.TotalCellsX, g.TotalCellsY, g.CellWidth, g.CellHeight });
                Assert.NotNull(app.Pic.BackgroundImage);
                Assert.Equal(138, g.GetCellsCount());
                // 18 * 35 + 17 is the middle of the nineteenth and last row.
                Assert.Equal(Html("#dddddd"), app.Pixel(17, 18 * 35 + 17));
                Assert.Equal(Html("#A97735"), app.Pixel(16 * 35 + 17, 17 * 35 + 17));
                // Ids 1 to 138 match the cell count, so every loaded cell has a corner note and a
                // background image.
                Assert.All(Enumerable.Range(1, 138).Select(id => g.GetCell(id)), c => Assert.True(c.CornerNote && c.CellBackgroundImage != null));

                // The screen, not only DrawToBitmap, shows the map image, the borders, cell 1's corner note and a new cell.
                Assert.Equal(Html("#E0E0E0"), app.ScreenPixel(17, 17));
                // x = 35 lies on the boundary between the first two columns of 35-pixel cells.
                Assert.Equal(Color.Silver.ToArgb(), app.ScreenPixel(35, 60));
                // Confirms the point differs from the image background before requiring the screen
                // to show the same colour.
                Assert.NotEqual(Html("#E0E0E0"), app.Pixel(66, 143));
                Assert.Equal(app.Pixel(66, 143), app.ScreenPixel(66, 143));
                // (52,52) lies in cell (2,2), which spans 35 to 69, so the new cell's fill must
                // appear at (60,60).
                app.Mouse("OnMouseDoubleClick", 52, 52);
                Assert.Equal(Color.Yellow.ToArgb(), app.ScreenPixel(60, 60));
            }
        }

        [Fact]
        public void ClickShowsTheCellUnderThePointer()
        {
            using (var app = new App())
            {
                // A mouse-up with no preceding mouse-down is enough to report the cell under the
                // pointer.
                app.Mouse("OnMouseUp", 45, 75);
                Assert.Equal("Cell: (X:2,Y:3) - Mouse: (X:45,Y:75)", app.Get<TextBox>("txtCellInfo").Text);
            }
        }

        [Fact]
        public void DoubleClickAddsAYellowCell()
        {
            using (var app = new App())
            {
                app.Mouse("OnMouseDoubleClick", 45, 75);
                var c = app.Grid.GetCell(2, 3);
                Assert.Equal("2,3", c.Title);
                Assert.True(c.CornerNote && c.CornerPosition == ClsSylazoCell.EnumCornerPosition.LeftTop);
                // (31,61) is just inside the top-left corner of the cell, where the red corner
                // note sits, and (58,88) is near its opposite corner, in the yellow fill.
                Assert.Equal(Color.Red.ToArgb(), app.Pixel(31, 61));
                Assert.Equal(Color.Yellow.ToArgb(), app.Pixel(58, 88));
            }
        }

        [Fact]
        public void DragPaintsOneCellPerCellEntered()
        {
            using (var app = new App())
            {
                // The moves at x = 10 and 20 stay in column 1, 35 and 40 stay in column 2, and 65
                // lands in column 3. Five moves must therefore yield three cells, not five.
                app.Drag(10, 20, 35, 40, 65);
                Assert.Equal(3, app.Grid.GetCellsCount());
                Assert.All(new[] { 1, 2, 3 }.Select(x => app.Grid.GetCell(x, 1)),
                    c => Assert.Equal(Color.GreenYellow.ToArgb(), c.CellBackColor.ToArgb()));
            }
        }
    }
}
