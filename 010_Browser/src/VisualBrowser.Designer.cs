using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.Drawing;

namespace Browser {
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class VisualBrowser : Form {
        /// <summary>
        /// Handlers are attached before InitializeComponent, so VisualBrowser_Load always runs after every
        /// control exists and the WithEvents-style properties have wired their events.
        /// </summary>
        public VisualBrowser()
        {
            Load += new EventHandler(VisualBrowser_Load);
            Resize += new EventHandler(VisualBrowser_Resize);
            // Thumbnails are reused from the on-disk cache unless this is set;
            // ReloadThumbnailsToolStripMenuItem_Click sets it only for the length of one
            // repopulate.
            RefreshTheThumbs = false;
            InitializeComponent();
        }

        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // The base Dispose runs in finally, so the form is still released if disposing the
            // component list throws.
            try {
                if (disposing && components != null) {
                    components.Dispose();
                }
            }
            finally {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(VisualBrowser));
            ListViewGroup ListViewGroup1 = new ListViewGroup("Folders", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup2 = new ListViewGroup("Bmp", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup3 = new ListViewGroup("Gif", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup4 = new ListViewGroup("Jpg", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup5 = new ListViewGroup("Xif", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup6 = new ListViewGroup("Png", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup7 = new ListViewGroup("Tif", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup8 = new ListViewGroup("tga", HorizontalAlignment.Left);
            ListViewGroup ListViewGroup9 = new ListViewGroup("Volumes", HorizontalAlignment.Left);
            ToolStripContainer1 = new ToolStripContainer();
            StatusStrip1 = new StatusStrip();
            SplitContainer1 = new SplitContainer();
            TableLayoutPanel1 = new TableLayoutPanel();
            PictureBox2 = new PictureBox();
            Panel1 = new Panel();
            PictureBox9 = new PictureBox();
            LinkLabel7 = new LinkLabel();
            Button1 = new Button();
            PictureBox4 = new PictureBox();
            LinkLabel2 = new LinkLabel();
            PictureBox3 = new PictureBox();
            LinkLabel1 = new LinkLabel();
            Label1 = new Label();
            Panel2 = new Panel();
            Button3 = new Button();
            Label3 = new Label();
            Label4 = new Label();
            Panel3 = new Panel();
            Button2 = new Button();
            PictureBox8 = new PictureBox();
            LinkLabel6 = new LinkLabel();
            PictureBox7 = new PictureBox();
            LinkLabel5 = new LinkLabel();
            PictureBox5 = new PictureBox();
            LinkLabel3 = new LinkLabel();
            PictureBox6 = new PictureBox();
            LinkLabel4 = new LinkLabel();
            Label2 = new Label();
            PictureBox1 = new PictureBox();
            HardDriveImage = new PictureBox();
            CantLoadImage = new PictureBox();
            ListView1 = new ListView();
            ImageList1 = new ImageList(components);
            ImageList2 = new ImageList(components);
            ToolStrip2 = new ToolStrip();
            ToolStripDropDownButton2 = new ToolStripDropDownButton();
            AddCurrentPathAsFavoriteToolStripMenuItem = new ToolStripMenuItem();
            ToolStripSeparator6 = new ToolStripSeparator();
            ToolStrip1 = new ToolStrip();
            ToolStripLabel2 = new ToolStripLabel();
            ToolStripTextBox2 = new ToolStripTextBox();
            ToolStripButton2 = new ToolStripButton();
            ToolStripSeparator3 = new ToolStripSeparator();
            ToolStripDropDownButton1 = new ToolStripDropDownButton();
            LargeIconToolStripMenuItem1 = new ToolStripMenuItem();
            SmallIconToolStripMenuItem1 = new ToolStripMenuItem();
            TileToolStripMenuItem = new ToolStripMenuItem();
            SplitToolStripMenuItem = new ToolStripMenuItem();
            ToolStripSeparator4 = new ToolStripSeparator();
            ShowGroupsToolStripMenuItem1 = new ToolStripMenuItem();
            ToolStripSeparator5 = new ToolStripSeparator();
            ToolStripMenuItem1 = new ToolStripMenuItem();
            ReloadThumbnailsToolStripMenuItem = new ToolStripMenuItem();
            ToolStripLabel1 = new ToolStripLabel();
            ToolStripTextBox1 = new ToolStripTextBox();
            ToolStripButton1 = new ToolStripButton();
            ToolStripSeparator1 = new ToolStripSeparator();
            ToolStripSplitButton1 = new ToolStripDropDownButton();
            LargeIconToolStripMenuItem = new ToolStripMenuItem();
            SmallIconToolStripMenuItem = new ToolStripMenuItem();
            ListToolStripMenuItem = new ToolStripMenuItem();
            ListToolStripMenuItem1 = new ToolStripMenuItem();
            DetailsToolStripMenuItem = new ToolStripMenuItem();
            ToolStripSeparator2 = new ToolStripSeparator();
            ShowGroupsToolStripMenuItem = new ToolStripMenuItem();
            ToolTip1 = new ToolTip(components);
            ToolStripContainer1.BottomToolStripPanel.SuspendLayout();
            ToolStripContainer1.ContentPanel.SuspendLayout();
            ToolStripContainer1.TopToolStripPanel.SuspendLayout();
            ToolStripContainer1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).BeginInit();
            SplitContainer1.Panel1.SuspendLayout();
            SplitContainer1.Panel2.SuspendLayout();
            SplitContainer1.SuspendLayout();
            TableLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBox2).BeginInit();
            Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBox9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox3).BeginInit();
            Panel2.SuspendLayout();
            Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBox8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox7).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox6).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)HardDriveImage).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CantLoadImage).BeginInit();
            ToolStrip2.SuspendLayout();
            ToolStrip1.SuspendLayout();
            SuspendLayout();
            // 
            // ToolStripContainer1
            // 
            ToolStripContainer1.BottomToolStripPanel.Controls.Add(StatusStrip1);
            // 
            // ToolStripContainer1.ContentPanel
            // 
            ToolStripContainer1.ContentPanel.Controls.Add(SplitContainer1);
            ToolStripContainer1.ContentPanel.Size = new Size(762, 502);
            ToolStripContainer1.Dock = DockStyle.Fill;
            ToolStripContainer1.Location = new Point(0, 0);
            ToolStripContainer1.Name = "ToolStripContainer1";
            ToolStripContainer1.Size = new Size(762, 549);
            ToolStripContainer1.TabIndex = 0;
            ToolStripContainer1.Text = "ToolStripContainer1";
            // 
            // ToolStripContainer1.TopToolStripPanel
            // 
            ToolStripContainer1.TopToolStripPanel.BackColor = Color.Silver;
            ToolStripContainer1.TopToolStripPanel.BackgroundImage = (Image)resources.GetObject("ToolStripContainer1.TopToolStripPanel.BackgroundImage");
            ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip2);
            ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1);
            // 
            // StatusStrip1
            // 
            StatusStrip1.Dock = DockStyle.None;
            StatusStrip1.Location = new Point(0, 0);
            StatusStrip1.Name = "StatusStrip1";
            StatusStrip1.Size = new Size(762, 22);
            StatusStrip1.TabIndex = 0;
            // 
            // SplitContainer1
            // 
            SplitContainer1.Dock = DockStyle.Fill;
            SplitContainer1.FixedPanel = FixedPanel.Panel1;
            SplitContainer1.Location = new Point(0, 0);
            SplitContainer1.Name = "SplitContainer1";
            // 
            // SplitContainer1.Panel1
            // 
            SplitContainer1.Panel1.Controls.Add(TableLayoutPanel1);
            SplitContainer1.Panel1.Controls.Add(PictureBox1);
            // 
            // SplitContainer1.Panel2
            // 
            SplitContainer1.Panel2.Controls.Add(HardDriveImage);
            SplitContainer1.Panel2.Controls.Add(CantLoadImage);
            SplitContainer1.Panel2.Controls.Add(ListView1);
            SplitContainer1.Size = new Size(762, 502);
            SplitContainer1.SplitterDistance = 212;
            SplitContainer1.TabIndex = 0;
            // 
            // TableLayoutPanel1
            // 
            TableLayoutPanel1.AutoScroll = true;
            TableLayoutPanel1.BackColor = Color.FromArgb(192, 192, 255);
            TableLayoutPanel1.ColumnCount = 1;
            TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100.0F));
            TableLayoutPanel1.Controls.Add(PictureBox2, 0, 3);
            TableLayoutPanel1.Controls.Add(Panel1, 0, 0);
            TableLayoutPanel1.Controls.Add(Panel2, 0, 2);
            TableLayoutPanel1.Controls.Add(Panel3, 0, 1);
            TableLayoutPanel1.Dock = DockStyle.Fill;
            TableLayoutPanel1.Location = new Point(0, 0);
            TableLayoutPanel1.Margin = new Padding(8);
            TableLayoutPanel1.Name = "TableLayoutPanel1";
            TableLayoutPanel1.Padding = new Padding(8);
            TableLayoutPanel1.RowCount = 4;
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 115.0F));
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 140.0F));
            TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 100.0F));
            TableLayoutPanel1.RowStyles.Add(new RowStyle());
            TableLayoutPanel1.Size = new Size(212, 502);
            TableLayoutPanel1.TabIndex = 2;
            // 
            // PictureBox2
            // 
            PictureBox2.BackColor = Color.White;
            PictureBox2.Dock = DockStyle.Fill;
            PictureBox2.Location = new Point(11, 366);
            PictureBox2.Name = "PictureBox2";
            PictureBox2.Size = new Size(190, 125);
            PictureBox2.SizeMode = PictureBoxSizeMode.Zoom;
            PictureBox2.TabIndex = 1;
            PictureBox2.TabStop = false;
            // 
            // Panel1
            // 
            Panel1.BackColor = Color.WhiteSmoke;
            Panel1.Controls.Add(PictureBox9);
            Panel1.Controls.Add(LinkLabel7);
            Panel1.Controls.Add(Button1);
            Panel1.Controls.Add(PictureBox4);
            Panel1.Controls.Add(LinkLabel2);
            Panel1.Controls.Add(PictureBox3);
            Panel1.Controls.Add(LinkLabel1);
            Panel1.Controls.Add(Label1);
            Panel1.Dock = DockStyle.Fill;
            Panel1.Location = new Point(11, 11);
            Panel1.Name = "Panel1";
            Panel1.Size = new Size(190, 109);
            Panel1.TabIndex = 8;
            // 
            // PictureBox9
            // 
            PictureBox9.ErrorImage = null;
            PictureBox9.Image = (Image)resources.GetObject("PictureBox9.Image");
            PictureBox9.Location = new Point(25, 81);
            PictureBox9.Name = "PictureBox9";
            PictureBox9.Size = new Size(21, 21);
            PictureBox9.TabIndex = 9;
            PictureBox9.TabStop = false;
            // 
            // LinkLabel7
            // 
            LinkLabel7.AutoSize = true;
            LinkLabel7.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel7.LinkColor = Color.Navy;
            LinkLabel7.Location = new Point(48, 84);
            LinkLabel7.Name = "LinkLabel7";
            LinkLabel7.Size = new Size(38, 13);
            LinkLabel7.TabIndex = 8;
            LinkLabel7.TabStop = true;
            LinkLabel7.Text = "Delete";
            LinkLabel7.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // Button1
            // 
            Button1.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button1.FlatAppearance.BorderColor = Color.FromArgb(224, 224, 224);
            Button1.FlatAppearance.BorderSize = 0;
            Button1.FlatAppearance.CheckedBackColor = Color.FromArgb(255, 192, 128);
            Button1.FlatAppearance.MouseDownBackColor = Color.FromArgb(255, 128, 0);
            Button1.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 192, 128);
            Button1.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Button1.Location = new Point(169, 1);
            Button1.Name = "Button1";
            Button1.Size = new Size(19, 19);
            Button1.TabIndex = 7;
            Button1.Text = "-`";
            Button1.UseVisualStyleBackColor = true;
            // 
            // PictureBox4
            // 
            PictureBox4.ErrorImage = null;
            PictureBox4.Image = (Image)resources.GetObject("PictureBox4.Image");
            PictureBox4.Location = new Point(25, 56);
            PictureBox4.Name = "PictureBox4";
            PictureBox4.Size = new Size(21, 21);
            PictureBox4.TabIndex = 6;
            PictureBox4.TabStop = false;
            // 
            // LinkLabel2
            // 
            LinkLabel2.AutoSize = true;
            LinkLabel2.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel2.LinkColor = Color.Navy;
            LinkLabel2.Location = new Point(48, 59);
            LinkLabel2.Name = "LinkLabel2";
            LinkLabel2.Size = new Size(44, 13);
            LinkLabel2.TabIndex = 5;
            LinkLabel2.TabStop = true;
            LinkLabel2.Text = "Convert";
            LinkLabel2.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // PictureBox3
            // 
            PictureBox3.Image = (Image)resources.GetObject("PictureBox3.Image");
            PictureBox3.Location = new Point(25, 31);
            PictureBox3.Name = "PictureBox3";
            PictureBox3.Size = new Size(21, 21);
            PictureBox3.TabIndex = 4;
            PictureBox3.TabStop = false;
            // 
            // LinkLabel1
            // 
            LinkLabel1.AutoSize = true;
            LinkLabel1.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel1.LinkColor = Color.Navy;
            LinkLabel1.Location = new Point(48, 34);
            LinkLabel1.Name = "LinkLabel1";
            LinkLabel1.Size = new Size(47, 13);
            LinkLabel1.TabIndex = 3;
            LinkLabel1.TabStop = true;
            LinkLabel1.Text = "Rename";
            LinkLabel1.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // Label1
            // 
            Label1.BackColor = Color.Silver;
            Label1.Dock = DockStyle.Top;
            Label1.Font = new Font("Times New Roman", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Label1.ForeColor = Color.Black;
            Label1.Location = new Point(0, 0);
            Label1.Name = "Label1";
            Label1.Size = new Size(190, 21);
            Label1.TabIndex = 1;
            Label1.Text = "Common tasks";
            ToolTip1.SetToolTip(Label1, "Perform common tasks on single files or multiple files at the same time.");
            // 
            // Panel2
            // 
            Panel2.BackColor = Color.WhiteSmoke;
            Panel2.Controls.Add(Button3);
            Panel2.Controls.Add(Label3);
            Panel2.Controls.Add(Label4);
            Panel2.Dock = DockStyle.Fill;
            Panel2.Location = new Point(11, 266);
            Panel2.Name = "Panel2";
            Panel2.Size = new Size(190, 94);
            Panel2.TabIndex = 9;
            // 
            // Button3
            // 
            Button3.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button3.FlatAppearance.BorderColor = Color.FromArgb(224, 224, 224);
            Button3.FlatAppearance.BorderSize = 0;
            Button3.FlatAppearance.CheckedBackColor = Color.FromArgb(255, 192, 128);
            Button3.FlatAppearance.MouseDownBackColor = Color.FromArgb(255, 128, 0);
            Button3.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 192, 128);
            Button3.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Button3.Location = new Point(169, 1);
            Button3.Name = "Button3";
            Button3.Size = new Size(19, 19);
            Button3.TabIndex = 8;
            Button3.Text = "-`";
            Button3.UseVisualStyleBackColor = true;
            // 
            // Label3
            // 
            Label3.BackColor = Color.Silver;
            Label3.Dock = DockStyle.Top;
            Label3.Font = new Font("Times New Roman", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Label3.ForeColor = Color.Black;
            Label3.Location = new Point(0, 0);
            Label3.Name = "Label3";
            Label3.Size = new Size(190, 21);
            Label3.TabIndex = 3;
            Label3.Text = "Image information";
            // 
            // Label4
            // 
            Label4.Anchor = AnchorStyles.Left;
            Label4.AutoSize = true;
            Label4.BackColor = Color.Transparent;
            Label4.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 177);
            Label4.ForeColor = Color.Black;
            Label4.Location = new Point(12, 39);
            Label4.Name = "Label4";
            Label4.Size = new Size(16, 13);
            Label4.TabIndex = 4;
            Label4.Text = "...";
            // 
            // Panel3
            // 
            Panel3.BackColor = Color.WhiteSmoke;
            Panel3.Controls.Add(Button2);
            Panel3.Controls.Add(PictureBox8);
            Panel3.Controls.Add(LinkLabel6);
            Panel3.Controls.Add(PictureBox7);
            Panel3.Controls.Add(LinkLabel5);
            Panel3.Controls.Add(PictureBox5);
            Panel3.Controls.Add(LinkLabel3);
            Panel3.Controls.Add(PictureBox6);
            Panel3.Controls.Add(LinkLabel4);
            Panel3.Controls.Add(Label2);
            Panel3.Dock = DockStyle.Fill;
            Panel3.Location = new Point(11, 126);
            Panel3.Name = "Panel3";
            Panel3.Size = new Size(190, 134);
            Panel3.TabIndex = 10;
            // 
            // Button2
            // 
            Button2.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            Button2.FlatAppearance.BorderColor = Color.FromArgb(224, 224, 224);
            Button2.FlatAppearance.BorderSize = 0;
            Button2.FlatAppearance.CheckedBackColor = Color.FromArgb(255, 192, 128);
            Button2.FlatAppearance.MouseDownBackColor = Color.FromArgb(255, 128, 0);
            Button2.FlatAppearance.MouseOverBackColor = Color.FromArgb(255, 192, 128);
            Button2.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Button2.Location = new Point(169, 1);
            Button2.Name = "Button2";
            Button2.Size = new Size(19, 19);
            Button2.TabIndex = 15;
            Button2.Text = "-`";
            Button2.UseVisualStyleBackColor = true;
            // 
            // PictureBox8
            // 
            PictureBox8.Image = (Image)resources.GetObject("PictureBox8.Image");
            PictureBox8.Location = new Point(25, 29);
            PictureBox8.Name = "PictureBox8";
            PictureBox8.Size = new Size(21, 21);
            PictureBox8.TabIndex = 14;
            PictureBox8.TabStop = false;
            // 
            // LinkLabel6
            // 
            LinkLabel6.AutoSize = true;
            LinkLabel6.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel6.LinkColor = Color.Navy;
            LinkLabel6.Location = new Point(48, 32);
            LinkLabel6.Name = "LinkLabel6";
            LinkLabel6.Size = new Size(52, 13);
            LinkLabel6.TabIndex = 13;
            LinkLabel6.TabStop = true;
            LinkLabel6.Text = "Computer";
            LinkLabel6.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // PictureBox7
            // 
            PictureBox7.ErrorImage = null;
            PictureBox7.Image = (Image)resources.GetObject("PictureBox7.Image");
            PictureBox7.Location = new Point(25, 104);
            PictureBox7.Name = "PictureBox7";
            PictureBox7.Size = new Size(21, 21);
            PictureBox7.TabIndex = 12;
            PictureBox7.TabStop = false;
            // 
            // LinkLabel5
            // 
            LinkLabel5.AutoSize = true;
            LinkLabel5.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel5.LinkColor = Color.Navy;
            LinkLabel5.Location = new Point(48, 107);
            LinkLabel5.Name = "LinkLabel5";
            LinkLabel5.Size = new Size(45, 13);
            LinkLabel5.TabIndex = 11;
            LinkLabel5.TabStop = true;
            LinkLabel5.Text = "Pictures";
            LinkLabel5.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // PictureBox5
            // 
            PictureBox5.ErrorImage = null;
            PictureBox5.Image = (Image)resources.GetObject("PictureBox5.Image");
            PictureBox5.Location = new Point(25, 79);
            PictureBox5.Name = "PictureBox5";
            PictureBox5.Size = new Size(21, 21);
            PictureBox5.TabIndex = 10;
            PictureBox5.TabStop = false;
            // 
            // LinkLabel3
            // 
            LinkLabel3.AutoSize = true;
            LinkLabel3.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel3.LinkColor = Color.Navy;
            LinkLabel3.Location = new Point(48, 82);
            LinkLabel3.Name = "LinkLabel3";
            LinkLabel3.Size = new Size(61, 13);
            LinkLabel3.TabIndex = 9;
            LinkLabel3.TabStop = true;
            LinkLabel3.Text = "Documents";
            LinkLabel3.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // PictureBox6
            // 
            PictureBox6.Image = (Image)resources.GetObject("PictureBox6.Image");
            PictureBox6.Location = new Point(25, 54);
            PictureBox6.Name = "PictureBox6";
            PictureBox6.Size = new Size(21, 21);
            PictureBox6.TabIndex = 8;
            PictureBox6.TabStop = false;
            // 
            // LinkLabel4
            // 
            LinkLabel4.AutoSize = true;
            LinkLabel4.ImageAlign = ContentAlignment.MiddleLeft;
            LinkLabel4.LinkColor = Color.Navy;
            LinkLabel4.Location = new Point(48, 57);
            LinkLabel4.Name = "LinkLabel4";
            LinkLabel4.Size = new Size(47, 13);
            LinkLabel4.TabIndex = 7;
            LinkLabel4.TabStop = true;
            LinkLabel4.Text = "Desktop";
            LinkLabel4.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // Label2
            // 
            Label2.BackColor = Color.Silver;
            Label2.Dock = DockStyle.Top;
            Label2.Font = new Font("Times New Roman", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            Label2.ForeColor = Color.Black;
            Label2.Location = new Point(0, 0);
            Label2.Name = "Label2";
            Label2.Size = new Size(190, 21);
            Label2.TabIndex = 2;
            Label2.Text = "Common places";
            // 
            // PictureBox1
            // 
            PictureBox1.Image = (Image)resources.GetObject("PictureBox1.Image");
            PictureBox1.Location = new Point(62, 20);
            PictureBox1.Name = "PictureBox1";
            PictureBox1.Size = new Size(122, 124);
            PictureBox1.TabIndex = 1;
            PictureBox1.TabStop = false;
            PictureBox1.Visible = false;
            // 
            // HardDriveImage
            // 
            HardDriveImage.Image = (Image)resources.GetObject("HardDriveImage.Image");
            HardDriveImage.Location = new Point(22, 25);
            HardDriveImage.Name = "HardDriveImage";
            HardDriveImage.Size = new Size(120, 120);
            HardDriveImage.SizeMode = PictureBoxSizeMode.AutoSize;
            HardDriveImage.TabIndex = 1;
            HardDriveImage.TabStop = false;
            HardDriveImage.Visible = false;
            // 
            // CantLoadImage
            // 
            CantLoadImage.Image = (Image)resources.GetObject("CantLoadImage.Image");
            CantLoadImage.Location = new Point(82, 258);
            CantLoadImage.Name = "CantLoadImage";
            CantLoadImage.Size = new Size(82, 77);
            CantLoadImage.TabIndex = 2;
            CantLoadImage.TabStop = false;
            CantLoadImage.Visible = false;
            // 
            // ListView1
            // 
            ListView1.AllowDrop = true;
            ListView1.Dock = DockStyle.Fill;
            ListViewGroup1.Header = "Folders";
            ListViewGroup1.Name = "Folders";
            ListViewGroup2.Header = "Bmp";
            ListViewGroup2.Name = "Bmp";
            ListViewGroup3.Header = "Gif";
            ListViewGroup3.Name = "Gif";
            ListViewGroup4.Header = "Jpg";
            ListViewGroup4.Name = "Jpg";
            ListViewGroup5.Header = "Xif";
            ListViewGroup5.Name = "Xif";
            ListViewGroup6.Header = "Png";
            ListViewGroup6.Name = "Png";
            ListViewGroup7.Header = "Tif";
            ListViewGroup7.Name = "tif";
            ListViewGroup8.Header = "tga";
            ListViewGroup8.Name = "tga";
            ListViewGroup9.Header = "Volumes";
            ListViewGroup9.Name = "Volumes";
            ListView1.Groups.AddRange(new ListViewGroup[] { ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9 });
            ListView1.LabelEdit = true;
            ListView1.LargeImageList = ImageList1;
            ListView1.Location = new Point(0, 0);
            ListView1.Name = "ListView1";
            ListView1.Size = new Size(546, 502);
            ListView1.SmallImageList = ImageList2;
            ListView1.TabIndex = 0;
            ListView1.UseCompatibleStateImageBehavior = false;
            // 
            // ImageList1
            // 
            ImageList1.ColorDepth = ColorDepth.Depth16Bit;
            ImageList1.ImageSize = new Size(80, 80);
            ImageList1.TransparentColor = Color.Transparent;
            // 
            // ImageList2
            // 
            ImageList2.ColorDepth = ColorDepth.Depth8Bit;
            ImageList2.ImageSize = new Size(40, 40);
            ImageList2.TransparentColor = Color.Transparent;
            // 
            // ToolStrip2
            // 
            ToolStrip2.Dock = DockStyle.None;
            ToolStrip2.Items.AddRange(new ToolStripItem[] { ToolStripDropDownButton2 });
            ToolStrip2.Location = new Point(557, 0);
            ToolStrip2.Name = "ToolStrip2";
            ToolStrip2.Size = new Size(126, 25);
            ToolStrip2.TabIndex = 1;
            // 
            // ToolStripDropDownButton2
            // 
            ToolStripDropDownButton2.DropDownItems.AddRange(new ToolStripItem[] { AddCurrentPathAsFavoriteToolStripMenuItem, ToolStripSeparator6 });
            ToolStripDropDownButton2.Image = (Image)resources.GetObject("ToolStripDropDownButton2.Image");
            ToolStripDropDownButton2.ImageTransparentColor = Color.Magenta;
            ToolStripDropDownButton2.Name = "ToolStripDropDownButton2";
            ToolStripDropDownButton2.Size = new Size(114, 22);
            ToolStripDropDownButton2.Text = "Favorite places";
            ToolStripDropDownButton2.ToolTipText = "Add the current folder as a favorite place.\r\nTo delete an entry, select it while holding\r\nthe shif key.";
            // 
            // AddCurrentPathAsFavoriteToolStripMenuItem
            // 
            AddCurrentPathAsFavoriteToolStripMenuItem.Name = "AddCurrentPathAsFavoriteToolStripMenuItem";
            AddCurrentPathAsFavoriteToolStripMenuItem.Size = new Size(152, 22);
            AddCurrentPathAsFavoriteToolStripMenuItem.Text = "Add favorite";
            // 
            // ToolStripSeparator6
            // 
            ToolStripSeparator6.Name = "ToolStripSeparator6";
            ToolStripSeparator6.Size = new Size(149, 6);
            // 
            // ToolStrip1
            // 
            ToolStrip1.Dock = DockStyle.None;
            ToolStrip1.Items.AddRange(new ToolStripItem[] { ToolStripLabel2, ToolStripTextBox2, ToolStripButton2, ToolStripSeparator3, ToolStripDropDownButton1 });
            ToolStrip1.Location = new Point(3, 0);
            ToolStrip1.Name = "ToolStrip1";
            ToolStrip1.Size = new Size(554, 25);
            ToolStrip1.TabIndex = 0;
            // 
            // ToolStripLabel2
            // 
            ToolStripLabel2.Name = "ToolStripLabel2";
            ToolStripLabel2.Size = new Size(31, 22);
            ToolStripLabel2.Text = "Path";
            // 
            // ToolStripTextBox2
            // 
            ToolStripTextBox2.Name = "ToolStripTextBox2";
            ToolStripTextBox2.Size = new Size(360, 25);
            // 
            // ToolStripButton2
            // 
            ToolStripButton2.Image = (Image)resources.GetObject("ToolStripButton2.Image");
            ToolStripButton2.ImageAlign = ContentAlignment.MiddleLeft;
            ToolStripButton2.ImageTransparentColor = Color.Magenta;
            ToolStripButton2.Name = "ToolStripButton2";
            ToolStripButton2.Size = new Size(82, 22);
            ToolStripButton2.Text = "Go up one";
            ToolStripButton2.ToolTipText = "Move to the parent folder.";
            // 
            // ToolStripSeparator3
            // 
            ToolStripSeparator3.Name = "ToolStripSeparator3";
            ToolStripSeparator3.Size = new Size(6, 25);
            // 
            // ToolStripDropDownButton1
            // 
            ToolStripDropDownButton1.DropDownItems.AddRange(new ToolStripItem[] { LargeIconToolStripMenuItem1, SmallIconToolStripMenuItem1, TileToolStripMenuItem, SplitToolStripMenuItem, ToolStripSeparator4, ShowGroupsToolStripMenuItem1, ToolStripSeparator5, ToolStripMenuItem1, ReloadThumbnailsToolStripMenuItem });
            ToolStripDropDownButton1.Image = (Image)resources.GetObject("ToolStripDropDownButton1.Image");
            ToolStripDropDownButton1.ImageTransparentColor = Color.Magenta;
            ToolStripDropDownButton1.Name = "ToolStripDropDownButton1";
            ToolStripDropDownButton1.Size = new Size(61, 22);
            ToolStripDropDownButton1.Text = "View";
            ToolStripDropDownButton1.ToolTipText = "Change your view setting including the size of icons.";
            // 
            // LargeIconToolStripMenuItem1
            // 
            LargeIconToolStripMenuItem1.Name = "LargeIconToolStripMenuItem1";
            LargeIconToolStripMenuItem1.Size = new Size(173, 22);
            LargeIconToolStripMenuItem1.Text = "Large icon";
            // 
            // SmallIconToolStripMenuItem1
            // 
            SmallIconToolStripMenuItem1.Name = "SmallIconToolStripMenuItem1";
            SmallIconToolStripMenuItem1.Size = new Size(173, 22);
            SmallIconToolStripMenuItem1.Text = "Small icon";
            // 
            // TileToolStripMenuItem
            // 
            TileToolStripMenuItem.Name = "TileToolStripMenuItem";
            TileToolStripMenuItem.Size = new Size(173, 22);
            TileToolStripMenuItem.Text = "Tile";
            // 
            // SplitToolStripMenuItem
            // 
            SplitToolStripMenuItem.Name = "SplitToolStripMenuItem";
            SplitToolStripMenuItem.Size = new Size(173, 22);
            SplitToolStripMenuItem.Text = "List";
            // 
            // ToolStripSeparator4
            // 
            ToolStripSeparator4.Name = "ToolStripSeparator4";
            ToolStripSeparator4.Size = new Size(170, 6);
            // 
            // ShowGroupsToolStripMenuItem1
            // 
            ShowGroupsToolStripMenuItem1.Checked = true;
            ShowGroupsToolStripMenuItem1.CheckOnClick = true;
            ShowGroupsToolStripMenuItem1.CheckState = CheckState.Checked;
            ShowGroupsToolStripMenuItem1.Name = "ShowGroupsToolStripMenuItem1";
            ShowGroupsToolStripMenuItem1.Size = new Size(173, 22);
            ShowGroupsToolStripMenuItem1.Text = "Show groups";
            // 
            // ToolStripSeparator5
            // 
            ToolStripSeparator5.Name = "ToolStripSeparator5";
            ToolStripSeparator5.Size = new Size(170, 6);
            // 
            // ToolStripMenuItem1
            // 
            ToolStripMenuItem1.Name = "ToolStripMenuItem1";
            ToolStripMenuItem1.Size = new Size(173, 22);
            ToolStripMenuItem1.Text = "Refresh";
            // 
            // ReloadThumbnailsToolStripMenuItem
            // 
            ReloadThumbnailsToolStripMenuItem.Name = "ReloadThumbnailsToolStripMenuItem";
            ReloadThumbnailsToolStripMenuItem.Size = new Size(173, 22);
            ReloadThumbnailsToolStripMenuItem.Text = "Reload thumbnails";
            // 
            // ToolStripLabel1
            // 
            ToolStripLabel1.Image = (Image)resources.GetObject("ToolStripLabel1.Image");
            ToolStripLabel1.ImageTransparentColor = Color.White;
            ToolStripLabel1.Name = "ToolStripLabel1";
            ToolStripLabel1.Size = new Size(53, 22);
            ToolStripLabel1.Text = "Folder";
            // 
            // ToolStripTextBox1
            // 
            ToolStripTextBox1.Name = "ToolStripTextBox1";
            ToolStripTextBox1.Size = new Size(300, 25);
            // 
            // ToolStripButton1
            // 
            ToolStripButton1.Image = (Image)resources.GetObject("ToolStripButton1.Image");
            ToolStripButton1.ImageTransparentColor = Color.Magenta;
            ToolStripButton1.Name = "ToolStripButton1";
            ToolStripButton1.Size = new Size(76, 22);
            ToolStripButton1.Text = "Go up one";
            // 
            // ToolStripSeparator1
            // 
            ToolStripSeparator1.Name = "ToolStripSeparator1";
            ToolStripSeparator1.Size = new Size(6, 25);
            // 
            // ToolStripSplitButton1
            // 
            ToolStripSplitButton1.DropDownItems.AddRange(new ToolStripItem[] { LargeIconToolStripMenuItem, SmallIconToolStripMenuItem, ListToolStripMenuItem, ListToolStripMenuItem1, DetailsToolStripMenuItem, ToolStripSeparator2, ShowGroupsToolStripMenuItem });
            ToolStripSplitButton1.Image = (Image)resources.GetObject("ToolStripSplitButton1.Image");
            ToolStripSplitButton1.ImageAlign = ContentAlignment.MiddleLeft;
            ToolStripSplitButton1.ImageTransparentColor = Color.Magenta;
            ToolStripSplitButton1.Name = "ToolStripSplitButton1";
            ToolStripSplitButton1.Size = new Size(58, 22);
            ToolStripSplitButton1.Text = "View";
            // 
            // LargeIconToolStripMenuItem
            // 
            LargeIconToolStripMenuItem.Name = "LargeIconToolStripMenuItem";
            LargeIconToolStripMenuItem.Size = new Size(143, 22);
            LargeIconToolStripMenuItem.Text = "Large icon";
            // 
            // SmallIconToolStripMenuItem
            // 
            SmallIconToolStripMenuItem.Name = "SmallIconToolStripMenuItem";
            SmallIconToolStripMenuItem.Size = new Size(143, 22);
            SmallIconToolStripMenuItem.Text = "Small icon";
            // 
            // ListToolStripMenuItem
            // 
            ListToolStripMenuItem.Name = "ListToolStripMenuItem";
            ListToolStripMenuItem.Size = new Size(143, 22);
            ListToolStripMenuItem.Text = "Tile";
            // 
            // ListToolStripMenuItem1
            // 
            ListToolStripMenuItem1.Name = "ListToolStripMenuItem1";
            ListToolStripMenuItem1.Size = new Size(143, 22);
            ListToolStripMenuItem1.Text = "List";
            // 
            // DetailsToolStripMenuItem
            // 
            DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem";
            DetailsToolStripMenuItem.Size = new Size(143, 22);
            DetailsToolStripMenuItem.Text = "Details";
            DetailsToolStripMenuItem.Visible = false;
            // 
            // ToolStripSeparator2
            // 
            ToolStripSeparator2.Name = "ToolStripSeparator2";
            ToolStripSeparator2.Size = new Size(140, 6);
            // 
            // ShowGroupsToolStripMenuItem
            // 
            ShowGroupsToolStripMenuItem.Checked = true;
            ShowGroupsToolStripMenuItem.CheckOnClick = true;
            ShowGroupsToolStripMenuItem.CheckState = CheckState.Checked;
            ShowGroupsToolStripMenuItem.Name = "ShowGroupsToolStripMenuItem";
            ShowGroupsToolStripMenuItem.Size = new Size(143, 22);
            ShowGroupsToolStripMenuItem.Text = "Show groups";
            // 
            // VisualBrowser
            // 
            AutoScaleDimensions = new SizeF(6.0F, 13.0F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(762, 549);
            Controls.Add(ToolStripContainer1);
            this.Name = "VisualBrowser";
            ShowIcon = false;
            StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Batch browser";
            ToolStripContainer1.BottomToolStripPanel.ResumeLayout(false);
            ToolStripContainer1.BottomToolStripPanel.PerformLayout();
            ToolStripContainer1.ContentPanel.ResumeLayout(false);
            ToolStripContainer1.TopToolStripPanel.ResumeLayout(false);
            ToolStripContainer1.TopToolStripPanel.PerformLayout();
            ToolStripContainer1.ResumeLayout(false);
            ToolStripContainer1.PerformLayout();
            SplitContainer1.Panel1.ResumeLayout(false);
            SplitContainer1.Panel2.ResumeLayout(false);
            SplitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)SplitContainer1).EndInit();
            SplitContainer1.ResumeLayout(false);
            TableLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PictureBox2).EndInit();
            Panel1.ResumeLayout(false);
            Panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBox9).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox4).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox3).EndInit();
            Panel2.ResumeLayout(false);
            Panel2.PerformLayout();
            Panel3.ResumeLayout(false);
            Panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)PictureBox8).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox7).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox5).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox6).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictureBox1).EndInit();
            ((System.ComponentModel.ISupportInitialize)HardDriveImage).EndInit();
            ((System.ComponentModel.ISupportInitialize)CantLoadImage).EndInit();
            ToolStrip2.ResumeLayout(false);
            ToolStrip2.PerformLayout();
            ToolStrip1.ResumeLayout(false);
            ToolStrip1.PerformLayout();
            ResumeLayout(false);
        }
        /// <summary>
        /// Plain fields raise no events; only controls wrapped in a property below have handlers
        /// attached.
        /// </summary>
        internal ToolStripContainer ToolStripContainer1;
        internal StatusStrip StatusStrip1;
        internal SplitContainer SplitContainer1;
        private ListView _ListView1;

        /// <summary>
        /// Every assignment moves all handlers from the old ListView to the new one, so the
        /// designer's single assignment wires them and a replacement never leaves a control hooked
        /// twice.
        /// </summary>
        internal virtual ListView ListView1 {
            get { return _ListView1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                // The delegates are built before the null check so the very same instances are
                // removed and added; detaching a different instance would leave the old
                // subscription in place.
                DragEventHandler __ListView1_DragDrop = ListView1_DragDrop;
                EventHandler __ListView1_DoubleClick = ListView1_DoubleClick;
                LabelEditEventHandler __ListView1_AfterLabelEdit = ListView1_AfterLabelEdit;
                EventHandler __ListView1_SelectedIndexChanged = ListView1_SelectedIndexChanged;
                QueryContinueDragEventHandler __ListView1_QueryContinueDrag = ListView1_QueryContinueDrag;
                MouseEventHandler __ListView1_MouseMove = ListView1_MouseMove;
                MouseEventHandler __ListView1_MouseDoubleClick = ListView1_MouseDoubleClick;
                KeyEventHandler __ListView1_KeyUp = ListView1_KeyUp;
                KeyPressEventHandler __ListView1_KeyPress = ListView1_KeyPress;
                ItemDragEventHandler __ListView1_ItemDrag = ListView1_ItemDrag;
                GiveFeedbackEventHandler __ListView1_GiveFeedback = ListView1_GiveFeedback;
                DragEventHandler __ListView1_DragOver = ListView1_DragOver;
                EventHandler __ListView1_DragLeave = ListView1_DragLeave;
                DragEventHandler __ListView1_DragEnter = ListView1_DragEnter;
                // The first assignment comes from InitializeComponent with the field still null,
                // so only the attach branch runs then.
                if (_ListView1 != null) {
                    _ListView1.DragDrop -= __ListView1_DragDrop;
                    _ListView1.DoubleClick -= __ListView1_DoubleClick;
                    _ListView1.AfterLabelEdit -= __ListView1_AfterLabelEdit;
                    _ListView1.SelectedIndexChanged -= __ListView1_SelectedIndexChanged;
                    _ListView1.QueryContinueDrag -= __ListView1_QueryContinueDrag;
                    _ListView1.MouseMove -= __ListView1_MouseMove;
                    _ListView1.MouseDoubleClick -= __ListView1_MouseDoubleClick;
                    _ListView1.KeyUp -= __ListView1_KeyUp;
                    _ListView1.KeyPress -= __ListView1_KeyPress;
                    _ListView1.ItemDrag -= __ListView1_ItemDrag;
                    _ListView1.GiveFeedback -= __ListView1_GiveFeedback;
                    _ListView1.DragOver -= __ListView1_DragOver;
                    _ListView1.DragLeave -= __ListView1_DragLeave;
                    _ListView1.DragEnter -= __ListView1_DragEnter;
                }
                // The field is swapped between detach and attach so no event can reach a handler
                // while two controls are wired at once.
                _ListView1 = value;
                if (_ListView1 != null) {
                    _ListView1.DragDrop += __ListView1_DragDrop;
                    _ListView1.DoubleClick += __ListView1_DoubleClick;
                    _ListView1.AfterLabelEdit += __ListView1_AfterLabelEdit;
                    _ListView1.SelectedIndexChanged += __ListView1_SelectedIndexChanged;
                    _ListView1.QueryContinueDrag += __ListView1_QueryContinueDrag;
                    _ListView1.MouseMove += __ListView1_MouseMove;
                    _ListView1.MouseDoubleClick += __ListView1_MouseDoubleClick;
                    _ListView1.KeyUp += __ListView1_KeyUp;
                    _ListView1.KeyPress += __ListView1_KeyPress;
                    _ListView1.ItemDrag += __ListView1_ItemDrag;
                    _ListView1.GiveFeedback += __ListView1_GiveFeedback;
                    _ListView1.DragOver += __ListView1_DragOver;
                    _ListView1.DragLeave += __ListView1_DragLeave;
                    _ListView1.DragEnter += __ListView1_DragEnter;
                }
            }
        }

        internal ImageList ImageList1;
        private PictureBox _PictureBox1;

        /// <summary>
        /// This setter wires no events; the property exists so the picture can be swapped like the
        /// other controls.
        /// </summary>
        internal virtual PictureBox PictureBox1 {
            get { return _PictureBox1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                _PictureBox1 = value;
            }
        }

        internal TableLayoutPanel TableLayoutPanel1;
        internal PictureBox PictureBox2;
        private Label _Label3;

        internal virtual Label Label3 {
            get { return _Label3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                PaintEventHandler __Label3_Paint = Label3_Paint;
                if (_Label3 != null) {
                    _Label3.Paint -= __Label3_Paint;
                }
                _Label3 = value;
                if (_Label3 != null) {
                    _Label3.Paint += __Label3_Paint;
                }
            }
        }
        internal Label Label4;
        internal Panel Panel1;
        internal Panel Panel2;
        internal PictureBox PictureBox4;
        private LinkLabel _LinkLabel2;

        internal virtual LinkLabel LinkLabel2 {
            get { return _LinkLabel2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel2_LinkClicked = LinkLabel2_LinkClicked;
                if (_LinkLabel2 != null) {
                    _LinkLabel2.LinkClicked -= __LinkLabel2_LinkClicked;
                }
                _LinkLabel2 = value;
                if (_LinkLabel2 != null) {
                    _LinkLabel2.LinkClicked += __LinkLabel2_LinkClicked;
                }
            }
        }
        internal PictureBox PictureBox3;
        private LinkLabel _LinkLabel1;

        internal virtual LinkLabel LinkLabel1 {
            get { return _LinkLabel1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel1_LinkClicked = LinkLabel1_LinkClicked;
                if (_LinkLabel1 != null) {
                    _LinkLabel1.LinkClicked -= __LinkLabel1_LinkClicked;
                }
                _LinkLabel1 = value;
                if (_LinkLabel1 != null) {
                    _LinkLabel1.LinkClicked += __LinkLabel1_LinkClicked;
                }
            }
        }
        internal ToolStrip ToolStrip1;
        internal ToolStripLabel ToolStripLabel1;
        internal ToolStripTextBox ToolStripTextBox1;
        private ToolStripButton _ToolStripButton1;

        internal virtual ToolStripButton ToolStripButton1 {
            get { return _ToolStripButton1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                // ToolStripButton1 is routed to ToolStripButton2_Click, which does nothing; the
                // working "Go up one" button is ToolStripButton2, handled by
                // ToolStripButton2_Click_1.
                EventHandler __ToolStripButton1_Click = ToolStripButton2_Click;
                if (_ToolStripButton1 != null) {
                    _ToolStripButton1.Click -= __ToolStripButton1_Click;
                }
                _ToolStripButton1 = value;
                if (_ToolStripButton1 != null) {
                    _ToolStripButton1.Click += __ToolStripButton1_Click;
                }
            }
        }
        private Label _Label1;

        internal virtual Label Label1 {
            get { return _Label1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                // Label1 handles both Click and Paint, so both delegates are moved together when
                // the control is replaced.
                EventHandler __Label1_Click = Label1_Click;
                PaintEventHandler __Label1_Paint = Label1_Paint;
                if (_Label1 != null) {
                    _Label1.Click -= __Label1_Click;
                    _Label1.Paint -= __Label1_Paint;
                }
                _Label1 = value;
                if (_Label1 != null) {
                    _Label1.Click += __Label1_Click;
                    _Label1.Paint += __Label1_Paint;
                }
            }
        }
        internal ToolStripSeparator ToolStripSeparator1;
        internal ToolStripDropDownButton ToolStripSplitButton1;
        private ToolStripMenuItem _LargeIconToolStripMenuItem;

        /// <summary>
        /// The LargeIcon, SmallIcon, List, Tile and Details items of this menu each set
        /// ListView1.View only; none repopulate the list.
        /// </summary>
        internal virtual ToolStripMenuItem LargeIconToolStripMenuItem {
            get { return _LargeIconToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __LargeIconToolStripMenuItem_Click = LargeIconToolStripMenuItem_Click;
                if (_LargeIconToolStripMenuItem != null) {
                    _LargeIconToolStripMenuItem.Click -= __LargeIconToolStripMenuItem_Click;
                }
                _LargeIconToolStripMenuItem = value;
                if (_LargeIconToolStripMenuItem != null) {
                    _LargeIconToolStripMenuItem.Click += __LargeIconToolStripMenuItem_Click;
                }
            }
        }
        private ToolStripMenuItem _SmallIconToolStripMenuItem;

        internal virtual ToolStripMenuItem SmallIconToolStripMenuItem {
            get { return _SmallIconToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __SmallIconToolStripMenuItem_Click = SmallIconToolStripMenuItem_Click;
                if (_SmallIconToolStripMenuItem != null) {
                    _SmallIconToolStripMenuItem.Click -= __SmallIconToolStripMenuItem_Click;
                }
                _SmallIconToolStripMenuItem = value;
                if (_SmallIconToolStripMenuItem != null) {
                    _SmallIconToolStripMenuItem.Click += __SmallIconToolStripMenuItem_Click;
                }
            }
        }
        private ToolStripMenuItem _ListToolStripMenuItem;

        internal virtual ToolStripMenuItem ListToolStripMenuItem {
            get { return _ListToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ListToolStripMenuItem_Click = ListToolStripMenuItem_Click;
                if (_ListToolStripMenuItem != null) {
                    _ListToolStripMenuItem.Click -= __ListToolStripMenuItem_Click;
                }
                _ListToolStripMenuItem = value;
                if (_ListToolStripMenuItem != null) {
                    _ListToolStripMenuItem.Click += __ListToolStripMenuItem_Click;
                }
            }
        }
        private ToolStripMenuItem _ListToolStripMenuItem1;

        internal virtual ToolStripMenuItem ListToolStripMenuItem1 {
            get { return _ListToolStripMenuItem1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ListToolStripMenuItem1_Click = ListToolStripMenuItem1_Click;
                if (_ListToolStripMenuItem1 != null) {
                    _ListToolStripMenuItem1.Click -= __ListToolStripMenuItem1_Click;
                }
                _ListToolStripMenuItem1 = value;
                if (_ListToolStripMenuItem1 != null) {
                    _ListToolStripMenuItem1.Click += __ListToolStripMenuItem1_Click;
                }
            }
        }
        private ToolStripMenuItem _DetailsToolStripMenuItem;

        /// <summary>
        /// Details is wired but the menu item is hidden in InitializeComponent, so users cannot
        /// pick this view from the menu.
        /// </summary>
        internal virtual ToolStripMenuItem DetailsToolStripMenuItem {
            get { return _DetailsToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __DetailsToolStripMenuItem_Click = DetailsToolStripMenuItem_Click;
                if (_DetailsToolStripMenuItem != null) {
                    _DetailsToolStripMenuItem.Click -= __DetailsToolStripMenuItem_Click;
                }
                _DetailsToolStripMenuItem = value;
                if (_DetailsToolStripMenuItem != null) {
                    _DetailsToolStripMenuItem.Click += __DetailsToolStripMenuItem_Click;
                }
            }
        }
        internal ImageList ImageList2;
        internal ToolStripSeparator ToolStripSeparator2;
        private ToolStripMenuItem _ShowGroupsToolStripMenuItem;

        /// <summary>
        /// Turning groups back on repopulates, since groups are assigned only while items are
        /// added; turning them off just hides the headers.
        /// </summary>
        internal virtual ToolStripMenuItem ShowGroupsToolStripMenuItem {
            get { return _ShowGroupsToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ShowGroupsToolStripMenuItem_Click = ShowGroupsToolStripMenuItem_Click;
                if (_ShowGroupsToolStripMenuItem != null) {
                    _ShowGroupsToolStripMenuItem.Click -= __ShowGroupsToolStripMenuItem_Click;
                }
                _ShowGroupsToolStripMenuItem = value;
                if (_ShowGroupsToolStripMenuItem != null) {
                    _ShowGroupsToolStripMenuItem.Click += __ShowGroupsToolStripMenuItem_Click;
                }
            }
        }
        internal Panel Panel3;
        internal PictureBox PictureBox7;
        private LinkLabel _LinkLabel5;

        internal virtual LinkLabel LinkLabel5 {
            get { return _LinkLabel5; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel5_LinkClicked = LinkLabel5_LinkClicked;
                if (_LinkLabel5 != null) {
                    _LinkLabel5.LinkClicked -= __LinkLabel5_LinkClicked;
                }
                _LinkLabel5 = value;
                if (_LinkLabel5 != null) {
                    _LinkLabel5.LinkClicked += __LinkLabel5_LinkClicked;
                }
            }
        }
        internal PictureBox PictureBox5;
        private LinkLabel _LinkLabel3;

        internal virtual LinkLabel LinkLabel3 {
            get { return _LinkLabel3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel3_LinkClicked = LinkLabel3_LinkClicked;
                if (_LinkLabel3 != null) {
                    _LinkLabel3.LinkClicked -= __LinkLabel3_LinkClicked;
                }
                _LinkLabel3 = value;
                if (_LinkLabel3 != null) {
                    _LinkLabel3.LinkClicked += __LinkLabel3_LinkClicked;
                }
            }
        }
        internal PictureBox PictureBox6;
        private LinkLabel _LinkLabel4;

        internal virtual LinkLabel LinkLabel4 {
            get { return _LinkLabel4; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel4_LinkClicked = LinkLabel4_LinkClicked;
                if (_LinkLabel4 != null) {
                    _LinkLabel4.LinkClicked -= __LinkLabel4_LinkClicked;
                }
                _LinkLabel4 = value;
                if (_LinkLabel4 != null) {
                    _LinkLabel4.LinkClicked += __LinkLabel4_LinkClicked;
                }
            }
        }
        private Label _Label2;

        internal virtual Label Label2 {
            get { return _Label2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                PaintEventHandler __Label2_Paint = Label2_Paint;
                if (_Label2 != null) {
                    _Label2.Paint -= __Label2_Paint;
                }
                _Label2 = value;
                if (_Label2 != null) {
                    _Label2.Paint += __Label2_Paint;
                }
            }
        }
        internal PictureBox PictureBox8;
        private LinkLabel _LinkLabel6;

        internal virtual LinkLabel LinkLabel6 {
            get { return _LinkLabel6; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel6_LinkClicked = LinkLabel6_LinkClicked;
                if (_LinkLabel6 != null) {
                    _LinkLabel6.LinkClicked -= __LinkLabel6_LinkClicked;
                }
                _LinkLabel6 = value;
                if (_LinkLabel6 != null) {
                    _LinkLabel6.LinkClicked += __LinkLabel6_LinkClicked;
                }
            }
        }
        private PictureBox _HardDriveImage;

        internal virtual PictureBox HardDriveImage {
            get { return _HardDriveImage; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                _HardDriveImage = value;
            }
        }

        private Button _Button1;

        /// <summary>
        /// Button1, Button2 and Button3 each fold one panel row of TableLayoutPanel1 (rows 0, 1 and
        /// 2) and store their state in their own Text.
        /// </summary>
        internal virtual Button Button1 {
            get { return _Button1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __Button1_Click = Button1_Click;
                if (_Button1 != null) {
                    _Button1.Click -= __Button1_Click;
                }
                _Button1 = value;
                if (_Button1 != null) {
                    _Button1.Click += __Button1_Click;
                }
            }
        }
        private Button _Button3;

        internal virtual Button Button3 {
            get { return _Button3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __Button3_Click = Button3_Click;
                if (_Button3 != null) {
                    _Button3.Click -= __Button3_Click;
                }
                _Button3 = value;
                if (_Button3 != null) {
                    _Button3.Click += __Button3_Click;
                }
            }
        }
        private Button _Button2;

        internal virtual Button Button2 {
            get { return _Button2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __Button2_Click = Button2_Click;
                if (_Button2 != null) {
                    _Button2.Click -= __Button2_Click;
                }
                _Button2 = value;
                if (_Button2 != null) {
                    _Button2.Click += __Button2_Click;
                }
            }
        }
        internal PictureBox PictureBox9;
        private LinkLabel _LinkLabel7;

        internal virtual LinkLabel LinkLabel7 {
            get { return _LinkLabel7; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                LinkLabelLinkClickedEventHandler __LinkLabel7_LinkClicked = LinkLabel7_LinkClicked;
                if (_LinkLabel7 != null) {
                    _LinkLabel7.LinkClicked -= __LinkLabel7_LinkClicked;
                }
                _LinkLabel7 = value;
                if (_LinkLabel7 != null) {
                    _LinkLabel7.LinkClicked += __LinkLabel7_LinkClicked;
                }
            }
        }
        internal ToolStripLabel ToolStripLabel2;
        private ToolStripTextBox _ToolStripTextBox2;

        /// <summary>
        /// Leaving the path box tries to change to the typed folder, and on failure restores the
        /// previous one, through tryTextEntry.
        /// </summary>
        internal virtual ToolStripTextBox ToolStripTextBox2 {
            get { return _ToolStripTextBox2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ToolStripTextBox2_Leave = ToolStripTextBox2_Leave;
                EventHandler __ToolStripTextBox2_Click = ToolStripTextBox2_Click;
                if (_ToolStripTextBox2 != null) {
                    _ToolStripTextBox2.Leave -= __ToolStripTextBox2_Leave;
                    _ToolStripTextBox2.Click -= __ToolStripTextBox2_Click;
                }
                _ToolStripTextBox2 = value;
                if (_ToolStripTextBox2 != null) {
                    _ToolStripTextBox2.Leave += __ToolStripTextBox2_Leave;
                    _ToolStripTextBox2.Click += __ToolStripTextBox2_Click;
                }
            }
        }
        private ToolStripButton _ToolStripButton2;

        internal virtual ToolStripButton ToolStripButton2 {
            get { return _ToolStripButton2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ToolStripButton2_Click = ToolStripButton2_Click_1;
                if (_ToolStripButton2 != null) {
                    _ToolStripButton2.Click -= __ToolStripButton2_Click;
                }
                _ToolStripButton2 = value;
                if (_ToolStripButton2 != null) {
                    _ToolStripButton2.Click += __ToolStripButton2_Click;
                }
            }
        }
        internal ToolStripSeparator ToolStripSeparator3;
        internal ToolStripDropDownButton ToolStripDropDownButton1;
        private ToolStripMenuItem _LargeIconToolStripMenuItem1;

        internal virtual ToolStripMenuItem LargeIconToolStripMenuItem1 {
            get { return _LargeIconToolStripMenuItem1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __LargeIconToolStripMenuItem1_Click = LargeIconToolStripMenuItem1_Click;
                if (_LargeIconToolStripMenuItem1 != null) {
                    _LargeIconToolStripMenuItem1.Click -= __LargeIconToolStripMenuItem1_Click;
                }
                _LargeIconToolStripMenuItem1 = value;
                if (_LargeIconToolStripMenuItem1 != null) {
                    _LargeIconToolStripMenuItem1.Click += __LargeIconToolStripMenuItem1_Click;
                }
            }
        }
        private ToolStripMenuItem _SmallIconToolStripMenuItem1;

        internal virtual ToolStripMenuItem SmallIconToolStripMenuItem1 {
            get { return _SmallIconToolStripMenuItem1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __SmallIconToolStripMenuItem1_Click = SmallIconToolStripMenuItem1_Click;
                if (_SmallIconToolStripMenuItem1 != null) {
                    _SmallIconToolStripMenuItem1.Click -= __SmallIconToolStripMenuItem1_Click;
                }
                _SmallIconToolStripMenuItem1 = value;
                if (_SmallIconToolStripMenuItem1 != null) {
                    _SmallIconToolStripMenuItem1.Click += __SmallIconToolStripMenuItem1_Click;
                }
            }
        }
        private ToolStripMenuItem _TileToolStripMenuItem;

        internal virtual ToolStripMenuItem TileToolStripMenuItem {
            get { return _TileToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __TileToolStripMenuItem_Click = TileToolStripMenuItem_Click;
                if (_TileToolStripMenuItem != null) {
                    _TileToolStripMenuItem.Click -= __TileToolStripMenuItem_Click;
                }
                _TileToolStripMenuItem = value;
                if (_TileToolStripMenuItem != null) {
                    _TileToolStripMenuItem.Click += __TileToolStripMenuItem_Click;
                }
            }
        }
        private ToolStripMenuItem _SplitToolStripMenuItem;

        internal virtual ToolStripMenuItem SplitToolStripMenuItem {
            get { return _SplitToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __SplitToolStripMenuItem_Click = SplitToolStripMenuItem_Click;
                if (_SplitToolStripMenuItem != null) {
                    _SplitToolStripMenuItem.Click -= __SplitToolStripMenuItem_Click;
                }
                _SplitToolStripMenuItem = value;
                if (_SplitToolStripMenuItem != null) {
                    _SplitToolStripMenuItem.Click += __SplitToolStripMenuItem_Click;
                }
            }
        }
        internal ToolStripSeparator ToolStripSeparator4;
        private ToolStripMenuItem _ShowGroupsToolStripMenuItem1;

        internal virtual ToolStripMenuItem ShowGroupsToolStripMenuItem1 {
            get { return _ShowGroupsToolStripMenuItem1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ShowGroupsToolStripMenuItem1_Click = ShowGroupsToolStripMenuItem1_Click;
                if (_ShowGroupsToolStripMenuItem1 != null) {
                    _ShowGroupsToolStripMenuItem1.Click -= __ShowGroupsToolStripMenuItem1_Click;
                }
                _ShowGroupsToolStripMenuItem1 = value;
                if (_ShowGroupsToolStripMenuItem1 != null) {
                    _ShowGroupsToolStripMenuItem1.Click += __ShowGroupsToolStripMenuItem1_Click;
                }
            }
        }
        internal ToolStripSeparator ToolStripSeparator5;
        private ToolStripMenuItem _ToolStripMenuItem1;

        internal virtual ToolStripMenuItem ToolStripMenuItem1 {
            get { return _ToolStripMenuItem1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ToolStripMenuItem1_Click = ToolStripMenuItem1_Click;
                if (_ToolStripMenuItem1 != null) {
                    _ToolStripMenuItem1.Click -= __ToolStripMenuItem1_Click;
                }
                _ToolStripMenuItem1 = value;
                if (_ToolStripMenuItem1 != null) {
                    _ToolStripMenuItem1.Click += __ToolStripMenuItem1_Click;
                }
            }
        }
        private ToolStripMenuItem _ReloadThumbnailsToolStripMenuItem;

        internal virtual ToolStripMenuItem ReloadThumbnailsToolStripMenuItem {
            get { return _ReloadThumbnailsToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __ReloadThumbnailsToolStripMenuItem_Click = ReloadThumbnailsToolStripMenuItem_Click;
                if (_ReloadThumbnailsToolStripMenuItem != null) {
                    _ReloadThumbnailsToolStripMenuItem.Click -= __ReloadThumbnailsToolStripMenuItem_Click;
                }
                _ReloadThumbnailsToolStripMenuItem = value;
                if (_ReloadThumbnailsToolStripMenuItem != null) {
                    _ReloadThumbnailsToolStripMenuItem.Click += __ReloadThumbnailsToolStripMenuItem_Click;
                }
            }
        }
        private PictureBox _CantLoadImage;

        internal virtual PictureBox CantLoadImage {
            get { return _CantLoadImage; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                _CantLoadImage = value;
            }
        }

        internal ToolStrip ToolStrip2;
        private ToolStripDropDownButton _ToolStripDropDownButton2;

        /// <summary>
        /// One handler serves every item in this drop-down, including the "Add favorite" entry,
        /// which is told apart by its text.
        /// </summary>
        internal virtual ToolStripDropDownButton ToolStripDropDownButton2 {
            get { return _ToolStripDropDownButton2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                ToolStripItemClickedEventHandler __ToolStripDropDownButton2_DropDownItemClicked = toolStripDropDownButton2_DropDownItems_DropDownItemClicked;
                if (_ToolStripDropDownButton2 != null) {
                    _ToolStripDropDownButton2.DropDownItemClicked -= __ToolStripDropDownButton2_DropDownItemClicked;
                }
                _ToolStripDropDownButton2 = value;
                if (_ToolStripDropDownButton2 != null) {
                    _ToolStripDropDownButton2.DropDownItemClicked += __ToolStripDropDownButton2_DropDownItemClicked;
                }
            }
        }

        private ToolStripMenuItem _AddCurrentPathAsFavoriteToolStripMenuItem;
        internal virtual ToolStripMenuItem AddCurrentPathAsFavoriteToolStripMenuItem {
            get { return _AddCurrentPathAsFavoriteToolStripMenuItem; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __AddCurrentPathAsFavoriteToolStripMenuItem_Click = AddCurrentPathAsFavoriteToolStripMenuItem_Click;
                if (_AddCurrentPathAsFavoriteToolStripMenuItem != null) {
                    _AddCurrentPathAsFavoriteToolStripMenuItem.Click -= __AddCurrentPathAsFavoriteToolStripMenuItem_Click;
                }
                _AddCurrentPathAsFavoriteToolStripMenuItem = value;
                if (_AddCurrentPathAsFavoriteToolStripMenuItem != null) {
                    _AddCurrentPathAsFavoriteToolStripMenuItem.Click += __AddCurrentPathAsFavoriteToolStripMenuItem_Click;
                }
            }
        }
        internal ToolStripSeparator ToolStripSeparator6;
        private ToolTip _ToolTip1;

        internal virtual ToolTip ToolTip1 {
            get { return _ToolTip1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                _ToolTip1 = value;
            }
        }

        /// <summary>
        /// Late-bound host object created in VisualBrowser_Load; the temp-folder lookup, image loading and
        /// favourites file path all call through it.
        /// </summary>
        public object dogwaffle;
    }
}
