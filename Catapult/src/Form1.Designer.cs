using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraTab;

namespace Catapult
{
    partial class Form1
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.xtraTabControl1 = new XtraTabControl();
            this.xtraTabPage1 = new XtraTabPage();
            this.xtraTabPage2 = new XtraTabPage();
            this.xtraTabPage3 = new XtraTabPage();
            this.xtraTabPage4 = new XtraTabPage();
            this.xtraTabPage5 = new XtraTabPage();
            this.xtraTabPage6 = new XtraTabPage();
            this.xtraTabPage7 = new XtraTabPage();
            this.xtraTabPage8 = new XtraTabPage();
            this.xtraTabPage9 = new XtraTabPage();
            this.xtraTabPage10 = new XtraTabPage();
            this.xtraTabPage11 = new XtraTabPage();
            this.xtraTabPage12 = new XtraTabPage();
            this.xtraTabPage13 = new XtraTabPage();
            this.xtraTabPage14 = new XtraTabPage();
            this.xtraTabPage15 = new XtraTabPage();
            this.xtraTabPage16 = new XtraTabPage();
            this.xtraTabPage17 = new XtraTabPage();
            this.xtraTabPage18 = new XtraTabPage();
            this.xtraTabPage19 = new XtraTabPage();
            this.xtraTabPage20 = new XtraTabPage();
            this.xtraTabPage21 = new XtraTabPage();
            this.textBox1 = new TextBox();
            this.textBox2 = new TextBox();
            this.label1 = new Label();
            this.simpleButton1 = new SimpleButton();
            this.simpleButton2 = new SimpleButton();
            this.simpleButton3 = new SimpleButton();
            this.simpleButton4 = new SimpleButton();
            this.simpleButton5 = new SimpleButton();
            this.simpleButton6 = new SimpleButton();
            this.simpleButton7 = new SimpleButton();
            this.simpleButton8 = new SimpleButton();
            this.simpleButton9 = new SimpleButton();
            this.simpleButton16 = new SimpleButton();
            this.simpleButton18 = new SimpleButton();
            this.simpleButton19 = new SimpleButton();
            this.simpleButton20 = new SimpleButton();
            this.simpleButton21 = new SimpleButton();
            this.simpleButton22 = new SimpleButton();
            this.simpleButton23 = new SimpleButton();
            this.simpleButton24 = new SimpleButton();
            this.simpleButton25 = new SimpleButton();
            this.simpleButton26 = new SimpleButton();
            this.simpleButton27 = new SimpleButton();
            this.simpleButton28 = new SimpleButton();
            this.simpleButton29 = new SimpleButton();
            this.simpleButton30 = new SimpleButton();
            this.simpleButton31 = new SimpleButton();
            this.simpleButton32 = new SimpleButton();
            this.simpleButton33 = new SimpleButton();
            this.simpleButton34 = new SimpleButton();
            this.simpleButton35 = new SimpleButton();
            this.simpleButton37 = new SimpleButton();
            this.simpleButton38 = new SimpleButton();
            this.simpleButton39 = new SimpleButton();
            this.simpleButton42 = new SimpleButton();
            this.simpleButton43 = new SimpleButton();
            this.simpleButton44 = new SimpleButton();
            this.simpleButton47 = new SimpleButton();
            this.simpleButton48 = new SimpleButton();
            this.simpleButton49 = new SimpleButton();
            this.simpleButton50 = new SimpleButton();
            this.simpleButton51 = new SimpleButton();
            this.simpleButton52 = new SimpleButton();
            this.simpleButton53 = new SimpleButton();
            this.simpleButton54 = new SimpleButton();
            this.simpleButton55 = new SimpleButton();
            this.simpleButton56 = new SimpleButton();
            this.simpleButton57 = new SimpleButton();
            this.simpleButton58 = new SimpleButton();
            this.simpleButton59 = new SimpleButton();
            this.simpleButton60 = new SimpleButton();
            this.simpleButton61 = new SimpleButton();
            this.simpleButton62 = new SimpleButton();
            this.simpleButton63 = new SimpleButton();
            this.simpleButton65 = new SimpleButton();
            this.simpleButton66 = new SimpleButton();
            this.simpleButton67 = new SimpleButton();
            this.simpleButton68 = new SimpleButton();
            this.simpleButton69 = new SimpleButton();
            this.simpleButton70 = new SimpleButton();
            this.simpleButton71 = new SimpleButton();
            this.simpleButton72 = new SimpleButton();
            this.simpleButton73 = new SimpleButton();
            this.simpleButton74 = new SimpleButton();
            this.simpleButton75 = new SimpleButton();
            this.simpleButton76 = new SimpleButton();
            this.simpleButton77 = new SimpleButton();
            this.simpleButton78 = new SimpleButton();
            this.simpleButton79 = new SimpleButton();
            this.simpleButton80 = new SimpleButton();
            this.simpleButton81 = new SimpleButton();
            this.simpleButton82 = new SimpleButton();
            this.simpleButton83 = new SimpleButton();
            this.simpleButton84 = new SimpleButton();
            this.simpleButton85 = new SimpleButton();
            this.simpleButton86 = new SimpleButton();
            this.simpleButton87 = new SimpleButton();
            this.simpleButton88 = new SimpleButton();
            this.simpleButton89 = new SimpleButton();
            this.simpleButton90 = new SimpleButton();
            this.simpleButton91 = new SimpleButton();
            this.simpleButton92 = new SimpleButton();
            this.simpleButton93 = new SimpleButton();
            this.simpleButton94 = new SimpleButton();
            this.simpleButton95 = new SimpleButton();
            this.simpleButton96 = new SimpleButton();
            this.simpleButton97 = new SimpleButton();
            this.simpleButton98 = new SimpleButton();
            this.simpleButton99 = new SimpleButton();
            this.simpleButton100 = new SimpleButton();
            this.simpleButton101 = new SimpleButton();
            this.simpleButton102 = new SimpleButton();
            this.simpleButton103 = new SimpleButton();
            this.simpleButton104 = new SimpleButton();
            this.simpleButton105 = new SimpleButton();
            this.simpleButton106 = new SimpleButton();
            this.simpleButton107 = new SimpleButton();
            this.simpleButton108 = new SimpleButton();
            this.simpleButton109 = new SimpleButton();
            this.simpleButton110 = new SimpleButton();
            this.simpleButton111 = new SimpleButton();
            this.simpleButton112 = new SimpleButton();
            this.simpleButton113 = new SimpleButton();
            this.simpleButton116 = new SimpleButton();
            this.simpleButton117 = new SimpleButton();
            this.simpleButton118 = new SimpleButton();
            this.simpleButton119 = new SimpleButton();
            this.simpleButton120 = new SimpleButton();
            this.simpleButton121 = new SimpleButton();
            this.simpleButton122 = new SimpleButton();
            this.simpleButton123 = new SimpleButton();
            this.simpleButton124 = new SimpleButton();
            this.simpleButton125 = new SimpleButton();
            this.simpleButton126 = new SimpleButton();
            this.simpleButton127 = new SimpleButton();
            this.SuspendLayout();
            // xtraTabControl1
            this.xtraTabControl1.Dock = DockStyle.Fill;
            this.xtraTabControl1.Name = "xtraTabControl1";
            this.xtraTabControl1.TabPages.AddRange(new XtraTabPage[] {
                this.xtraTabPage1,
                this.xtraTabPage2,
                this.xtraTabPage3,
                this.xtraTabPage4,
                this.xtraTabPage5,
                this.xtraTabPage6,
                this.xtraTabPage7,
                this.xtraTabPage8,
                this.xtraTabPage9,
                this.xtraTabPage10,
                this.xtraTabPage11,
                this.xtraTabPage12,
                this.xtraTabPage13,
                this.xtraTabPage14,
                this.xtraTabPage15,
                this.xtraTabPage16,
                this.xtraTabPage17,
                this.xtraTabPage18,
                this.xtraTabPage19,
                this.xtraTabPage20,
                this.xtraTabPage21});
            this.xtraTabControl1.SelectedTabPage = this.xtraTabPage1;
            this.xtraTabControl1.Click += new EventHandler(this.xtraTabControl1_Click);
            // xtraTabPage1
            this.xtraTabPage1.Controls.AddRange(new Control[] {
                this.textBox1, this.simpleButton1, this.simpleButton2});
            this.xtraTabPage1.Name = "xtraTabPage1";
            this.xtraTabPage1.Text = "Help";
            this.xtraTabPage1.Paint += new PaintEventHandler(this.xtraTabPage1_Paint);
            // xtraTabPage2
            this.xtraTabPage2.Name = "xtraTabPage2";
            this.xtraTabPage2.Text = "(unused)";
            // xtraTabPage3
            this.xtraTabPage3.Name = "xtraTabPage3";
            this.xtraTabPage3.Text = "(unused)";
            // xtraTabPage4
            this.xtraTabPage4.Controls.AddRange(new Control[] {
                this.simpleButton4, this.simpleButton5, this.simpleButton6, this.simpleButton7,
                this.simpleButton8, this.simpleButton9, this.simpleButton18, this.simpleButton19,
                this.simpleButton20, this.simpleButton21, this.simpleButton22, this.simpleButton23,
                this.simpleButton24, this.simpleButton25, this.simpleButton26, this.simpleButton68,
                this.simpleButton69, this.simpleButton70, this.simpleButton71, this.simpleButton72,
                this.simpleButton73, this.simpleButton74, this.simpleButton75, this.simpleButton76,
                this.simpleButton77, this.simpleButton78, this.simpleButton79, this.simpleButton80,
                this.simpleButton81, this.simpleButton82, this.simpleButton83, this.simpleButton84,
                this.simpleButton85, this.simpleButton86, this.simpleButton87});
            this.xtraTabPage4.Name = "xtraTabPage4";
            this.xtraTabPage4.Text = "Examples";
            // xtraTabPage5
            this.xtraTabPage5.Controls.AddRange(new Control[] {
                this.simpleButton27, this.simpleButton28, this.simpleButton29});
            this.xtraTabPage5.Name = "xtraTabPage5";
            this.xtraTabPage5.Text = "Utilities";
            // xtraTabPage6
            this.xtraTabPage6.Controls.AddRange(new Control[] {
                this.simpleButton51, this.simpleButton52, this.simpleButton53, this.simpleButton54,
                this.simpleButton55, this.simpleButton56});
            this.xtraTabPage6.Name = "xtraTabPage6";
            this.xtraTabPage6.Text = "Links";
            this.xtraTabPage6.Paint += new PaintEventHandler(this.xtraTabPage6_Paint);
            // xtraTabPage7
            this.xtraTabPage7.Controls.AddRange(new Control[] {
                this.textBox2, this.simpleButton47, this.simpleButton58, this.simpleButton59});
            this.xtraTabPage7.Name = "xtraTabPage7";
            this.xtraTabPage7.Text = "Read Me First";
            // xtraTabPage8
            this.xtraTabPage8.Name = "xtraTabPage8";
            this.xtraTabPage8.Text = "(unused)";
            // xtraTabPage9
            this.xtraTabPage9.Controls.AddRange(new Control[] {
                this.simpleButton57, this.simpleButton65, this.simpleButton66});
            this.xtraTabPage9.Name = "xtraTabPage9";
            this.xtraTabPage9.Text = "Utilities";
            // xtraTabPage10
            this.xtraTabPage10.Name = "xtraTabPage10";
            this.xtraTabPage10.Text = "(unused)";
            // xtraTabPage11
            this.xtraTabPage11.Controls.AddRange(new Control[] {
                this.label1, this.simpleButton3});
            this.xtraTabPage11.Name = "xtraTabPage11";
            this.xtraTabPage11.Text = "No Engine";
            // xtraTabPage12
            this.xtraTabPage12.Controls.AddRange(new Control[] {
                this.simpleButton34, this.simpleButton35});
            this.xtraTabPage12.Name = "xtraTabPage12";
            this.xtraTabPage12.Text = "Support";
            // xtraTabPage13
            this.xtraTabPage13.Controls.AddRange(new Control[] {
                this.simpleButton31, this.simpleButton33});
            this.xtraTabPage13.Name = "xtraTabPage13";
            this.xtraTabPage13.Text = "Wiki";
            // xtraTabPage14
            this.xtraTabPage14.Controls.AddRange(new Control[] {
                this.simpleButton32});
            this.xtraTabPage14.Name = "xtraTabPage14";
            this.xtraTabPage14.Text = "Download";
            // xtraTabPage15
            this.xtraTabPage15.Controls.AddRange(new Control[] {
                this.simpleButton30});
            this.xtraTabPage15.Name = "xtraTabPage15";
            this.xtraTabPage15.Text = "Ideas";
            // xtraTabPage16
            this.xtraTabPage16.Controls.AddRange(new Control[] {
                this.simpleButton16});
            this.xtraTabPage16.Name = "xtraTabPage16";
            this.xtraTabPage16.Text = "Social";
            // xtraTabPage17
            this.xtraTabPage17.Controls.AddRange(new Control[] {
                this.simpleButton37, this.simpleButton38, this.simpleButton39, this.simpleButton42,
                this.simpleButton43, this.simpleButton44, this.simpleButton48, this.simpleButton49,
                this.simpleButton50, this.simpleButton88, this.simpleButton89, this.simpleButton90,
                this.simpleButton91, this.simpleButton92, this.simpleButton93, this.simpleButton94,
                this.simpleButton95, this.simpleButton96, this.simpleButton98, this.simpleButton99});
            this.xtraTabPage17.Name = "xtraTabPage17";
            this.xtraTabPage17.Text = "Quick Start - Examples";
            // xtraTabPage18
            this.xtraTabPage18.Controls.AddRange(new Control[] {
                this.simpleButton97, this.simpleButton116, this.simpleButton117, this.simpleButton118,
                this.simpleButton119, this.simpleButton120, this.simpleButton121, this.simpleButton122,
                this.simpleButton123, this.simpleButton124, this.simpleButton125, this.simpleButton126,
                this.simpleButton127});
            this.xtraTabPage18.Name = "xtraTabPage18";
            this.xtraTabPage18.Text = "Quick Start - Documentation";
            // xtraTabPage19
            this.xtraTabPage19.Controls.AddRange(new Control[] {
                this.simpleButton60, this.simpleButton61, this.simpleButton62, this.simpleButton63,
                this.simpleButton67});
            this.xtraTabPage19.Name = "xtraTabPage19";
            this.xtraTabPage19.Text = "Quick Start - Links";
            // xtraTabPage20
            this.xtraTabPage20.Controls.AddRange(new Control[] {
                this.simpleButton100, this.simpleButton101, this.simpleButton102, this.simpleButton103,
                this.simpleButton104, this.simpleButton105, this.simpleButton106, this.simpleButton107,
                this.simpleButton108, this.simpleButton109, this.simpleButton110, this.simpleButton111,
                this.simpleButton112, this.simpleButton113});
            this.xtraTabPage20.Name = "xtraTabPage20";
            this.xtraTabPage20.Text = "Learn";
            // xtraTabPage21
            this.xtraTabPage21.Name = "xtraTabPage21";
            this.xtraTabPage21.Text = "(unused)";
            // textBox1
            this.textBox1.Location = new Point(8, 8);
            this.textBox1.Multiline = true;
            this.textBox1.ReadOnly = true;
            this.textBox1.ScrollBars = ScrollBars.Vertical;
            this.textBox1.Size = new Size(922, 228);
            this.textBox1.TextChanged += new EventHandler(this.textBox1_TextChanged);
            // textBox2
            this.textBox2.Location = new Point(8, 8);
            this.textBox2.Multiline = true;
            this.textBox2.ReadOnly = true;
            this.textBox2.ScrollBars = ScrollBars.Vertical;
            this.textBox2.Size = new Size(922, 228);
            this.textBox2.TextChanged += new EventHandler(this.textBox2_TextChanged);
            // label1
            this.label1.AutoSize = true;
            this.label1.Location = new Point(8, 12);
            this.label1.Text = "No engine was chosen: start Catapult with -d (.NET engine) or -j (Java engine).";
            this.label1.Click += new EventHandler(this.label1_Click);
            // simpleButtons: page, place and caption as the layout comments of Form1.cs name them
            this.simpleButton1.Location = new Point(8, 244); this.simpleButton1.Size = new Size(180, 30); this.simpleButton1.Text = "Run test report";
            this.simpleButton1.Click += new EventHandler(this.simpleButton1_Click);
            this.simpleButton2.Location = new Point(194, 244); this.simpleButton2.Size = new Size(180, 30); this.simpleButton2.Text = "Exit";
            this.simpleButton2.Click += new EventHandler(this.simpleButton2_Click);
            this.simpleButton6.Location = new Point(8, 8); this.simpleButton6.Size = new Size(180, 30); this.simpleButton6.Text = "ASP.NET: open solution";
            this.simpleButton6.Click += new EventHandler(this.simpleButton6_Click);
            this.simpleButton5.Location = new Point(194, 8); this.simpleButton5.Size = new Size(180, 30); this.simpleButton5.Text = "C++: open project";
            this.simpleButton5.Click += new EventHandler(this.simpleButton5_Click);
            this.simpleButton4.Location = new Point(380, 8); this.simpleButton4.Size = new Size(180, 30); this.simpleButton4.Text = "C#: open solution";
            this.simpleButton4.Click += new EventHandler(this.simpleButton4_Click);
            this.simpleButton7.Location = new Point(566, 8); this.simpleButton7.Size = new Size(180, 30); this.simpleButton7.Text = "Functions: open solution";
            this.simpleButton7.Click += new EventHandler(this.simpleButton7_Click);
            this.simpleButton8.Location = new Point(752, 8); this.simpleButton8.Size = new Size(180, 30); this.simpleButton8.Text = "VB: open solution";
            this.simpleButton8.Click += new EventHandler(this.simpleButton8_Click);
            this.simpleButton18.Location = new Point(8, 44); this.simpleButton18.Size = new Size(180, 30); this.simpleButton18.Text = "ASP.NET: open folder";
            this.simpleButton18.Click += new EventHandler(this.simpleButton18_Click);
            this.simpleButton19.Location = new Point(194, 44); this.simpleButton19.Size = new Size(180, 30); this.simpleButton19.Text = "C++: open folder";
            this.simpleButton19.Click += new EventHandler(this.simpleButton19_Click);
            this.simpleButton20.Location = new Point(380, 44); this.simpleButton20.Size = new Size(180, 30); this.simpleButton20.Text = "C#: open folder";
            this.simpleButton20.Click += new EventHandler(this.simpleButton20_Click);
            this.simpleButton21.Location = new Point(566, 44); this.simpleButton21.Size = new Size(180, 30); this.simpleButton21.Text = "Functions: open folder";
            this.simpleButton21.Click += new EventHandler(this.simpleButton21_Click);
            this.simpleButton9.Location = new Point(752, 44); this.simpleButton9.Size = new Size(180, 30); this.simpleButton9.Text = "VB: open folder";
            this.simpleButton9.Click += new EventHandler(this.simpleButton9_Click);
            this.simpleButton25.Location = new Point(8, 80); this.simpleButton25.Size = new Size(180, 30); this.simpleButton25.Text = "ASP.NET: read me";
            this.simpleButton25.Click += new EventHandler(this.simpleButton25_Click);
            this.simpleButton24.Location = new Point(194, 80); this.simpleButton24.Size = new Size(180, 30); this.simpleButton24.Text = "C++: read me";
            this.simpleButton24.Click += new EventHandler(this.simpleButton24_Click);
            this.simpleButton23.Location = new Point(380, 80); this.simpleButton23.Size = new Size(180, 30); this.simpleButton23.Text = "C#: read me";
            this.simpleButton23.Click += new EventHandler(this.simpleButton23_Click);
            this.simpleButton22.Location = new Point(566, 80); this.simpleButton22.Size = new Size(180, 30); this.simpleButton22.Text = "Functions: read me";
            this.simpleButton22.Click += new EventHandler(this.simpleButton22_Click);
            this.simpleButton26.Location = new Point(752, 80); this.simpleButton26.Size = new Size(180, 30); this.simpleButton26.Text = "VB: read me";
            this.simpleButton26.Click += new EventHandler(this.simpleButton26_Click);
            this.simpleButton70.Location = new Point(8, 116); this.simpleButton70.Size = new Size(180, 30); this.simpleButton70.Text = "ASP.NET: VS2010 solution";
            this.simpleButton70.Click += new EventHandler(this.simpleButton70_Click);
            this.simpleButton75.Location = new Point(194, 116); this.simpleButton75.Size = new Size(180, 30); this.simpleButton75.Text = "C++: VS2010 project";
            this.simpleButton75.Click += new EventHandler(this.simpleButton75_Click);
            this.simpleButton79.Location = new Point(380, 116); this.simpleButton79.Size = new Size(180, 30); this.simpleButton79.Text = "C#: VS2010 solution";
            this.simpleButton79.Click += new EventHandler(this.simpleButton79_Click);
            this.simpleButton83.Location = new Point(566, 116); this.simpleButton83.Size = new Size(180, 30); this.simpleButton83.Text = "Functions: VS2010";
            this.simpleButton83.Click += new EventHandler(this.simpleButton83_Click);
            this.simpleButton87.Location = new Point(752, 116); this.simpleButton87.Size = new Size(180, 30); this.simpleButton87.Text = "VB: VS2010 solution";
            this.simpleButton87.Click += new EventHandler(this.simpleButton87_Click);
            this.simpleButton71.Location = new Point(8, 152); this.simpleButton71.Size = new Size(180, 30); this.simpleButton71.Text = "ASP.NET: VS2005 solution";
            this.simpleButton71.Click += new EventHandler(this.simpleButton71_Click);
            this.simpleButton72.Location = new Point(194, 152); this.simpleButton72.Size = new Size(180, 30); this.simpleButton72.Text = "C++: VS2005 solution";
            this.simpleButton72.Click += new EventHandler(this.simpleButton72_Click);
            this.simpleButton76.Location = new Point(380, 152); this.simpleButton76.Size = new Size(180, 30); this.simpleButton76.Text = "C#: VS2005 solution";
            this.simpleButton76.Click += new EventHandler(this.simpleButton76_Click);
            this.simpleButton80.Location = new Point(566, 152); this.simpleButton80.Size = new Size(180, 30); this.simpleButton80.Text = "Functions: VS2005";
            this.simpleButton80.Click += new EventHandler(this.simpleButton80_Click);
            this.simpleButton84.Location = new Point(752, 152); this.simpleButton84.Size = new Size(180, 30); this.simpleButton84.Text = "VB: VS2005 solution";
            this.simpleButton84.Click += new EventHandler(this.simpleButton84_Click);
            this.simpleButton69.Location = new Point(8, 188); this.simpleButton69.Size = new Size(180, 30); this.simpleButton69.Text = "ASP.NET: open folder";
            this.simpleButton69.Click += new EventHandler(this.simpleButton69_Click);
            this.simpleButton74.Location = new Point(194, 188); this.simpleButton74.Size = new Size(180, 30); this.simpleButton74.Text = "C++: open folder";
            this.simpleButton74.Click += new EventHandler(this.simpleButton74_Click);
            this.simpleButton78.Location = new Point(380, 188); this.simpleButton78.Size = new Size(180, 30); this.simpleButton78.Text = "C#: open folder";
            this.simpleButton78.Click += new EventHandler(this.simpleButton78_Click);
            this.simpleButton82.Location = new Point(566, 188); this.simpleButton82.Size = new Size(180, 30); this.simpleButton82.Text = "Functions: open folder";
            this.simpleButton82.Click += new EventHandler(this.simpleButton82_Click);
            this.simpleButton86.Location = new Point(752, 188); this.simpleButton86.Size = new Size(180, 30); this.simpleButton86.Text = "VB: open folder";
            this.simpleButton86.Click += new EventHandler(this.simpleButton86_Click);
            this.simpleButton68.Location = new Point(8, 224); this.simpleButton68.Size = new Size(180, 30); this.simpleButton68.Text = "ASP.NET: read me";
            this.simpleButton68.Click += new EventHandler(this.simpleButton68_Click);
            this.simpleButton73.Location = new Point(194, 224); this.simpleButton73.Size = new Size(180, 30); this.simpleButton73.Text = "C++: read me";
            this.simpleButton73.Click += new EventHandler(this.simpleButton73_Click);
            this.simpleButton77.Location = new Point(380, 224); this.simpleButton77.Size = new Size(180, 30); this.simpleButton77.Text = "C#: read me";
            this.simpleButton77.Click += new EventHandler(this.simpleButton77_Click);
            this.simpleButton81.Location = new Point(566, 224); this.simpleButton81.Size = new Size(180, 30); this.simpleButton81.Text = "Functions: read me";
            this.simpleButton81.Click += new EventHandler(this.simpleButton81_Click);
            this.simpleButton85.Location = new Point(752, 224); this.simpleButton85.Size = new Size(180, 30); this.simpleButton85.Text = "VB: read me";
            this.simpleButton85.Click += new EventHandler(this.simpleButton85_Click);
            this.simpleButton27.Location = new Point(8, 8); this.simpleButton27.Size = new Size(180, 30); this.simpleButton27.Text = "Show PATH";
            this.simpleButton27.Click += new EventHandler(this.simpleButton27_Click);
            this.simpleButton29.Location = new Point(194, 8); this.simpleButton29.Size = new Size(180, 30); this.simpleButton29.Text = "Run test report";
            this.simpleButton29.Click += new EventHandler(this.simpleButton29_Click);
            this.simpleButton28.Location = new Point(380, 8); this.simpleButton28.Size = new Size(180, 30); this.simpleButton28.Text = "Exit";
            this.simpleButton28.Click += new EventHandler(this.simpleButton28_Click);
            this.simpleButton56.Location = new Point(8, 8); this.simpleButton56.Size = new Size(180, 30); this.simpleButton56.Text = "Web site";
            this.simpleButton56.Click += new EventHandler(this.simpleButton56_Click);
            this.simpleButton55.Location = new Point(8, 44); this.simpleButton55.Size = new Size(180, 30); this.simpleButton55.Text = "Wiki";
            this.simpleButton55.Click += new EventHandler(this.simpleButton55_Click);
            this.simpleButton53.Location = new Point(8, 80); this.simpleButton53.Size = new Size(180, 30); this.simpleButton53.Text = "Java engine wiki";
            this.simpleButton53.Click += new EventHandler(this.simpleButton53_Click);
            this.simpleButton54.Location = new Point(8, 116); this.simpleButton54.Size = new Size(180, 30); this.simpleButton54.Text = "Downloads";
            this.simpleButton54.Click += new EventHandler(this.simpleButton54_Click);
            this.simpleButton52.Location = new Point(8, 152); this.simpleButton52.Size = new Size(180, 30); this.simpleButton52.Text = "Ideas";
            this.simpleButton52.Click += new EventHandler(this.simpleButton52_Click);
            this.simpleButton51.Location = new Point(8, 188); this.simpleButton51.Size = new Size(180, 30); this.simpleButton51.Text = "Help desk";
            this.simpleButton51.Click += new EventHandler(this.simpleButton51_Click);
            this.simpleButton47.Location = new Point(8, 244); this.simpleButton47.Size = new Size(180, 30); this.simpleButton47.Text = "Documentation index";
            this.simpleButton47.Click += new EventHandler(this.simpleButton47_Click);
            this.simpleButton59.Location = new Point(194, 244); this.simpleButton59.Size = new Size(180, 30); this.simpleButton59.Text = "Run test report";
            this.simpleButton59.Click += new EventHandler(this.simpleButton59_Click);
            this.simpleButton58.Location = new Point(380, 244); this.simpleButton58.Size = new Size(180, 30); this.simpleButton58.Text = "Exit";
            this.simpleButton58.Click += new EventHandler(this.simpleButton58_Click);
            this.simpleButton57.Location = new Point(8, 8); this.simpleButton57.Size = new Size(180, 30); this.simpleButton57.Text = "Show CLASSPATH";
            this.simpleButton57.Click += new EventHandler(this.simpleButton57_Click);
            this.simpleButton66.Location = new Point(194, 8); this.simpleButton66.Size = new Size(180, 30); this.simpleButton66.Text = "Run test report";
            this.simpleButton66.Click += new EventHandler(this.simpleButton66_Click);
            this.simpleButton65.Location = new Point(380, 8); this.simpleButton65.Size = new Size(180, 30); this.simpleButton65.Text = "Exit";
            this.simpleButton65.Click += new EventHandler(this.simpleButton65_Click);
            this.simpleButton3.Location = new Point(8, 40); this.simpleButton3.Size = new Size(180, 30); this.simpleButton3.Text = "Show engine code";
            this.simpleButton3.Click += new EventHandler(this.simpleButton3_Click);
            this.simpleButton35.Location = new Point(8, 8); this.simpleButton35.Size = new Size(180, 30); this.simpleButton35.Text = "Help desk";
            this.simpleButton35.Click += new EventHandler(this.simpleButton35_Click);
            this.simpleButton34.Location = new Point(8, 44); this.simpleButton34.Size = new Size(180, 30); this.simpleButton34.Text = "Web site";
            this.simpleButton34.Click += new EventHandler(this.simpleButton34_Click);
            this.simpleButton33.Location = new Point(8, 8); this.simpleButton33.Size = new Size(180, 30); this.simpleButton33.Text = "Wiki";
            this.simpleButton33.Click += new EventHandler(this.simpleButton33_Click);
            this.simpleButton31.Location = new Point(8, 44); this.simpleButton31.Size = new Size(180, 30); this.simpleButton31.Text = ".NET engine wiki";
            this.simpleButton31.Click += new EventHandler(this.simpleButton31_Click);
            this.simpleButton32.Location = new Point(8, 8); this.simpleButton32.Size = new Size(180, 30); this.simpleButton32.Text = "Downloads";
            this.simpleButton32.Click += new EventHandler(this.simpleButton32_Click);
            this.simpleButton30.Location = new Point(8, 8); this.simpleButton30.Size = new Size(180, 30); this.simpleButton30.Text = "Ideas";
            this.simpleButton30.Click += new EventHandler(this.simpleButton30_Click);
            this.simpleButton16.Location = new Point(8, 8); this.simpleButton16.Size = new Size(180, 30); this.simpleButton16.Text = "(no action)";
            this.simpleButton16.Click += new EventHandler(this.simpleButton16_Click);
            this.simpleButton50.Location = new Point(8, 8); this.simpleButton50.Size = new Size(180, 30); this.simpleButton50.Text = "Command line: project";
            this.simpleButton50.Click += new EventHandler(this.simpleButton50_Click);
            this.simpleButton49.Location = new Point(194, 8); this.simpleButton49.Size = new Size(180, 30); this.simpleButton49.Text = "Functions: project";
            this.simpleButton49.Click += new EventHandler(this.simpleButton49_Click);
            this.simpleButton48.Location = new Point(380, 8); this.simpleButton48.Size = new Size(180, 30); this.simpleButton48.Text = "Servlet: project";
            this.simpleButton48.Click += new EventHandler(this.simpleButton48_Click);
            this.simpleButton44.Location = new Point(8, 44); this.simpleButton44.Size = new Size(180, 30); this.simpleButton44.Text = "Command line: open folder";
            this.simpleButton44.Click += new EventHandler(this.simpleButton44_Click);
            this.simpleButton43.Location = new Point(194, 44); this.simpleButton43.Size = new Size(180, 30); this.simpleButton43.Text = "Functions: open folder";
            this.simpleButton43.Click += new EventHandler(this.simpleButton43_Click);
            this.simpleButton42.Location = new Point(380, 44); this.simpleButton42.Size = new Size(180, 30); this.simpleButton42.Text = "Servlet: open folder";
            this.simpleButton42.Click += new EventHandler(this.simpleButton42_Click);
            this.simpleButton39.Location = new Point(8, 80); this.simpleButton39.Size = new Size(180, 30); this.simpleButton39.Text = "Command line: read me";
            this.simpleButton39.Click += new EventHandler(this.simpleButton39_Click);
            this.simpleButton38.Location = new Point(194, 80); this.simpleButton38.Size = new Size(180, 30); this.simpleButton38.Text = "Functions: read me";
            this.simpleButton38.Click += new EventHandler(this.simpleButton38_Click);
            this.simpleButton37.Location = new Point(380, 80); this.simpleButton37.Size = new Size(180, 30); this.simpleButton37.Text = "Servlet: read me";
            this.simpleButton37.Click += new EventHandler(this.simpleButton37_Click);
            this.simpleButton91.Location = new Point(8, 116); this.simpleButton91.Size = new Size(180, 30); this.simpleButton91.Text = "Command line: project file";
            this.simpleButton91.Click += new EventHandler(this.simpleButton91_Click);
            this.simpleButton95.Location = new Point(194, 116); this.simpleButton95.Size = new Size(180, 30); this.simpleButton95.Text = "Functions: project file";
            this.simpleButton95.Click += new EventHandler(this.simpleButton95_Click);
            this.simpleButton99.Location = new Point(380, 116); this.simpleButton99.Size = new Size(180, 30); this.simpleButton99.Text = "Servlet: project file";
            this.simpleButton99.Click += new EventHandler(this.simpleButton99_Click);
            this.simpleButton88.Location = new Point(8, 152); this.simpleButton88.Size = new Size(180, 30); this.simpleButton88.Text = "Command line: IntelliJ IDEA";
            this.simpleButton88.Click += new EventHandler(this.simpleButton88_Click);
            this.simpleButton92.Location = new Point(194, 152); this.simpleButton92.Size = new Size(180, 30); this.simpleButton92.Text = "Functions: IntelliJ IDEA";
            this.simpleButton92.Click += new EventHandler(this.simpleButton92_Click);
            this.simpleButton96.Location = new Point(380, 152); this.simpleButton96.Size = new Size(180, 30); this.simpleButton96.Text = "Servlet: IntelliJ IDEA";
            this.simpleButton96.Click += new EventHandler(this.simpleButton96_Click);
            this.simpleButton90.Location = new Point(8, 188); this.simpleButton90.Size = new Size(180, 30); this.simpleButton90.Text = "Command line: open folder";
            this.simpleButton90.Click += new EventHandler(this.simpleButton90_Click);
            this.simpleButton94.Location = new Point(194, 188); this.simpleButton94.Size = new Size(180, 30); this.simpleButton94.Text = "Functions: open folder";
            this.simpleButton94.Click += new EventHandler(this.simpleButton94_Click);
            this.simpleButton98.Location = new Point(380, 188); this.simpleButton98.Size = new Size(180, 30); this.simpleButton98.Text = "Servlet: open folder";
            this.simpleButton98.Click += new EventHandler(this.simpleButton98_Click);
            this.simpleButton89.Location = new Point(8, 224); this.simpleButton89.Size = new Size(180, 30); this.simpleButton89.Text = "Documentation index";
            this.simpleButton89.Click += new EventHandler(this.simpleButton89_Click);
            this.simpleButton93.Location = new Point(194, 224); this.simpleButton93.Size = new Size(180, 30); this.simpleButton93.Text = "Functions: read me";
            this.simpleButton93.Click += new EventHandler(this.simpleButton93_Click);
            this.simpleButton126.Location = new Point(8, 8); this.simpleButton126.Size = new Size(180, 30); this.simpleButton126.Text = "Installing Java engine (PDF)";
            this.simpleButton126.Click += new EventHandler(this.simpleButton126_Click);
            this.simpleButton120.Location = new Point(194, 8); this.simpleButton120.Size = new Size(180, 30); this.simpleButton120.Text = "Installing Java engine (HTML)";
            this.simpleButton120.Click += new EventHandler(this.simpleButton120_Click);
            this.simpleButton125.Location = new Point(8, 44); this.simpleButton125.Size = new Size(180, 30); this.simpleButton125.Text = "Java requirements (PDF)";
            this.simpleButton125.Click += new EventHandler(this.simpleButton125_Click);
            this.simpleButton119.Location = new Point(194, 44); this.simpleButton119.Size = new Size(180, 30); this.simpleButton119.Text = "Java requirements (HTML)";
            this.simpleButton119.Click += new EventHandler(this.simpleButton119_Click);
            this.simpleButton127.Location = new Point(8, 80); this.simpleButton127.Size = new Size(180, 30); this.simpleButton127.Text = "IntelliJ and JDK (PDF)";
            this.simpleButton127.Click += new EventHandler(this.simpleButton127_Click);
            this.simpleButton121.Location = new Point(194, 80); this.simpleButton121.Size = new Size(180, 30); this.simpleButton121.Text = "IntelliJ and JDK (HTML)";
            this.simpleButton121.Click += new EventHandler(this.simpleButton121_Click);
            this.simpleButton124.Location = new Point(8, 116); this.simpleButton124.Size = new Size(180, 30); this.simpleButton124.Text = "Command line guide (PDF)";
            this.simpleButton124.Click += new EventHandler(this.simpleButton124_Click);
            this.simpleButton116.Location = new Point(194, 116); this.simpleButton116.Size = new Size(180, 30); this.simpleButton116.Text = "Command line guide (HTML)";
            this.simpleButton116.Click += new EventHandler(this.simpleButton116_Click);
            this.simpleButton123.Location = new Point(8, 152); this.simpleButton123.Size = new Size(180, 30); this.simpleButton123.Text = "Functions guide (PDF)";
            this.simpleButton123.Click += new EventHandler(this.simpleButton123_Click);
            this.simpleButton118.Location = new Point(194, 152); this.simpleButton118.Size = new Size(180, 30); this.simpleButton118.Text = "Functions guide (HTML)";
            this.simpleButton118.Click += new EventHandler(this.simpleButton118_Click);
            this.simpleButton122.Location = new Point(8, 188); this.simpleButton122.Size = new Size(180, 30); this.simpleButton122.Text = "Servlet guide (PDF)";
            this.simpleButton122.Click += new EventHandler(this.simpleButton122_Click);
            this.simpleButton117.Location = new Point(194, 188); this.simpleButton117.Size = new Size(180, 30); this.simpleButton117.Text = "Servlet guide (HTML)";
            this.simpleButton117.Click += new EventHandler(this.simpleButton117_Click);
            this.simpleButton97.Location = new Point(8, 224); this.simpleButton97.Size = new Size(180, 30); this.simpleButton97.Text = "Installing J# (PDF)";
            this.simpleButton97.Click += new EventHandler(this.simpleButton97_Click);
            this.simpleButton60.Location = new Point(8, 8); this.simpleButton60.Size = new Size(180, 30); this.simpleButton60.Text = "Download Java SE";
            this.simpleButton60.Click += new EventHandler(this.simpleButton60_Click);
            this.simpleButton61.Location = new Point(8, 44); this.simpleButton61.Size = new Size(180, 30); this.simpleButton61.Text = "Download IntelliJ IDEA";
            this.simpleButton61.Click += new EventHandler(this.simpleButton61_Click);
            this.simpleButton62.Location = new Point(8, 80); this.simpleButton62.Size = new Size(180, 30); this.simpleButton62.Text = "Download Tomcat 6";
            this.simpleButton62.Click += new EventHandler(this.simpleButton62_Click);
            this.simpleButton63.Location = new Point(8, 116); this.simpleButton63.Size = new Size(180, 30); this.simpleButton63.Text = "Download Eclipse";
            this.simpleButton63.Click += new EventHandler(this.simpleButton63_Click);
            this.simpleButton67.Location = new Point(8, 152); this.simpleButton67.Size = new Size(180, 30); this.simpleButton67.Text = "Download NetBeans";
            this.simpleButton67.Click += new EventHandler(this.simpleButton67_Click);
            this.simpleButton109.Location = new Point(8, 8); this.simpleButton109.Size = new Size(180, 30); this.simpleButton109.Text = "Installing .NET engine (PDF)";
            this.simpleButton109.Click += new EventHandler(this.simpleButton109_Click);
            this.simpleButton103.Location = new Point(194, 8); this.simpleButton103.Size = new Size(180, 30); this.simpleButton103.Text = "Installing .NET engine (HTML)";
            this.simpleButton103.Click += new EventHandler(this.simpleButton103_Click);
            this.simpleButton110.Location = new Point(8, 44); this.simpleButton110.Size = new Size(180, 30); this.simpleButton110.Text = "Installing J# (PDF)";
            this.simpleButton110.Click += new EventHandler(this.simpleButton110_Click);
            this.simpleButton104.Location = new Point(194, 44); this.simpleButton104.Size = new Size(180, 30); this.simpleButton104.Text = "Installing J# (HTML)";
            this.simpleButton104.Click += new EventHandler(this.simpleButton104_Click);
            this.simpleButton113.Location = new Point(8, 80); this.simpleButton113.Size = new Size(180, 30); this.simpleButton113.Text = "C# example guide (PDF)";
            this.simpleButton113.Click += new EventHandler(this.simpleButton113_Click);
            this.simpleButton112.Location = new Point(194, 80); this.simpleButton112.Size = new Size(180, 30); this.simpleButton112.Text = "C# example guide (HTML)";
            this.simpleButton112.Click += new EventHandler(this.simpleButton112_Click);
            this.simpleButton105.Location = new Point(8, 116); this.simpleButton105.Size = new Size(180, 30); this.simpleButton105.Text = "C++ example guide (PDF)";
            this.simpleButton105.Click += new EventHandler(this.simpleButton105_Click);
            this.simpleButton100.Location = new Point(194, 116); this.simpleButton100.Size = new Size(180, 30); this.simpleButton100.Text = "C++ example guide (HTML)";
            this.simpleButton100.Click += new EventHandler(this.simpleButton100_Click);
            this.simpleButton106.Location = new Point(8, 152); this.simpleButton106.Size = new Size(180, 30); this.simpleButton106.Text = "ASP.NET example guide (PDF)";
            this.simpleButton106.Click += new EventHandler(this.simpleButton106_Click);
            this.simpleButton101.Location = new Point(194, 152); this.simpleButton101.Size = new Size(180, 30); this.simpleButton101.Text = "ASP.NET example guide (HTML)";
            this.simpleButton101.Click += new EventHandler(this.simpleButton101_Click);
            this.simpleButton107.Location = new Point(8, 188); this.simpleButton107.Size = new Size(180, 30); this.simpleButton107.Text = "VB example guide (PDF)";
            this.simpleButton107.Click += new EventHandler(this.simpleButton107_Click);
            this.simpleButton111.Location = new Point(194, 188); this.simpleButton111.Size = new Size(180, 30); this.simpleButton111.Text = "VB example guide (HTML)";
            this.simpleButton111.Click += new EventHandler(this.simpleButton111_Click);
            this.simpleButton108.Location = new Point(8, 224); this.simpleButton108.Size = new Size(180, 30); this.simpleButton108.Text = "Functions guide (PDF)";
            this.simpleButton108.Click += new EventHandler(this.simpleButton108_Click);
            this.simpleButton102.Location = new Point(194, 224); this.simpleButton102.Size = new Size(180, 30); this.simpleButton102.Text = "Functions guide (HTML)";
            this.simpleButton102.Click += new EventHandler(this.simpleButton102_Click);
            // Form1
            this.ClientSize = new Size(950, 310);
            this.Controls.Add(this.xtraTabControl1);
            this.Name = "Form1";
            this.Text = "Catapult";
            this.ResumeLayout(false);
        }

        #endregion

        private XtraTabControl xtraTabControl1;
        private XtraTabPage xtraTabPage1;
        private XtraTabPage xtraTabPage2;
        private XtraTabPage xtraTabPage3;
        private XtraTabPage xtraTabPage4;
        private XtraTabPage xtraTabPage5;
        private XtraTabPage xtraTabPage6;
        private XtraTabPage xtraTabPage7;
        private XtraTabPage xtraTabPage8;
        private XtraTabPage xtraTabPage9;
        private XtraTabPage xtraTabPage10;
        private XtraTabPage xtraTabPage11;
        private XtraTabPage xtraTabPage12;
        private XtraTabPage xtraTabPage13;
        private XtraTabPage xtraTabPage14;
        private XtraTabPage xtraTabPage15;
        private XtraTabPage xtraTabPage16;
        private XtraTabPage xtraTabPage17;
        private XtraTabPage xtraTabPage18;
        private XtraTabPage xtraTabPage19;
        private XtraTabPage xtraTabPage20;
        private XtraTabPage xtraTabPage21;
        private TextBox textBox1;
        private TextBox textBox2;
        private Label label1;
        private SimpleButton simpleButton1;
        private SimpleButton simpleButton2;
        private SimpleButton simpleButton3;
        private SimpleButton simpleButton4;
        private SimpleButton simpleButton5;
        private SimpleButton simpleButton6;
        private SimpleButton simpleButton7;
        private SimpleButton simpleButton8;
        private SimpleButton simpleButton9;
        private SimpleButton simpleButton16;
        private SimpleButton simpleButton18;
        private SimpleButton simpleButton19;
        private SimpleButton simpleButton20;
        private SimpleButton simpleButton21;
        private SimpleButton simpleButton22;
        private SimpleButton simpleButton23;
        private SimpleButton simpleButton24;
        private SimpleButton simpleButton25;
        private SimpleButton simpleButton26;
        private SimpleButton simpleButton27;
        private SimpleButton simpleButton28;
        private SimpleButton simpleButton29;
        private SimpleButton simpleButton30;
        private SimpleButton simpleButton31;
        private SimpleButton simpleButton32;
        private SimpleButton simpleButton33;
        private SimpleButton simpleButton34;
        private SimpleButton simpleButton35;
        private SimpleButton simpleButton37;
        private SimpleButton simpleButton38;
        private SimpleButton simpleButton39;
        private SimpleButton simpleButton42;
        private SimpleButton simpleButton43;
        private SimpleButton simpleButton44;
        private SimpleButton simpleButton47;
        private SimpleButton simpleButton48;
        private SimpleButton simpleButton49;
        private SimpleButton simpleButton50;
        private SimpleButton simpleButton51;
        private SimpleButton simpleButton52;
        private SimpleButton simpleButton53;
        private SimpleButton simpleButton54;
        private SimpleButton simpleButton55;
        private SimpleButton simpleButton56;
        private SimpleButton simpleButton57;
        private SimpleButton simpleButton58;
        private SimpleButton simpleButton59;
        private SimpleButton simpleButton60;
        private SimpleButton simpleButton61;
        private SimpleButton simpleButton62;
        private SimpleButton simpleButton63;
        private SimpleButton simpleButton65;
        private SimpleButton simpleButton66;
        private SimpleButton simpleButton67;
        private SimpleButton simpleButton68;
        private SimpleButton simpleButton69;
        private SimpleButton simpleButton70;
        private SimpleButton simpleButton71;
        private SimpleButton simpleButton72;
        private SimpleButton simpleButton73;
        private SimpleButton simpleButton74;
        private SimpleButton simpleButton75;
        private SimpleButton simpleButton76;
        private SimpleButton simpleButton77;
        private SimpleButton simpleButton78;
        private SimpleButton simpleButton79;
        private SimpleButton simpleButton80;
        private SimpleButton simpleButton81;
        private SimpleButton simpleButton82;
        private SimpleButton simpleButton83;
        private SimpleButton simpleButton84;
        private SimpleButton simpleButton85;
        private SimpleButton simpleButton86;
        private SimpleButton simpleButton87;
        private SimpleButton simpleButton88;
        private SimpleButton simpleButton89;
        private SimpleButton simpleButton90;
        private SimpleButton simpleButton91;
        private SimpleButton simpleButton92;
        private SimpleButton simpleButton93;
        private SimpleButton simpleButton94;
        private SimpleButton simpleButton95;
        private SimpleButton simpleButton96;
        private SimpleButton simpleButton97;
        private SimpleButton simpleButton98;
        private SimpleButton simpleButton99;
        private SimpleButton simpleButton100;
        private SimpleButton simpleButton101;
        private SimpleButton simpleButton102;
        private SimpleButton simpleButton103;
        private SimpleButton simpleButton104;
        private SimpleButton simpleButton105;
        private SimpleButton simpleButton106;
        private SimpleButton simpleButton107;
        private SimpleButton simpleButton108;
        private SimpleButton simpleButton109;
        private SimpleButton simpleButton110;
        private SimpleButton simpleButton111;
        private SimpleButton simpleButton112;
        private SimpleButton simpleButton113;
        private SimpleButton simpleButton116;
        private SimpleButton simpleButton117;
        private SimpleButton simpleButton118;
        private SimpleButton simpleButton119;
        private SimpleButton simpleButton120;
        private SimpleButton simpleButton121;
        private SimpleButton simpleButton122;
        private SimpleButton simpleButton123;
        private SimpleButton simpleButton124;
        private SimpleButton simpleButton125;
        private SimpleButton simpleButton126;
        private SimpleButton simpleButton127;
    }
}
