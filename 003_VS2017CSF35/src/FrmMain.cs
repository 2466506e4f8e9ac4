/*
 * Demo form that drives a grid map control with buttons and reacts to the grid's cell events. Each
 * button handler works on the one shared SylazoGridMap1 instance. Handlers either set a background
 * of coloured rectangles (as a JSON or XML string), or fill cells through SetCell and GetCell and
 * then style them, or change map size and look. Most handlers that change the map finish with
 * Redraw, so it runs after every cell and property change. The rnd field is the single random
 * source for state colours and the beach booking marks. The click, double-click and drag handlers
 * read the clicked cell's position from SylazoCellsEventArgs.
 */
#region "Uses"

using System;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;

using VSGridMapF35;
using System.Drawing.Drawing2D;

#endregion

namespace VS2017CSF35
{
    public partial class FrmMain : Form
    {

        #region  Class events

        public FrmMain()
        {
            // InitializeComponent creates the map and buttons and wires every Click and grid event
            // handler below. No handler can run, or touch SylazoGridMap1, until it has completed.
            InitializeComponent();
        }

        private void FrmMain_Load(object sender, EventArgs e)
        {

        }
        #endregion

        /// <summary>
        /// Line break appended after each JSON and XML line below; it only lays the text out and
        /// carries no data.
        /// </summary>
        string NwLn = Environment.NewLine;
        /// <summary>
        /// Builds a background map of three coloured rectangles as JSON, hands it to the grid and
        /// repaints. The cells already set on the map are left as they are.
        /// </summary>
        private void CmdLoadJSON_Click(object sender, EventArgs e)
        {
            string J = "";
            J = J + "{" + NwLn;
            J = J + "  \"Type\": \"BackGroundMap\"," + NwLn;
            J = J + "  \"Items\": [" + NwLn;
            // Each item is a rectangle from its IniPos corner to its EndPos corner, with an HTML
            // colour; this one runs from cell (1,1) to cell (4,4) in #FF3366.
            J = J + "    {\"IniPosX\": 1, \"IniPosY\": 1,  \"EndPosX\": 4,  \"EndPosY\": 4,  \"BackColorHTML\": \"#FF3366\"}," + NwLn;
            J = J + "    {\"IniPosX\": 5, \"IniPosY\": 5,  \"EndPosX\": 10, \"EndPosY\": 7,  \"BackColorHTML\": \"#3333CC\"}," + NwLn;
            J = J + "    {\"IniPosX\": 3, \"IniPosY\": 10, \"EndPosX\": 15, \"EndPosY\": 13, \"BackColorHTML\": \"#66ff99\"}" + NwLn;
            J = J + "  ]" + NwLn;
            J = J + "}" + NwLn;
            // The JSON property is assigned first and Redraw called after, so the repaint uses the
            // new background.
            SylazoGridMap1.BackgroundMapJSON = J;
            SylazoGridMap1.Redraw();

        }

        /// <summary>
        /// XML counterpart of CmdLoadJSON_Click: two rectangles with the same
        /// IniPos/EndPos/BackColorHTML fields, wrapped in ClsBackgroundGrid and
        /// ClsBackgroundGridItem elements.
        /// </summary>
        private void CmdLoadXML_Click(object sender, EventArgs e)
        {
            string X = "";
            // Verbatim strings need doubled quotes, so each "" becomes one quote in the XML text.
            X = X + @"<?xml version=""1.0"" encoding=""utf-16""?>" + NwLn;
            X = X + @"<ClsBackgroundGrid xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" + NwLn;
            X = X + @"  <Type>BackgroundGrid</Type>" + NwLn;
            X = X + @"  <Items>" + NwLn;
            X = X + @"    <ClsBackgroundGridItem>" + NwLn;
            X = X + @"      <IniPosX>1</IniPosX>" + NwLn;
            X = X + @"      <IniPosY>1</IniPosY>" + NwLn;
            X = X + @"      <EndPosX>4</EndPosX>" + NwLn;
            X = X + @"      <EndPosY>3</EndPosY>" + NwLn;
            X = X + @"      <BackColorHTML>#ff6699</BackColorHTML>" + NwLn;
            X = X + @"    </ClsBackgroundGridItem>" + NwLn;
            X = X + @"    <ClsBackgroundGridItem>" + NwLn;
            X = X + @"      <IniPosX>4</IniPosX>" + NwLn;
            X = X + @"      <IniPosY>1</IniPosY>" + NwLn;
            X = X + @"      <EndPosX>5</EndPosX>" + NwLn;
            X = X + @"      <EndPosY>5</EndPosY>" + NwLn;
            X = X + @"      <BackColorHTML>#cc6600</BackColorHTML>" + NwLn;
            X = X + @"    </ClsBackgroundGridItem>" + NwLn;
            X = X + @"  </Items>" + NwLn;
            X = X + @"</ClsBackgroundGrid>";
            // Unlike the JSON text, the last line gets no trailing line break; it is then assigned
            // and the map repainted.
            SylazoGridMap1.BackgroundMapXML = X;
            SylazoGridMap1.Redraw();
        }

