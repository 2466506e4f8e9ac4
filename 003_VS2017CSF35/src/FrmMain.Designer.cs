namespace VS2017CSF35
{
    partial class FrmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmMain));
            this.SylazoGridMap1 = new VSGridMapF35.SylazoGridMap();
            this.CmdLoadBeachImage = new System.Windows.Forms.Button();
            this.CmdLoadUSA = new System.Windows.Forms.Button();
            this.CmdDeactiveDragging = new System.Windows.Forms.Button();
            this.CmdActiveDragging = new System.Windows.Forms.Button();
            this.CmdBeach = new System.Windows.Forms.Button();
            this.PicBgCell = new System.Windows.Forms.PictureBox();
            this.CmdBackgroungCell = new System.Windows.Forms.Button();
            this.CmdRemoveAll = new System.Windows.Forms.Button();
            this.CmdLoadCells = new System.Windows.Forms.Button();
            this.CmdLoadXML = new System.Windows.Forms.Button();
            this.CmdLoadJSON = new System.Windows.Forms.Button();
            this.txtCellInfo = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.PicBgCell)).BeginInit();
            this.SuspendLayout();
            // 
            // SylazoGridMap1
            // 
            this.SylazoGridMap1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.SylazoGridMap1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.SylazoGridMap1.BackgroundMapJSON = "";
            this.SylazoGridMap1.BackgroundMapXML = "";
            this.SylazoGridMap1.CellHeight = 30;
            this.SylazoGridMap1.CellsFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.SylazoGridMap1.CellsTitleAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.SylazoGridMap1.CellWidth = 30;
            this.SylazoGridMap1.ContentBackColor = System.Drawing.SystemColors.Control;
            this.SylazoGridMap1.DraggingActive = true;
            this.SylazoGridMap1.LicenseAddress = null;
            this.SylazoGridMap1.LicenseCity = null;
            this.SylazoGridMap1.LicenseCode = null;
            this.SylazoGridMap1.LicenseName = null;
            this.SylazoGridMap1.Location = new System.Drawing.Point(12, 12);
            this.SylazoGridMap1.MapBackColor = System.Drawing.Color.White;
            this.SylazoGridMap1.MapBackgroundImage = null;
            this.SylazoGridMap1.MapBackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.SylazoGridMap1.MapBorderColor = System.Drawing.Color.Silver;
            this.SylazoGridMap1.Name = "SylazoGridMap1";
            this.SylazoGridMap1.Size = new System.Drawing.Size(527, 487);
            this.SylazoGridMap1.TabIndex = 0;
            this.SylazoGridMap1.TotalCellsX = 50;
            this.SylazoGridMap1.TotalCellsY = 50;
            this.SylazoGridMap1.ViewCellsTitle = true;
            this.SylazoGridMap1.CellDoubleClick += new VSGridMapF35.SylazoGridMap.CellDoubleClickEventHandler(this.SylazoGridMap1_CellDoubleClick);
            this.SylazoGridMap1.CellClick += new VSGridMapF35.SylazoGridMap.CellClickEventHandler(this.SylazoGridMap1_CellClick);
            this.SylazoGridMap1.Dragging += new VSGridMapF35.SylazoGridMap.DraggingEventHandler(this.SylazoGridMap1_Dragging);
            this.SylazoGridMap1.Open += new VSGridMapF35.SylazoGridMap.OpenEventHandler(this.SylazoGridMap1_Open);
            // 
            // CmdLoadBeachImage
            // 
            this.CmdLoadBeachImage.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdLoadBeachImage.Location = new System.Drawing.Point(545, 290);
            this.CmdLoadBeachImage.Name = "CmdLoadBeachImage";
            this.CmdLoadBeachImage.Size = new System.Drawing.Size(177, 23);
            this.CmdLoadBeachImage.TabIndex = 46;
            this.CmdLoadBeachImage.Text = "Load Beach Image";
            this.CmdLoadBeachImage.UseVisualStyleBackColor = true;
            this.CmdLoadBeachImage.Click += new System.EventHandler(this.CmdLoadBeachImage_Click);
            // 
            // CmdLoadUSA
            // 
            this.CmdLoadUSA.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdLoadUSA.Location = new System.Drawing.Point(545, 261);
            this.CmdLoadUSA.Name = "CmdLoadUSA";
            this.CmdLoadUSA.Size = new System.Drawing.Size(177, 23);
            this.CmdLoadUSA.TabIndex = 45;
            this.CmdLoadUSA.Text = "Load USA Map";
            this.CmdLoadUSA.UseVisualStyleBackColor = true;
            this.CmdLoadUSA.Click += new System.EventHandler(this.CmdLoadUSA_Click);
            // 
            // CmdDeactiveDragging
            // 
            this.CmdDeactiveDragging.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdDeactiveDragging.Location = new System.Drawing.Point(545, 232);
            this.CmdDeactiveDragging.Name = "CmdDeactiveDragging";
            this.CmdDeactiveDragging.Size = new System.Drawing.Size(177, 23);
            this.CmdDeactiveDragging.TabIndex = 44;
            this.CmdDeactiveDragging.Text = "Deactive Dragging";
            this.CmdDeactiveDragging.UseVisualStyleBackColor = true;
            this.CmdDeactiveDragging.Click += new System.EventHandler(this.CmdDeactiveDragging_Click);
            // 
            // CmdActiveDragging
            // 
            this.CmdActiveDragging.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdActiveDragging.Location = new System.Drawing.Point(545, 203);
            this.CmdActiveDragging.Name = "CmdActiveDragging";
            this.CmdActiveDragging.Size = new System.Drawing.Size(177, 23);
            this.CmdActiveDragging.TabIndex = 43;
            this.CmdActiveDragging.Text = "Active Dragging";
            this.CmdActiveDragging.UseVisualStyleBackColor = true;
            this.CmdActiveDragging.Click += new System.EventHandler(this.CmdActiveDragging_Click);
            // 
            // CmdBeach
            // 
            this.CmdBeach.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdBeach.Location = new System.Drawing.Point(545, 174);
            this.CmdBeach.Name = "CmdBeach";
            this.CmdBeach.Size = new System.Drawing.Size(177, 23);
            this.CmdBeach.TabIndex = 42;
            this.CmdBeach.Text = "Load Beach Map";
            this.CmdBeach.UseVisualStyleBackColor = true;
            this.CmdBeach.Click += new System.EventHandler(this.CmdBeach_Click);
            // 
            // PicBgCell
            // 
            this.PicBgCell.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.PicBgCell.Image = ((System.Drawing.Image)(resources.GetObject("PicBgCell.Image")));
            this.PicBgCell.Location = new System.Drawing.Point(545, 155);
            this.PicBgCell.Margin = new System.Windows.Forms.Padding(0);
            this.PicBgCell.Name = "PicBgCell";
            this.PicBgCell.Size = new System.Drawing.Size(16, 16);
            this.PicBgCell.TabIndex = 41;
            this.PicBgCell.TabStop = false;
            // 
            // CmdBackgroungCell
            // 
            this.CmdBackgroungCell.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdBackgroungCell.Location = new System.Drawing.Point(545, 129);
            this.CmdBackgroungCell.Name = "CmdBackgroungCell";
            this.CmdBackgroungCell.Size = new System.Drawing.Size(177, 23);
            this.CmdBackgroungCell.TabIndex = 40;
            this.CmdBackgroungCell.Text = "Load cell background image";
            this.CmdBackgroungCell.UseVisualStyleBackColor = true;
            this.CmdBackgroungCell.Click += new System.EventHandler(this.CmdBackgroungCell_Click);
            // 
            // CmdRemoveAll
            // 
            this.CmdRemoveAll.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdRemoveAll.Location = new System.Drawing.Point(545, 100);
            this.CmdRemoveAll.Name = "CmdRemoveAll";
            this.CmdRemoveAll.Size = new System.Drawing.Size(177, 23);
            this.CmdRemoveAll.TabIndex = 39;
            this.CmdRemoveAll.Text = "Remove all cells";
            this.CmdRemoveAll.UseVisualStyleBackColor = true;
            this.CmdRemoveAll.Click += new System.EventHandler(this.CmdRemoveAll_Click);
            // 
            // CmdLoadCells
            // 
            this.CmdLoadCells.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdLoadCells.Location = new System.Drawing.Point(545, 71);
            this.CmdLoadCells.Name = "CmdLoadCells";
            this.CmdLoadCells.Size = new System.Drawing.Size(177, 23);
            this.CmdLoadCells.TabIndex = 38;
            this.CmdLoadCells.Text = "Load some cells";
            this.CmdLoadCells.UseVisualStyleBackColor = true;
            this.CmdLoadCells.Click += new System.EventHandler(this.CmdLoadCells_Click);
            // 
            // CmdLoadXML
            // 
            this.CmdLoadXML.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdLoadXML.Location = new System.Drawing.Point(545, 42);
            this.CmdLoadXML.Name = "CmdLoadXML";
            this.CmdLoadXML.Size = new System.Drawing.Size(177, 23);
            this.CmdLoadXML.TabIndex = 37;
            this.CmdLoadXML.Text = "Load XML Background";
            this.CmdLoadXML.UseVisualStyleBackColor = true;
            this.CmdLoadXML.Click += new System.EventHandler(this.CmdLoadXML_Click);
            // 
            // CmdLoadJSON
            // 
            this.CmdLoadJSON.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CmdLoadJSON.Location = new System.Drawing.Point(545, 12);
            this.CmdLoadJSON.Name = "CmdLoadJSON";
            this.CmdLoadJSON.Size = new System.Drawing.Size(177, 23);
            this.CmdLoadJSON.TabIndex = 36;
            this.CmdLoadJSON.Text = "Load JSON Background";
            this.CmdLoadJSON.UseVisualStyleBackColor = true;
            this.CmdLoadJSON.Click += new System.EventHandler(this.CmdLoadJSON_Click);
            // 
            // txtCellInfo
            // 
            this.txtCellInfo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.txtCellInfo.Location = new System.Drawing.Point(545, 479);
            this.txtCellInfo.Name = "txtCellInfo";
            this.txtCellInfo.Size = new System.Drawing.Size(177, 20);
            this.txtCellInfo.TabIndex = 47;
            // 
            // FrmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(734, 511);
            this.Controls.Add(this.txtCellInfo);
            this.Controls.Add(this.CmdLoadBeachImage);
            this.Controls.Add(this.CmdLoadUSA);
            this.Controls.Add(this.CmdDeactiveDragging);
            this.Controls.Add(this.CmdActiveDragging);
            this.Controls.Add(this.CmdBeach);
            this.Controls.Add(this.PicBgCell);
            this.Controls.Add(this.CmdBackgroungCell);
            this.Controls.Add(this.CmdRemoveAll);
            this.Controls.Add(this.CmdLoadCells);
            this.Controls.Add(this.CmdLoadXML);
            this.Controls.Add(this.CmdLoadJSON);
            this.Controls.Add(this.SylazoGridMap1);
            this.Name = "FrmMain";
            this.Text = "VS GridMap Example";
            this.Load += new System.EventHandler(this.FrmMain_Load);
            ((System.ComponentModel.ISupportInitialize)(this.PicBgCell)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private VSGridMapF35.SylazoGridMap SylazoGridMap1;
        internal System.Windows.Forms.Button CmdLoadBeachImage;
        internal System.Windows.Forms.Button CmdLoadUSA;
        internal System.Windows.Forms.Button CmdDeactiveDragging;
        internal System.Windows.Forms.Button CmdActiveDragging;
        internal System.Windows.Forms.Button CmdBeach;
        internal System.Windows.Forms.PictureBox PicBgCell;
        internal System.Windows.Forms.Button CmdBackgroungCell;
        internal System.Windows.Forms.Button CmdRemoveAll;
        internal System.Windows.Forms.Button CmdLoadCells;
        internal System.Windows.Forms.Button CmdLoadXML;
        internal System.Windows.Forms.Button CmdLoadJSON;
        internal System.Windows.Forms.TextBox txtCellInfo;
    }
}
