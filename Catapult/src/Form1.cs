/*
 * Launcher window that shows a set of tab pages chosen by the engine number in Program.engine. Its
 * buttons open bundled example projects, their folders and read-me pages, run a test batch script
 * and show its HTML report, open web pages, show environment variables, or exit. Most file
 * handlers follow one pattern: reset the process-wide current directory to the startup folder in
 * path, step into a relative example folder, then pass a file name or the folder itself to
 * Process.Start so the shell opens it. The current directory is shared by the whole process, so
 * each handler has to reset it before using a relative path. The constructor also fills two note
 * boxes with setup text, one for each engine kind.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using System.IO;
using System.Diagnostics;
using System.Threading;

namespace Catapult
{
    public partial class Form1 : Form
    {

        /// <summary>
        /// Captured when the form is constructed, before any handler changes the current directory,
        /// and used by the handlers as the base for the example folders and Test. If the program is
        /// started from another working directory, every relative path below resolves from that
        /// directory instead.
        /// </summary>
        string path = System.IO.Directory.GetCurrentDirectory();
        /// <summary>
        /// Engine label appended to the window title. It stays empty for an engine number outside 0
        /// to 2, which leaves the title as the fixed name followed by two spaces.
        /// </summary>
        string myEngine = "";

        public Form1()
        {
            // The designer controls must exist before the switch touches the tab pages, so this
            // call has to come first.
            InitializeComponent();

            // The engine number decides which of the twenty-one tab pages are visible and in what
            // order. 0 shows one page, 1 shows nine and 2 shows seven; any other value leaves the
            // designer's visibility and order unchanged.
            switch (Program.engine) {
                case 0:  //Engine not Installed or Not Selected
                    myEngine = "(Absolutely Nothing)";        
                    xtraTabPage1.PageVisible = false;
                    xtraTabPage2.PageVisible = false;
                    xtraTabPage3.PageVisible = false;
                    xtraTabPage4.PageVisible = false;
                    xtraTabPage5.PageVisible = false;
                    xtraTabPage6.PageVisible = false;
                    xtraTabPage7.PageVisible = false;
                    xtraTabPage8.PageVisible = false;
                    xtraTabPage9.PageVisible = false;
                    xtraTabPage10.PageVisible = false;
                    // Page 11 is the only page left visible in this branch.
                    xtraTabPage11.PageVisible = true;
                    xtraTabPage12.PageVisible = false;
                    xtraTabPage13.PageVisible = false;
                    xtraTabPage14.PageVisible = false;
                    xtraTabPage15.PageVisible = false;
                    xtraTabPage16.PageVisible = false;
                    xtraTabPage17.PageVisible = false;
                    xtraTabPage18.PageVisible = false;
                    xtraTabPage19.PageVisible = false;
                    xtraTabPage20.PageVisible = false;
                    xtraTabPage21.PageVisible = false;
                    xtraTabControl1.TabPages.Move(-1, xtraTabPage11);
                    break;
                case 1: //.NET Engine
                    myEngine = "(.NET Engine)";
                    xtraTabPage1.PageVisible = true;
                    xtraTabPage2.PageVisible = false;
                    xtraTabPage3.PageVisible = false;
                    xtraTabPage4.PageVisible = true;
                    xtraTabPage5.PageVisible = true;
                    xtraTabPage6.PageVisible = false;
                    xtraTabPage7.PageVisible = false;
                    xtraTabPage8.PageVisible = false;
                    xtraTabPage9.PageVisible = false;
                    xtraTabPage10.PageVisible = false;
                    // Page 11, the sole page of branch 0, is hidden once an engine is selected.
                    xtraTabPage11.PageVisible = false;
                    xtraTabPage12.PageVisible = true;
                    xtraTabPage13.PageVisible = true;
                    xtraTabPage14.PageVisible = true;
                    xtraTabPage15.PageVisible = true;
                    xtraTabPage16.PageVisible = true;
                    xtraTabPage17.PageVisible = false;
                    xtraTabPage18.PageVisible = false;
                    xtraTabPage19.PageVisible = false;
                    xtraTabPage20.PageVisible = true;
                    xtraTabPage21.PageVisible = false;
                    // The target indexes start at 1, so index 0 is not part of the explicit
                    // ordering; the visible pages are placed from there in the order listed.
                    xtraTabControl1.TabPages.Move(1, xtraTabPage1);       //Help
                    xtraTabControl1.TabPages.Move(2, xtraTabPage12);      //Links Suppport
                    xtraTabControl1.TabPages.Move(3, xtraTabPage13);      //Links Wiki
                    xtraTabControl1.TabPages.Move(4, xtraTabPage14);      //Links Download
                    xtraTabControl1.TabPages.Move(5, xtraTabPage15);      //Links Ideas
                    xtraTabControl1.TabPages.Move(6, xtraTabPage16);      //Links Social
                    xtraTabControl1.TabPages.Move(7, xtraTabPage4);       //Examples
                    xtraTabControl1.TabPages.Move(8, xtraTabPage5);       //Utilities
                    xtraTabControl1.TabPages.Move(9, xtraTabPage20);      //Learn
                    // Page 7 was hidden above, so this move changes only its position and not what
                    // the user sees.
                    xtraTabControl1.TabPages.Move(-1, xtraTabPage7);      //Read Me First - moved to end
                    break;
                case 2: //Java 
                    myEngine = "(Java Engine)";
                    xtraTabPage1.PageVisible = false;
                    xtraTabPage2.PageVisible = false;
                    xtraTabPage3.PageVisible = false;
                    xtraTabPage4.PageVisible = false;
                    xtraTabPage5.PageVisible = false;
                    xtraTabPage6.PageVisible = true;   // Links 
                    // This branch also replaces the captions of pages 6, 7 and 9, overriding the
                    // text the designer gave them.
                    xtraTabPage6.Text = "Links";
                    xtraTabPage7.PageVisible = true;   // Read Me First
                    xtraTabPage7.Text = "Read Me First";

                    xtraTabPage8.PageVisible = false;
                    xtraTabPage9.PageVisible = true;   // Utilities
                    xtraTabPage9.Text = "Utilities";

                    xtraTabPage10.PageVisible = false;
                    xtraTabPage11.PageVisible = false;
                    xtraTabPage12.PageVisible = false;
                    xtraTabPage13.PageVisible = false;
                    xtraTabPage14.PageVisible = false;
                    xtraTabPage15.PageVisible = false;
                    xtraTabPage16.PageVisible = false;

                    xtraTabPage17.PageVisible = true;  // Quick Start - Examples
                    xtraTabPage18.PageVisible = true;  // Quick Start - Documentation
                    xtraTabPage19.PageVisible = true;  // Quick Start - Links
                    xtraTabPage20.PageVisible = false;
                    // Page 21 is made visible but is not moved below, so its position comes from
                    // the designer order as shifted by the moves.
                    xtraTabPage21.PageVisible = true;
                    
                    xtraTabControl1.TabPages.Move(1, xtraTabPage7);       //Read Me First
                    xtraTabControl1.TabPages.Move(2, xtraTabPage17);      //Quick Start Examples
                    xtraTabControl1.TabPages.Move(3, xtraTabPage18);      //Quick Start Documentation
                    xtraTabControl1.TabPages.Move(4, xtraTabPage19);      //Quick Start Links     
                    xtraTabControl1.TabPages.Move(5, xtraTabPage9);       //Utilities
                    xtraTabControl1.TabPages.Move(6, xtraTabPage6);       //Links

                    // Only this branch selects a page explicitly, so this layout opens on page 7;
                    // the other branches open on whatever page the control selects by default.
                    xtraTabControl1.SelectedTabPage = xtraTabPage7;
                    break;
                // An unknown engine value makes no page changes and keeps the empty engine label.
                default:
                    break;
            }

            string todayDate = DateTime.Today.ToString("M/d/yyyy");       

            // Example: engine 1 produces the fixed name, two spaces, then the parenthesised .NET
            // label.
            this.Text = "Catapult" + "  " + myEngine;

            // Each piece ends either mid-sentence or with \r\n\r\n, so the joined text forms
            // paragraphs separated by blank lines when shown in a multiline text box.
            string line1 =  "Please Note:  You will need Visual Studio 2010 or 2005 to run these examples.\r\n\r\n";
            string line2 =  "If you have VS2010 and VS2005 installed then the examples may open different IDE's. ";
            string line3 =  "If the example project file does not open VisualStudio as expected, browse to the project file and open it manually.\r\n\r\n";
            string line4 =  "If you do not have write permission for the installation directory that contains ";
            string line5 =  "the examples they will fail to compile.  You should change the permissions as required ";
            string line6 =  "or copy the 'htmlhelp' folder to another location.\r\n\r\n";
            string line7 =  "If you did not elect to install the .dlls in the GAC, for the ASP.NET example run the 'copy_dlls.bat' ";
            string line8 =  "file located in the project directory (Quillmark Software\\Quillmark .NET Engine\\htmlhelp\\examples\\ASPNetExample) to move a copy of the .dlls to the project.\r\n\r\n";
            string line9 =  "THANK YOU FOR USING QUILLMARK!";
            // Filled for every engine value, even when the page holding this box is hidden.
            textBox1.Text = line1 + line2 + line3 + line4 + line5 + line6 + line7 + line8 + line9;

            string line10 = "Please Note:  You will need a Java JRE or JDK and a Java IDE installed to run the examples.  These can be downloaded from the links on Catapult.\r\n\r\n";            
            string line11 = "The servlet example is pre-compiled to run under Tomcat6 (download from the link), but you may have ";
            string line12 = "to recompile against your JDK.  You can use the 'src\\com\\quillmark\\build.bat file ";
            string line13 = "as an example of how to do that at the command-line.\r\n\r\n";            
            string line14 = "THANK YOU FOR USING QUILLMARK!";
            // The Java notes are also set regardless of the switch above.
            textBox2.Text = line10 + line11 + line12 + line13 + line14;          
        }              

        private void xtraTabPage1_Paint(object sender, PaintEventArgs e)
        {

        }

        private void xtraTabControl1_Click(object sender, EventArgs e)
        {

        }

        private void xtraTabPage6_Paint(object sender, PaintEventArgs e)
        {

        }

        /// <summary>
        /// Runs Test\run.bat in a console and opens report.htm if the file exists after a fixed
        /// wait. simpleButton29, 59 and 66 repeat this sequence, with a 500 ms pause before opening
        /// the report instead of 2 seconds.
        /// </summary>
        private void simpleButton1_Click(object sender, EventArgs e)
        {
            string batfile = @" /K run.bat";
            // Moves the process-wide current directory into Test, so the relative file names below
            // resolve there. It stays there until another handler resets it.
            Directory.SetCurrentDirectory(path + "\\Test");
            // Any previous report is deleted first, so the existence check below can only see
            // output from this run.
            if (File.Exists("report.htm"))
            {
                File.Delete("report.htm");
            }
            // /K keeps the console open after the batch ends, so the process does not exit on its
            // own; it is killed below.
            Process myhandle = Process.Start("CMD.exe", batfile);
            // A fixed 5-second wait on the UI thread, during which the form does not respond. If
            // the script has not written the report by then, the check below fails and no report
            // is opened.
            Thread.Sleep(5000);
            // The unconditional break means this loop runs at most once, so it acts as an if: one
            // more 2-second pause, then the report is opened.
            while (File.Exists("report.htm"))
            {
                Thread.Sleep(2000);
                // Process.Start can return null when the file is handed to an already-running
                // program, which is why Dispose is null-conditional.
                Process reportProcess = Process.Start(@"report.htm");
                reportProcess?.Dispose();
                break;
            }
            // The console is killed whether or not a report appeared.
            myhandle.Kill();
            myhandle.Dispose();
        }

        private void simpleButton2_Click(object sender, EventArgs e)
        {
            // Closes all forms and ends the message loop. simpleButton28, 58 and 65 do the same.
            Application.Exit();
        }

        private void simpleButton3_Click(object sender, EventArgs e)
        {
            // Shows Program.var and then the engine number in two modal message boxes; the second
            // appears only after the first is closed.
            MessageBox.Show(Program.var);
            MessageBox.Show(Program.engine.ToString());
        }

        private void simpleButton4_Click(object sender, EventArgs e)
        {
            // Both directory changes are needed. For example, after simpleButton1 the current
            // directory is path\Test; without the reset, this relative source would be looked up
            // under Test.
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            // The shell opens the solution with its associated program. If the file is missing,
            // Process.Start throws.
            Process.Start("RunReport.sln");
        }

        private void simpleButton16_Click(object sender, EventArgs e)
        {
             
        }

        /// <summary>
        /// Opens the ASP.NET example solution; simpleButton70 does exactly the same.
        /// </summary>
        private void simpleButton6_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start("Windward.sln");

        }

        /// <summary>
        /// The C++ project sits in the samples subfolder, one level below the folder whose
        /// index.htm simpleButton24 opens.
        /// </summary>
        private void simpleButton5_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample\\samples";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start("RunReportCPP.vcproj");    
        
        }

        /// <summary>
        /// Opens the custom-function example solution; simpleButton83 and simpleButton80 open the
        /// same file.
        /// </summary>
        private void simpleButton7_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start("WindwardCustomFunctions.sln");        
        }

        /// <summary>
        /// The solution name contains spaces. It is passed as a single file name to the shell, so
        /// no quoting is needed.
        /// </summary>
        private void simpleButton8_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"Windward VB Example.sln");        
        }

        /// <summary>
        /// Passing a folder path opens that folder in the system file browser. simpleButton19, 20,
        /// 21 and 9 do the same for the other .NET examples.
        /// </summary>
        private void simpleButton18_Click(object sender, EventArgs e)
        {

            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            // GetCurrentDirectory returns the absolute folder just entered, so the shell gets a
            // full path instead of the relative source.
            Process.Start(Directory.GetCurrentDirectory());          
        }

        private void simpleButton19_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample\\samples";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            // This opens the samples subfolder, not the C++ example root.
            Process.Start(Directory.GetCurrentDirectory());

        }

        private void simpleButton20_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        private void simpleButton21_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());

        }

        private void simpleButton9_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the ASP.NET example's read-me page in the program associated with .htm files.
        /// </summary>
        private void simpleButton25_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// This read-me is in the C++ example root, one level above the samples folder that the
        /// project and explore buttons use.
        /// </summary>
        private void simpleButton24_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Same read-me pattern for the custom-function example.
        /// </summary>
        private void simpleButton22_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Same read-me pattern for the Visual Basic example.
        /// </summary>
        private void simpleButton26_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Same run-and-show sequence as simpleButton1, but it waits 500 ms instead of 2 seconds
        /// before opening the report.
        /// </summary>
        private void simpleButton29_Click(object sender, EventArgs e)
        {
             string batfile = @" /K run.bat";
            Directory.SetCurrentDirectory(path + "\\Test");
            if (File.Exists("report.htm"))
            {
                File.Delete("report.htm");
            }
            Process myhandle = Process.Start("CMD.exe", batfile);
            // The UI is blocked for the full 5 seconds even when the script finishes sooner.
            Thread.Sleep(5000);
            while (File.Exists("report.htm"))
            {
                Thread.Sleep(500);
                Process reportProcess = Process.Start(@"report.htm");
                reportProcess?.Dispose();
                break;
            }
            // The console started with /K is still running here, so Kill is what ends it.
            myhandle.Kill();        
            myhandle.Dispose();
        }

        private void simpleButton28_Click(object sender, EventArgs e)
        {
            Application.Exit();
        }

        /// <summary>
        /// Passing a web address to Process.Start lets the shell open it in the default browser.
        /// simpleButton33, 32, 31 and 30 open other pages the same way.
        /// </summary>
        private void simpleButton34_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.quillmark.example");
        }

        private void simpleButton33_Click(object sender, EventArgs e)
        {
            Process.Start("http://wiki.quillmark.example");
        }

        private void simpleButton32_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.quillmark.example/downloads.htm");
        }

        private void simpleButton31_Click(object sender, EventArgs e)
        {
            Process.Start("http://wiki.quillmark.example/.NET_Engine");
        }

        private void simpleButton30_Click(object sender, EventArgs e)
        {
            Process.Start("http://ideas.quillmark.example");
        }

        private void textBox1_TextChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// The .ipr project file opens with whatever program is associated with that extension. A
        /// missing association or file makes Process.Start throw.
        /// </summary>
        private void simpleButton50_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReport.ipr");
        }

        /// <summary>
        /// Opens the Java command-line example folder in the file browser.
        /// </summary>
        private void simpleButton44_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the Java custom-function project file; simpleButton95 does the same.
        /// </summary>
        private void simpleButton49_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"CustomFunctionExample.ipr");
        }

        private void simpleButton43_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the read-me page of the Java custom-function example.
        /// </summary>
        private void simpleButton38_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Opens the servlet example's project file.
        /// </summary>
        private void simpleButton48_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"ServletExample.ipr");
        }

        private void simpleButton42_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// This example's read-me has the .html extension, while the other examples use .htm.
        /// </summary>
        private void simpleButton37_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.html");
        }

        /// <summary>
        /// ".\\" is the current folder itself, so after the reset this opens
        /// Documentation_Index.htm directly in path.
        /// </summary>
        private void simpleButton47_Click(object sender, EventArgs e)
        {
            string source = ".\\";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"Documentation_Index.htm");
        }

        /// <summary>
        /// Opens a wiki page for the Java engine in the default browser.
        /// </summary>
        private void simpleButton53_Click(object sender, EventArgs e)
        {
            Process.Start("http://wiki.quillmark.example/Java_Engine");
        }

        /// <summary>
        /// Runs the same test script as simpleButton1, but only when CLASSPATH mentions the jar.
        /// Contains is a case-sensitive substring test: the jar listed in any folder passes, but
        /// the same name in different letter case fails.
        /// </summary>
        private void simpleButton59_Click(object sender, EventArgs e)
        {
            string strPath = System.Environment.GetEnvironmentVariable("CLASSPATH");
            string strSearch = @"WindwardReports.jar";

            // GetEnvironmentVariable returns null when the variable is unset. The null test comes
            // first, so Contains is never called on null.
            if (strPath != null && strPath.Contains(strSearch))
            {
                string batfile = @" /K run.bat";
                Directory.SetCurrentDirectory(path + "\\Test");
                if (File.Exists("report.htm"))
                {
                    File.Delete("report.htm");
                }
                Process myhandle = Process.Start("CMD.exe", batfile);
                // Same 5-second wait as the other run handlers, followed by a 500 ms pause if the
                // report exists.
                Thread.Sleep(5000);
                while (File.Exists("report.htm"))
                {
                    Thread.Sleep(500);
                    Process reportProcess = Process.Start(@"report.htm");
                    reportProcess?.Dispose();
                    break;
                }
                myhandle.Kill();
                myhandle.Dispose();
            }
            else
            {
                // Shown only when CLASSPATH is unset or does not contain the jar name; the script
                // is not started in that case.
                MessageBox.Show("The CLASSPATH is not set.\r\n\r\nPlease close and relaunch this utility from the Icon on your Desktop.\r\n");
            }
        }

        /// <summary>
        /// Opens the read-me page of the Java command-line example.
        /// </summary>
        private void simpleButton39_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// This button and simpleButton61, 62, 63 and 67 open external download pages for the tools
        /// that the Java notes mention.
        /// </summary>
        private void simpleButton60_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.oracle.com/technetwork/java/javase/downloads/index.html");
        }

        private void simpleButton61_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.jetbrains.com/idea/download/");
        }

        private void simpleButton62_Click(object sender, EventArgs e)
        {
            Process.Start("http://tomcat.apache.org/download-60.cgi");
        }

        private void textBox2_TextChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Same guarded run as simpleButton59, but when CLASSPATH lacks the jar nothing happens and
        /// no message is shown.
        /// </summary>
        private void simpleButton66_Click(object sender, EventArgs e)
        {
            string strPath = System.Environment.GetEnvironmentVariable("CLASSPATH");
            string strSearch = @"WindwardReports.jar";

            if (strPath != null && strPath.Contains(strSearch))
            {
                string batfile = @" /K run.bat";
                Directory.SetCurrentDirectory(path + "\\Test");
                if (File.Exists("report.htm"))
                {
                    File.Delete("report.htm");
                }
                Process myhandle = Process.Start("CMD.exe", batfile);
                Thread.Sleep(5000);
                while (File.Exists("report.htm"))
                {
                    Thread.Sleep(500);
                    Process reportProcess = Process.Start(@"report.htm");
                    reportProcess?.Dispose();
                    break;
                }
                myhandle.Kill();
                myhandle.Dispose();
            }
        }

        private void simpleButton58_Click(object sender, EventArgs e)
        {
            Application.Exit();
        }

        private void simpleButton65_Click(object sender, EventArgs e)
        {
            Application.Exit();
        }

        /// <summary>
        /// Opens the read-me page of the C# command-line example.
        /// </summary>
        private void simpleButton23_Click(object sender, EventArgs e)
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// simpleButton35 and simpleButton51 open the same help-desk page. simpleButton56, 55, 54
        /// and 52 repeat the addresses of simpleButton34, 33, 32 and 30.
        /// </summary>
        private void simpleButton35_Click(object sender, EventArgs e)
        {
            Process.Start("http://helpdesk.quillmark.example");
        }

        private void simpleButton56_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.quillmark.example");
        }

        private void simpleButton55_Click(object sender, EventArgs e)
        {
            Process.Start("http://wiki.quillmark.example");
        }

        private void simpleButton54_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.quillmark.example/downloads.htm");
        }

        private void simpleButton52_Click(object sender, EventArgs e)
        {
            Process.Start("http://ideas.quillmark.example");
        }

        private void simpleButton51_Click(object sender, EventArgs e)
        {
            Process.Start("http://helpdesk.quillmark.example");
        }

        private void simpleButton63_Click(object sender, EventArgs e)
        {
            Process.Start("http://www.eclipse.org/downloads/");
        }

        private void simpleButton67_Click(object sender, EventArgs e)
        {
            Process.Start("http://netbeans.org/downloads/");
        }

        private void label1_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Shows the raw CLASSPATH value. Any exception raised while showing it is caught and
        /// ignored, so the click then has no visible effect.
        /// </summary>
        private void simpleButton57_Click(object sender, EventArgs e)  //Check CLASSPATH
        {
            string strPath = System.Environment.GetEnvironmentVariable("CLASSPATH");
            try
            {
                MessageBox.Show(strPath);
            }
            catch
            {
            }
        }

        /// <summary>
        /// Same as the CLASSPATH check, but it shows PATH, which can be a long list of folders
        /// separated by semicolons.
        /// </summary>
        private void simpleButton27_Click(object sender, EventArgs e)  // Check PATH
        {
            string strPath = System.Environment.GetEnvironmentVariable("PATH");
            try
            {
                MessageBox.Show(strPath);
            }
            catch
            {
            }
        }

        private void simpleButton70_Click(object sender, EventArgs e)  //.Net Example
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"Windward.sln");
        }

        /// <summary>
        /// Checks that the alternate solution exists before starting it. When the file is absent,
        /// the user gets a message instead of the exception Process.Start would throw.
        /// </summary>
        private void simpleButton71_Click(object sender, EventArgs e)  //.net VS2005
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            if (File.Exists("WindwardVS2005.sln"))
            {
                Process.Start(@"WindwardVS2005.sln");
            }
            else
            {
                MessageBox.Show("The ASPNetExample project for VS2005 is not on your system.\nPlease upgrade to the .NETEngine version 10.1.23.0 or newer.");
            }
        }

        /// <summary>
        /// Opens the ASP.NET example folder in the file browser.
        /// </summary>
        private void simpleButton69_Click(object sender, EventArgs e)  //.net explore
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the ASP.NET example's read-me page.
        /// </summary>
        private void simpleButton68_Click(object sender, EventArgs e)  // .net read me
        {
            string source = ".\\htmlhelp\\examples\\ASPNetExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// simpleButton75 and simpleButton72 open different files in the same samples folder: the
        /// .vcproj project here and the .sln solution there.
        /// </summary>
        private void simpleButton75_Click(object sender, EventArgs e)  // Launch CPP VS2010
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample\\samples";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReportCPP.vcproj"); 
        }

        private void simpleButton72_Click(object sender, EventArgs e)  // CPP VS2005
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample\\samples";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReportCPP.sln"); 
        }

        /// <summary>
        /// Opens the C++ samples subfolder in the file browser.
        /// </summary>
        private void simpleButton74_Click(object sender, EventArgs e)  //CPP Explore
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample\\samples";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// The read-me comes from the C++ example root, not from samples.
        /// </summary>
        private void simpleButton73_Click(object sender, EventArgs e)  // CPP read me
        {
            string source = ".\\htmlhelp\\examples\\CPPCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// simpleButton79 and simpleButton76 start the same RunReport.sln; the two buttons differ
        /// only in which control triggers them.
        /// </summary>
        private void simpleButton79_Click(object sender, EventArgs e)  // Launch C# VS2010
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReport.sln");
        }

        private void simpleButton76_Click(object sender, EventArgs e)  // C# VS2005
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReport.sln");
        }

        /// <summary>
        /// Opens the C# example folder in the file browser.
        /// </summary>
        private void simpleButton78_Click(object sender, EventArgs e)  // C# explore
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the C# example's read-me page.
        /// </summary>
        private void simpleButton77_Click(object sender, EventArgs e)  // C# readme
        {
            string source = ".\\htmlhelp\\examples\\CSharpCommandLineSample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Opens the same solution as simpleButton80 and simpleButton7.
        /// </summary>
        private void simpleButton83_Click(object sender, EventArgs e)  // .Net CFE VS2010
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"WindwardCustomFunctions.sln");
        }

        private void simpleButton80_Click(object sender, EventArgs e)  // .Net CFE VS2005
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"WindwardCustomFunctions.sln"); 
        }

        /// <summary>
        /// Opens the custom-function example folder in the file browser.
        /// </summary>
        private void simpleButton82_Click(object sender, EventArgs e)  // .Net CFE explore
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the custom-function example's read-me page.
        /// </summary>
        private void simpleButton81_Click(object sender, EventArgs e)  // .Net CFE Readme
        {
            string source = ".\\htmlhelp\\examples\\DotNetCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");
        }

        /// <summary>
        /// Opens the Visual Basic solution in the example root.
        /// </summary>
        private void simpleButton87_Click(object sender, EventArgs e)  // .net VB VS2010
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"Windward VB Example.sln");
        }

        /// <summary>
        /// Unlike the other Visual Basic buttons, this one steps into a subfolder and checks that
        /// the solution there exists. If the subfolder itself is absent, SetCurrentDirectory throws
        /// before the check runs.
        /// </summary>
        private void simpleButton84_Click(object sender, EventArgs e)  // .net VB VS2005
        {
             string source = ".\\htmlhelp\\examples\\VisualBasicExample\\Windward VB Example VS2005";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            if (File.Exists("Windward VB Example VS2005.sln"))
            {
                        Process.Start(@"Windward VB Example VS2005.sln");
            }
            else
            {
                MessageBox.Show("The VisualBasicExample project for VS2005 is not on your system.\nPlease upgrade to the .NETEngine version 10.1.23.0 or newer.");
            }
        }

        /// <summary>
        /// Opens the Visual Basic example folder in the file browser.
        /// </summary>
        private void simpleButton86_Click(object sender, EventArgs e)  // .net VB explorer
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());

        }

        /// <summary>
        /// Opens the Visual Basic example's read-me page.
        /// </summary>
        private void simpleButton85_Click(object sender, EventArgs e)  //.net VB readme
        {
            string source = ".\\htmlhelp\\examples\\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"index.htm");

        }

        /// <summary>
        /// simpleButton91 and simpleButton88 both open RunReport.ipr, the same file as
        /// simpleButton50.
        /// </summary>
        private void simpleButton91_Click(object sender, EventArgs e)  // Java CLE Project File
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReport.ipr");

        }

        private void simpleButton88_Click(object sender, EventArgs e)  // Java CLE IDEA
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"RunReport.ipr");

        }

        /// <summary>
        /// Opens the Java command-line example folder in the file browser.
        /// </summary>
        private void simpleButton90_Click(object sender, EventArgs e)  // Java  CLE explorer
        {
            string source = ".\\htmlhelp\\examples\\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// Opens the top-level Documentation_Index.htm in path, the same page as simpleButton47,
        /// not a file inside the example folder.
        /// </summary>
        private void simpleButton89_Click(object sender, EventArgs e)  // Java CLE readme
        {
            string source = ".\\";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"Documentation_Index.htm");

        }

        /// <summary>
        /// Opens the Java custom-function project, the same file as simpleButton49.
        /// </summary>
        private void simpleButton95_Click(object sender, EventArgs e)  // Java CFE Project
        {
            string source = ".\\htmlhelp\\examples\\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(source);
            Process.Start(@"CustomFunctionExample.ipr"); 
        }       
    }
}