        /// <summary>
        /// Fills a 5 by 5 block of titled cells, marks four of them with corner notes, and adds one
        /// cell built as a separate object. Dragging is switched off first, so drag events do not
        /// paint cells over this block.
        /// </summary>
        private void CmdLoadCells_Click(object sender, EventArgs e)
        {
            SylazoGridMap1.DraggingActive = false;
            SylazoGridMap1.CellsTitleAlign = ContentAlignment.TopLeft;
            SylazoGridMap1.BackgroundImageLayout = ImageLayout.None;
            // x and y both run 1 to 5 inclusive, giving 25 cells from (1,1) to (5,5).
            for (int x = 1; x <= 5; x++)
            {
                for (int y = 1; y <= 5; y++)
                {
                    // String-ID overload of SetCell: ID and title are both "x,y", so for x=3, y=2
                    // both are "3,2".
                    SylazoGridMap1.SetCell(x.ToString() + "," + y.ToString(), x, y, x.ToString() + "," + y.ToString());
                    // GetCell(x, y) is called only after SetCell for the same position, so it
                    // reads the cell just set.
                    SylazoGridMap1.GetCell(x, y).CellBackColor = Color.White;
                    SylazoGridMap1.GetCell(x, y).CellForeColor = Color.Black;
                }
            }
            // Corner notes go on the four cells at (2,2), (4,2), (2,4) and (4,4), one per corner
            // position. Only (4,2) and (4,4) get an explicit CornerColor.
            SylazoGridMap1.GetCell(2, 2).CornerNote = true;
            SylazoGridMap1.GetCell(2, 2).CornerSize = 6;
            SylazoGridMap1.GetCell(2, 2).CornerPosition = ClsSylazoCell.EnumCornerPosition.LeftTop;

            SylazoGridMap1.GetCell(4, 2).CornerNote = true;
            SylazoGridMap1.GetCell(4, 2).CornerSize = 6;
            SylazoGridMap1.GetCell(4, 2).CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
            SylazoGridMap1.GetCell(4, 2).CornerColor = Color.Red;

            SylazoGridMap1.GetCell(2, 4).CornerNote = true;
            SylazoGridMap1.GetCell(2, 4).CornerSize = 6;
            SylazoGridMap1.GetCell(2, 4).CornerPosition = ClsSylazoCell.EnumCornerPosition.LeftBottom;

            SylazoGridMap1.GetCell(4, 4).CornerNote = true;
            SylazoGridMap1.GetCell(4, 4).CornerSize = 6;
            SylazoGridMap1.GetCell(4, 4).CornerPosition = ClsSylazoCell.EnumCornerPosition.RightBottom;
            SylazoGridMap1.GetCell(4, 4).CornerColor = Color.Green;

            // First repaint, showing the 5 by 5 block before the extra cell is added.
            SylazoGridMap1.Redraw();

            // Builds a cell object in full before placing it, as the other SetCell overload takes
            // a ready ClsSylazoCell with its position inside.
            ClsSylazoCell nCell = new ClsSylazoCell();
            nCell.CellX = 7;
            nCell.CellY = 4;
            nCell.ID = "myID";
            nCell.Title = "Obj";
            // Data holds any object; here it is the form itself, which shows that a cell can carry
            // a reference to caller data.
            nCell.Data = this;
            nCell.CellBackColor = Color.Bisque;
            nCell.CellForeColor = Color.Black;
            nCell.CornerNote = true;
            nCell.CornerSize = 7;
            nCell.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
            nCell.CornerColor = Color.Red;
            // Places the cell at (7,4) by the coordinates stored in it, then repaints a second
            // time.
            SylazoGridMap1.SetCell(nCell);
            SylazoGridMap1.Redraw();
        }

