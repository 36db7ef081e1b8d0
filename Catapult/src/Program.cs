/*
 * Starts the application and chooses the engine mode the main form runs in, storing the choice in
 * static fields that other code can read. A first argument of -w, -d or -j selects mode 0, 1 or 2
 * directly. With no arguments, the mode is inferred from the working directory: .NET is tried
 * first and the jar second. Application.Run shows Form1 and blocks until it closes, then Adios
 * ends the process. whichEngine separately searches a fixed install folder for the jar and the
 * config file and records where each was found.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.IO;

namespace Catapult
{
    static class Program
    {
        public static string var = "Where is Waldo?";

        /// <summary>
        /// Holds 0, 1 or 2. Main assigns it before creating each Form1, so the value is already set
        /// when the form's constructor runs.
        /// </summary>
        public static int engine = 0;
        public static string ErootFolder = "";
        public static string jErootFolder = "";
        public static string dErootFolder = "";
        public static int startFlag = 0;

        /// <summary>
        /// WinForms needs a single-threaded apartment for COM-based features such as common dialogs
        /// and the clipboard.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {


            Application.EnableVisualStyles();
            // Must run before any window is created, or it throws InvalidOperationException.
            Application.SetCompatibleTextRenderingDefault(false);
            if (args.Length > 0)
            {
                switch (args[0])
                {
                    case "-w":
                        engine = 0;
                        Application.Run(new Form1());
                        break;
                    case "-d":
                        engine = 1;
                        Application.Run(new Form1());
                        break;
                    case "-j":
                        engine = 2;
                        Application.Run(new Form1());
                        break;
                    // For any other argument no loop is running yet, so Application.Exit has
                    // nothing to end and control falls through to Adios.
                    default:
                        Application.Exit();
                        break;
                }
            }
            else
            {
                engine = 0;

                string currentDirectory = Directory.GetCurrentDirectory();
                ErootFolder = currentDirectory;
                // This is a case-sensitive substring test. A directory such as C:\Apps\.NET\Bin
                // selects mode 1, while C:\Apps\.net\Bin does not.
                if (currentDirectory.Contains(@".NET"))
                {
                    try{
                    engine = 1;
                    Application.Run(new Form1());
                    }catch
                    {
                        // If Form1 throws while being built or run, the user is told, and engine
                        // goes back to 0 so the jar check below still runs.
                        MessageBox.Show("No .NET here...lets try for Java");
                        engine = 0;
                    }
                }
                // The file name is relative, so it is looked up in the current directory. The jar
                // is tried only when the .NET form was not shown or failed.
                if (engine == 0 && File.Exists("ObterenReports.jar"))
                {
                    // Failures of the jar-mode form are swallowed without any message.
                    try
                    {
                        engine = 2;
                         Application.Run(new Form1());
                     }catch
                     {
                    }
                }
            }
            Adios();
        }


        /// <summary>
        /// Searches recursively for the jar and then for the config file. Each find switches the
        /// working directory to that file's folder and records it. If both are found, Form2 is
        /// shown and the method returns 1, the value set by the config find; otherwise it returns
        /// 2.
        /// </summary>
        private static int whichEngine(int autoDetermine)
        {

            MessageBox.Show("Makes it into loop");
            DirectoryInfo programFileDir = new DirectoryInfo(@"C:\Program Files (x86)\Windward Studios\");
            MessageBox.Show("Passed checking for (x86)");
            DirectoryInfo programFileDirx86 = new DirectoryInfo(@"C:\Program Files (x86)\Windward Studios\");
            MessageBox.Show("Same (x86)");
            DirectoryInfo programFileDirFull = new DirectoryInfo(@"C:\Program Files\Obteren Studios\");
            MessageBox.Show("Made it past no (x86)");
            if (programFileDirx86 == null && programFileDirFull == null)
            {
                MessageBox.Show("You do not have any Obteren Engines installed!", "Catapult System Check", MessageBoxButtons.OK);
                Environment.Exit(1);
            }
            if (programFileDirx86 == null && programFileDirFull != null)
            {
                programFileDir = programFileDirFull;
            }
            if (programFileDirx86 != null && programFileDirFull == null)
            {
                programFileDir = programFileDirx86;
            }
            programFileDir = programFileDirx86;
            try
            {

                // GetFiles throws if the folder is missing or a subfolder is unreadable. The empty
                // catch then leaves engine, jErootFolder and startFlag as they were.
                FileInfo[] JavaJarArray = programFileDir.GetFiles("ObterenReports.jar", SearchOption.AllDirectories);
                if (JavaJarArray.Length >0){
                    foreach(FileInfo jFile in JavaJarArray){
                        if(jFile.Name=="ObterenReports.jar"){
                            Directory.SetCurrentDirectory(jFile.DirectoryName);
                            engine = 2;
                            jErootFolder = jFile.DirectoryName;
                            startFlag = 1;
                            break;
                        }
                    }
                }
                
            }
            catch
            {
            }
            try
            {

                FileInfo[] dotNetConfigArray = programFileDir.GetFiles("ObterenReports.dll.config", SearchOption.AllDirectories);
                if (dotNetConfigArray.Length > 0)
                {
                    foreach (FileInfo dotNetConfigFile in dotNetConfigArray)
                    {
                        if (dotNetConfigFile.Name == "ObterenReports.dll.config")
                        {
                            Directory.SetCurrentDirectory(dotNetConfigFile.DirectoryName);
                            engine = 1;
                            dErootFolder = dotNetConfigFile.DirectoryName;
                            // The jar sets startFlag to 1 and the config adds 1. Finding both
                            // gives 2 and opens Form2, while finding only one leaves it at 1.
                            startFlag += 1;
                            break;
                        }
                    }
                }

            }
            catch
            {
               
            }
            if (startFlag > 1)
            {
                Application.Run(new Form2());
                return engine;
            }
            else
            {
                engine = 2;
                return engine;
            }
        }

        private static void Adios()
        {
            // After Application.Run has returned on this thread no loop is running, so calls from
            // Main take the Environment.Exit(1) branch and the process ends with code 1.
            if (Application.MessageLoop)
            {
                // WinForms app
                Application.Exit();
            }
            else
            {
                // Console app
                Environment.Exit(1);
            }
        }
    }
}