        private void CmdRemoveAll_Click(object sender, EventArgs e)
        {
            // Removes every cell; background rectangles and map settings are not touched here.
            SylazoGridMap1.RemoveAllCells();
        }

        /// <summary>
        /// Gives nine cells the 16 by 16 image from PicBgCell, each with the alignment that matches
        /// its place in a 3 by 3 pattern. Top row y=1 uses Top*, middle y=3 uses Middle*, bottom
        /// y=5 uses Bottom*. Columns x=1, 3, 5 go Left, Center, Right.
        /// </summary>
        private void CmdBackgroungCell_Click(object sender, EventArgs e)
        {
            // Every position is checked for null first, so after Remove all cells, or before Load
            // some cells, the missing cells are skipped.
            if (SylazoGridMap1.GetCell(1, 1) != null)
            {
                // All nine cells are given the same Image instance from the picture box.
                SylazoGridMap1.GetCell(1, 1).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(1, 1).CellBackgroundImagePosition = ContentAlignment.TopLeft;
            }
            if (SylazoGridMap1.GetCell(3, 1) != null)
            {
                SylazoGridMap1.GetCell(3, 1).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(3, 1).CellBackgroundImagePosition = ContentAlignment.TopCenter;
            }
            if (SylazoGridMap1.GetCell(5, 1) != null)
            {
                SylazoGridMap1.GetCell(5, 1).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(5, 1).CellBackgroundImagePosition = ContentAlignment.TopRight;
            }
            if (SylazoGridMap1.GetCell(1, 3) != null)
            {
                SylazoGridMap1.GetCell(1, 3).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(1, 3).CellBackgroundImagePosition = ContentAlignment.MiddleLeft;
            }
            if (SylazoGridMap1.GetCell(3, 3) != null)
            {
                SylazoGridMap1.GetCell(3, 3).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(3, 3).CellBackgroundImagePosition = ContentAlignment.MiddleCenter;
            }
            if (SylazoGridMap1.GetCell(5, 3) != null)
            {
                SylazoGridMap1.GetCell(5, 3).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(5, 3).CellBackgroundImagePosition = ContentAlignment.MiddleRight;
            }
            if (SylazoGridMap1.GetCell(1, 5) != null)
            {
                SylazoGridMap1.GetCell(1, 5).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(1, 5).CellBackgroundImagePosition = ContentAlignment.BottomLeft;
            }
            if (SylazoGridMap1.GetCell(3, 5) != null)
            {
                SylazoGridMap1.GetCell(3, 5).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(3, 5).CellBackgroundImagePosition = ContentAlignment.BottomCenter;
            }
            if (SylazoGridMap1.GetCell(5, 5) != null)
            {
                SylazoGridMap1.GetCell(5, 5).CellBackgroundImage = this.PicBgCell.Image;
                SylazoGridMap1.GetCell(5, 5).CellBackgroundImagePosition = ContentAlignment.BottomRight;
            }
            SylazoGridMap1.Redraw();

        }

        /// <summary>
        /// Handles the grid's Open event by setting its four License properties, which the designer
        /// leaves null.
        /// </summary>
        private void SylazoGridMap1_Open(object sender, EventArgs e)
        {
            SylazoGridMap1.LicenseName = "Your Name";
            SylazoGridMap1.LicenseAddress = "Your Address";
            SylazoGridMap1.LicenseCity = "Your City";
            SylazoGridMap1.LicenseCode = "XXXXXX-XXXXXX-XXXXXX-XXXXXX";
        }

        /// <summary>
        /// Builds a 29 by 20 map with a JSON background and 72 coloured cells. Existing cells are
        /// removed first, so cells from an earlier layout outside this grid do not remain.
        /// </summary>
        private void CmdBeach_Click(object sender, EventArgs e)
        {

            SylazoGridMap1.RemoveAllCells();
            SylazoGridMap1.CellsTitleAlign = ContentAlignment.TopLeft;
            SylazoGridMap1.MapBackColor = Color.Beige;
            SylazoGridMap1.ForeColor = Color.Black;
            // Font(FontFamily, float) takes the size in points, so the cell titles use the form's
            // font family at 7 pt.
            Font myFont = new Font(this.Font.FontFamily, 7);
            SylazoGridMap1.CellsFont = myFont;

            // 29 columns by 25 px give 725 px of width, and 20 rows by 25 px give 500 px of
            // height.
            SylazoGridMap1.TotalCellsX = 29;
            SylazoGridMap1.TotalCellsY = 20;
            SylazoGridMap1.CellWidth = 25;
            SylazoGridMap1.CellHeight = 25;

            string J = "";
            J = J + "{" + NwLn;
            J = J + "  \"Type\": \"BackGroundMap\"," + NwLn;
            J = J + "  \"Items\": [" + NwLn;
            // Eight rectangles: three in #C1F0FE across rows 1 to 3, four in #E0E6E6, and one in
            // #A97735 that lies inside the last #E0E6E6 block.
            J = J + "    {\"IniPosX\": 1, \"IniPosY\": 1,  \"EndPosX\": 29,  \"EndPosY\": 2,  \"BackColorHTML\": \"#C1F0FE\"}," + NwLn;
            J = J + "    {\"IniPosX\": 10, \"IniPosY\": 3,  \"EndPosX\": 15, \"EndPosY\": 3,  \"BackColorHTML\": \"#C1F0FE\"}," + NwLn;
            J = J + "    {\"IniPosX\": 25, \"IniPosY\": 3,  \"EndPosX\": 29, \"EndPosY\": 3,  \"BackColorHTML\": \"#C1F0FE\"}," + NwLn;

            J = J + "    {\"IniPosX\": 10, \"IniPosY\": 7, \"EndPosX\": 11, \"EndPosY\": 20, \"BackColorHTML\": \"#E0E6E6\"}," + NwLn;
            J = J + "    {\"IniPosX\": 19, \"IniPosY\": 7, \"EndPosX\": 20, \"EndPosY\": 20, \"BackColorHTML\": \"#E0E6E6\"}," + NwLn;
            J = J + "    {\"IniPosX\": 1, \"IniPosY\": 19, \"EndPosX\": 29, \"EndPosY\": 20, \"BackColorHTML\": \"#E0E6E6\"}," + NwLn;
            J = J + "    {\"IniPosX\": 10, \"IniPosY\": 15, \"EndPosX\": 20, \"EndPosY\": 20, \"BackColorHTML\": \"#E0E6E6\"}," + NwLn;
            J = J + "    {\"IniPosX\": 12, \"IniPosY\": 17, \"EndPosX\": 18, \"EndPosY\": 20, \"BackColorHTML\": \"#A97735\"}" + NwLn;
            J = J + "  ]" + NwLn;
            J = J + "}" + NwLn;
            // Background is assigned without Redraw here; the single Redraw at the end covers it
            // and all the cells.
            SylazoGridMap1.BackgroundMapJSON = J;

            // The two colours are mixed by hand per cell below; no pattern in the code picks them.
            Color myColor1 = Color.IndianRed;
            Color myColor2 = Color.LightGreen;
            // Integer-ID overload of SetCell(id, x, y, title) returns the placed cell, so its
            // colour can be set on the same line. Here ID 1 sits at (2,17) with title "1".
            SylazoGridMap1.SetCell(1, 2, 17, "1").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(2, 4, 17, "2").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(3, 6, 17, "3").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(4, 8, 17, "4").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(5, 2, 15, "5").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(6, 4, 15, "6").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(7, 6, 15, "7").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(8, 8, 15, "8").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(9, 2, 13, "9").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(10, 4, 13, "10").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(11, 6, 13, "11").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(12, 8, 13, "12").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(13, 2, 11, "13").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(14, 4, 11, "14").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(15, 6, 11, "15").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(16, 8, 11, "16").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(17, 2, 9, "17").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(18, 4, 9, "18").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(19, 6, 9, "19").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(20, 8, 9, "20").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(21, 2, 7, "21").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(22, 4, 7, "22").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(23, 6, 7, "23").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(24, 8, 7, "24").CellBackColor = myColor2;

            // IDs 25 to 60 fill two more blocks: x 13 to 17 with y 7 to 13, and x 22 to 28 with y
            // 7 to 17, stepping two cells at a time.
            SylazoGridMap1.SetCell(25, 13, 7, "25").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(26, 15, 7, "26").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(27, 17, 7, "27").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(28, 13, 9, "28").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(29, 15, 9, "29").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(30, 17, 9, "30").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(31, 13, 11, "31").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(32, 15, 11, "32").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(33, 17, 11, "33").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(34, 13, 13, "34").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(35, 15, 13, "35").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(36, 17, 13, "36").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(37, 22, 17, "37").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(38, 24, 17, "38").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(39, 26, 17, "39").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(40, 28, 17, "40").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(41, 22, 15, "41").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(42, 24, 15, "42").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(43, 26, 15, "43").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(44, 28, 15, "44").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(45, 22, 13, "45").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(46, 24, 13, "46").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(47, 26, 13, "47").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(48, 28, 13, "48").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(49, 22, 11, "49").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(50, 24, 11, "50").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(51, 26, 11, "51").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(52, 28, 11, "52").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(53, 22, 9, "53").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(54, 24, 9, "54").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(55, 26, 9, "55").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(56, 28, 9, "56").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(57, 22, 7, "57").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(58, 24, 7, "58").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(59, 26, 7, "59").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(60, 28, 7, "60").CellBackColor = myColor2;

            // IDs 61 to 72 are on row 5 and their titles end in "s"; the IDs themselves stay plain
            // integers.
            SylazoGridMap1.SetCell(61, 3, 5, "61s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(62, 5, 5, "62s").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(63, 7, 5, "63s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(64, 9, 5, "64s").CellBackColor = myColor2;

            SylazoGridMap1.SetCell(65, 12, 5, "65s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(66, 14, 5, "66s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(67, 16, 5, "67s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(68, 18, 5, "68s").CellBackColor = myColor2;

            SylazoGridMap1.SetCell(69, 21, 5, "69s").CellBackColor = myColor2;
            SylazoGridMap1.SetCell(70, 23, 5, "70s").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(71, 25, 5, "71s").CellBackColor = myColor1;
            SylazoGridMap1.SetCell(72, 27, 5, "72s").CellBackColor = myColor1;

            SylazoGridMap1.Redraw();

        }

        /// <summary>
        /// Single Random shared by RandomColor and CmdLoadBeachImage_Click, so each call draws a
        /// new value from the same sequence.
        /// </summary>
        Random rnd = new Random();
        /// <summary>
        /// Turns dragging on; while it is on, the Dragging event paints cells through
        /// SylazoGridMap1_Dragging.
        /// </summary>
        private void CmdActiveDragging_Click(object sender, EventArgs e)
        {
            SylazoGridMap1.DraggingActive = true;
        }

        /// <summary>
        /// Turns dragging off, so SylazoGridMap1_Dragging is not raised and drag-painted cells
        /// stop.
        /// </summary>
        private void CmdDeactiveDragging_Click(object sender, EventArgs e)
        {
            SylazoGridMap1.DraggingActive = false;
        }

        /// <summary>
        /// Tile map of 51 two-letter codes, one per cell on a 12 by 8 grid (480 by 320 px at 40 px
        /// per cell), each with a random colour.
        /// </summary>
        private void CmdLoadUSA_Click(object sender, EventArgs e)
        {
            SylazoGridMap1.TotalCellsX = 12;
            SylazoGridMap1.TotalCellsY = 8;
            SylazoGridMap1.CellWidth = 40;
            SylazoGridMap1.CellHeight = 40;
            // Cells, background image and both background strings are cleared, so nothing from the
            // beach layouts or the JSON and XML buttons remains.
            SylazoGridMap1.RemoveAllCells();
            SylazoGridMap1.MapBackgroundImage = null;
            SylazoGridMap1.MapBackColor = Color.Azure;
            SylazoGridMap1.MapBorderColor = Color.Silver;
            SylazoGridMap1.ForeColor = Color.Black;
            // Empty strings clear both background definitions; the designer also starts them as
            // empty.
            SylazoGridMap1.BackgroundMapJSON = "";
            SylazoGridMap1.BackgroundMapXML = "";
            SylazoGridMap1.CellsTitleAlign = ContentAlignment.MiddleCenter;
            // Title font is the form's family at 12 pt italic, and titles are centred in the 40 px
            // cells.
            Font myFont = new Font(this.Font.FontFamily, 12, FontStyle.Italic);
            SylazoGridMap1.CellsFont = myFont;
            // Arguments are ID, column, row and title; IDs run 1 to 51 in the order written and
            // rows go top to bottom, 1 to 8.
            SylazoGridMap1.SetCell(1, 1, 1, "AK").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(2, 12, 1, "ME").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(3, 11, 2, "VT").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(4, 12, 2, "NH").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(5, 2, 3, "WA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(6, 3, 3, "ID").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(7, 4, 3, "MT").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(8, 5, 3, "ND").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(9, 6, 3, "MN").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(10, 7, 3, "IL").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(11, 8, 3, "WI").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(12, 9, 3, "MI").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(13, 10, 3, "NY").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(14, 11, 3, "RI").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(15, 12, 3, "MA").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(16, 2, 4, "OR").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(17, 3, 4, "NV").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(18, 4, 4, "WY").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(19, 5, 4, "SD").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(20, 6, 4, "IA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(21, 7, 4, "IN").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(22, 8, 4, "OH").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(23, 9, 4, "PA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(24, 10, 4, "NJ").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(25, 11, 4, "CT").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(26, 2, 5, "CA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(27, 3, 5, "UT").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(28, 4, 5, "CO").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(29, 5, 5, "NE").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(30, 6, 5, "MO").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(31, 7, 5, "KY").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(32, 8, 5, "WV").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(33, 9, 5, "VA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(34, 10, 5, "MD").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(35, 11, 5, "DE").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(36, 3, 6, "AZ").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(37, 4, 6, "NM").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(38, 5, 6, "KS").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(39, 6, 6, "AR").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(40, 7, 6, "TN").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(41, 8, 6, "NC").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(42, 9, 6, "SC").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(43, 10, 6, "DC").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(44, 5, 7, "OK").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(45, 6, 7, "LA").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(46, 7, 7, "MS").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(47, 8, 7, "AL").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(48, 9, 7, "GA").CellBackColor = RandomColor();

            SylazoGridMap1.SetCell(49, 1, 8, "HI").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(50, 5, 8, "TX").CellBackColor = RandomColor();
            SylazoGridMap1.SetCell(51, 10, 8, "FL").CellBackColor = RandomColor();

            SylazoGridMap1.Redraw();
        }

        /// <summary>
        /// Random opaque colour used for each state cell in CmdLoadUSA_Click.
        /// </summary>
        private Color RandomColor()
        {
            // Alpha is fixed at 255. Next(255) excludes its upper bound, so each colour channel
            // runs from 0 to 254.
            return Color.FromArgb(255, rnd.Next(255), rnd.Next(255), rnd.Next(255));
        }

        /// <summary>
        /// Beach layout over a bitmap: 138 numbered cells with pictures and green corner marks,
        /// then random red and yellow marks on some of the first 80.
        /// </summary>
        private void CmdLoadBeachImage_Click(object sender, EventArgs e)
        {
            // Images are read from the project's resources; one image is reused by many cells
            // below.
            Image bg = Properties.Resources.imgBeach;
            Image obj1 = Properties.Resources.imgPosAzure;
            Image obj2 = Properties.Resources.imgPosYellow;
            Image obj3 = Properties.Resources.imgLettino;

            // 28 columns by 35 px give 980 px of width, and 19 rows by 35 px give 665 px of
            // height.
            SylazoGridMap1.TotalCellsX = 28;
            SylazoGridMap1.TotalCellsY = 19;
            SylazoGridMap1.CellWidth = 35;
            SylazoGridMap1.CellHeight = 35;
            SylazoGridMap1.RemoveAllCells();
            // The bitmap is set after RemoveAllCells and replaces any colour-only background look;
            // CmdLoadUSA_Click sets it back to null.
            SylazoGridMap1.MapBackgroundImage = bg;
            SylazoGridMap1.ForeColor = Color.Black;
            SylazoGridMap1.CellsTitleAlign = ContentAlignment.TopLeft;
            Font myFont = new Font(this.Font.FontFamily, 8);
            SylazoGridMap1.CellsFont = myFont;

            string J = "";
            J = J + "{" + NwLn;
            J = J + "  \"Type\": \"BackGroundMap\"," + NwLn;
            J = J + "  \"Items\": [" + NwLn;
            // Two rectangles: the whole bottom row, y 19, in #dddddd, and a #A97735 block from
            // (16,17) to (27,18).
            J = J + "    {\"IniPosX\": 1, \"IniPosY\": 19,  \"EndPosX\": 28,  \"EndPosY\": 19,  \"BackColorHTML\": \"#dddddd\"}," + NwLn;
            J = J + "    {\"IniPosX\": 16, \"IniPosY\": 17, \"EndPosX\": 27, \"EndPosY\": 18, \"BackColorHTML\": \"#A97735\"}" + NwLn;
            J = J + "  ]" + NwLn;
            J = J + "}" + NwLn;
            SylazoGridMap1.BackgroundMapJSON = J;

            // Alpha 180 of 255 makes the three corner colours partly see-through; the item colours
            // come first and the cell colour last.
            Color CornerItem2Color = Color.FromArgb(180, 200, 200, 0);
            Color CornerItem1Color = Color.FromArgb(180, 200, 0, 0);
            Color CornerCellColor = Color.FromArgb(180, 0, 200, 0);
            int CornerSize = 12;
            ClsSylazoCell c;
            //Celle per stabilimento
            int s = 0;
            // s counts up across all three loops and becomes both the integer ID and the title, so
            // IDs run 1 to 138 with no gaps.
            int y = 0;
            int x = 0;
            // Rows 5 to 17 (13 rows) by columns 2, 4, 6, 8, 10, 12 (6 columns) give 78 cells, IDs
            // 1 to 78.
            for (y = 5; y <= 17; y++)
            {
                for (x = 2; x <= 12; x = x + 2)
                {
                    s = s + 1;
                    c = SylazoGridMap1.SetCell(s, x, y, s.ToString());
                    // Alpha 0 makes the cell back colour fully transparent, and the cell's own
                    // image is placed at its bottom-right.
                    c.CellBackColor = Color.FromArgb(0, 0, 0, 0);
                    c.CellBackgroundImage = obj1;
                    c.CellBackgroundImagePosition = ContentAlignment.BottomRight;
                    c.CornerNote = true;
                    c.CornerColor = CornerCellColor;
                    c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
                    c.CornerSize = CornerSize;
                }
            }

            // Rows 6 and 7 by columns 16 to 21 give 12 cells, IDs 79 to 90, with the obj3 image.
            for (y = 6; y <= 7; y++)
            {
                for (x = 16; x <= 21; x++)
                {
                    s = s + 1;
                    c = SylazoGridMap1.SetCell(s, x, y, s.ToString());
                    c.CellBackColor = Color.FromArgb(0, 0, 0, 0);
                    c.CellBackgroundImage = obj3;
                    c.CellBackgroundImagePosition = ContentAlignment.BottomRight;
                    c.CornerNote = true;
                    c.CornerColor = CornerCellColor;
                    c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
                    c.CornerSize = CornerSize;
                }
            }

            // Rows 9, 11, 13 and 15 by columns 16 to 27 give 48 cells, IDs 91 to 138, with the
            // obj2 image.
            for (y = 9; y <= 15; y = y + 2)
            {
                for (x = 16; x <= 27; x++)
                {
                    s = s + 1;
                    c = SylazoGridMap1.SetCell(s, x, y, s.ToString());
                    c.CellBackColor = Color.FromArgb(0, 0, 0, 0);
                    c.CellBackgroundImage = obj2;
                    c.CellBackgroundImagePosition = ContentAlignment.BottomRight;
                    c.CornerNote = true;
                    c.CornerColor = CornerCellColor;
                    c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
                    c.CornerSize = CornerSize;
                }
            }

            int i = 0;
            //Persone acquistate
            for (i = 1; i <= 50; i++)
            {
                // Next(80) returns 0 to 79, so P runs 1 to 80: IDs 1 to 78 from the first loop and
                // 79 and 80 from the second. A P drawn twice only sets the same corner again.
                int P = rnd.Next(80) + 1;
                c = SylazoGridMap1.GetCell(P);
                // Overwrites the green corner set in the loops with CornerItem1Color; size and
                // position stay the same.
                c.CornerNote = true;
                c.CornerColor = CornerItem1Color;
                c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
                c.CornerSize = CornerSize;
            }

            //Persone prenotate
            for (i = 1; i <= 20; i++)
            {
                // Same range of 1 to 80 as above, drawn again from the shared rnd.
                int P = rnd.Next(80) + 1;
                c = SylazoGridMap1.GetCell(P);
                c.CornerNote = true;
                // This loop runs after the first, so a cell picked by both ends with
                // CornerItem2Color.
                c.CornerColor = CornerItem2Color;
                c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
                c.CornerSize = CornerSize;

            }

            // One repaint after all cells, corners and the background are set.
            SylazoGridMap1.Redraw();

        }

        /// <summary>
        /// Shows the clicked cell's grid position and the mouse position in txtCellInfo.
        /// </summary>
        private void SylazoGridMap1_CellClick(object sender, EventArgs e)
        {
            // The handler signature uses plain EventArgs, so the args are cast; if they are not
            // SylazoCellsEventArgs the handler returns without changing anything.
            SylazoCellsEventArgs E = e as SylazoCellsEventArgs;
            if (E == null) return;
            string s = "";
            // For a click on cell (3,4) at mouse (75,100) the text is "Cell: (X:3,Y:4) - Mouse:
            // (X:75,Y:100)".
            s = s + "Cell: (X:" + E.CellX.ToString() + ",Y:" + E.CellY.ToString() + ")";
            s = s + " - ";
            s = s + "Mouse: (X:" + E.MouseX.ToString() + ",Y:" + E.MouseY.ToString() + ")";
            txtCellInfo.Text = s;
        }

        /// <summary>
        /// On double-click, places a yellow cell with a red top-left corner at the clicked position
        /// and repaints.
        /// </summary>
        private void SylazoGridMap1_CellDoubleClick(object sender, EventArgs e)
        {
            SylazoCellsEventArgs E = e as SylazoCellsEventArgs;
            if (E == null) return;
            ClsSylazoCell c = new ClsSylazoCell();
            // The ID and title take the same "x,y" form as the cells from CmdLoadCells_Click, e.g.
            // "3,2".
            c.ID = E.CellX.ToString() + "," + E.CellY.ToString();
            c.CellX = E.CellX;
            c.CellY = E.CellY;
            c.CellBackColor = Color.Yellow;
            c.CornerNote = true;
            c.CornerPosition = ClsSylazoCell.EnumCornerPosition.LeftTop;
            c.CornerColor = Color.Red;
            c.Title = E.CellX.ToString() + "," + E.CellY.ToString();
            c.CornerSize = 10;
            // SetCell takes the position from c.CellX and c.CellY; Redraw then shows the new cell.
            SylazoGridMap1.SetCell(c);
            SylazoGridMap1.Redraw();
        }

        /// <summary>
        /// Raised while dragging is active; paints each cell the pointer passes over, with the same
        /// build as the double-click handler but with other styling.
        /// </summary>
        private void SylazoGridMap1_Dragging(object sender, EventArgs e)
        {
            SylazoCellsEventArgs E = e as SylazoCellsEventArgs;
            if (E == null) return;
            ClsSylazoCell c = new ClsSylazoCell();
            c.ID = E.CellX.ToString() + "," + E.CellY.ToString();
            c.CellX = E.CellX;
            c.CellY = E.CellY;
            // GreenYellow back colour and a size-12 white top-right corner set drag-painted cells
            // apart from double-clicked ones.
            c.CellBackColor = Color.GreenYellow;
            c.CornerNote = true;
            c.CornerPosition = ClsSylazoCell.EnumCornerPosition.RightTop;
            c.CornerColor = Color.White;
            c.Title = E.CellX.ToString() + "," + E.CellY.ToString();
            c.CornerSize = 12;
            SylazoGridMap1.SetCell(c);
            SylazoGridMap1.Redraw();
        }
    }
}
