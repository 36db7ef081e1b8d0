/*
 * Click handlers that open bundled example projects and documentation pages from a fixed folder
 * tree under htmlhelp. Each handler takes the same three steps: set the process working directory
 * to the form's path field, step into a relative subfolder, then pass a file or folder name to
 * Process.Start. The working directory is shared by the whole process, and no handler restores it
 * afterwards. The reset to path must therefore come first, or a second click would resolve its
 * relative folder below the one the previous click left behind.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Diagnostics;



namespace Catapult
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Opens the custom function example's project file. The name handed to Process.Start is
        /// relative, so it resolves inside the folder just entered.
        /// </summary>
        private void simpleButton92_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaCustomFunctionExample";
            // Resetting to path first matters. Suppose the previous click left the process in
            // path\htmlhelp\examples\JavaServletExample. The relative location would then become
            // ...\JavaServletExample\htmlhelp\examples\JavaCustomFunctionExample, and
            // SetCurrentDirectory throws DirectoryNotFoundException unless such a nested folder
            // exists.
            Directory.SetCurrentDirectory(path);
            // A missing folder throws here and is not caught, so the exception leaves the click
            // handler and surfaces through the WinForms unhandled-exception handling.
            Directory.SetCurrentDirectory(location);
            Process.Start("CustomFunctionExample.ipr");
        }

        /// <summary>
        /// Uses the same folder as simpleButton92_Click, but opens the folder itself rather than a
        /// file.
        /// </summary>
        private void simpleButton94_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            // GetCurrentDirectory returns the absolute path just entered, so Process.Start
            // receives a folder path instead of a document name.
            Process.Start(Directory.GetCurrentDirectory());

        }

        /// <summary>
        /// Opens index.htm from the custom function example folder with whatever program the shell
        /// has registered for that file type.
        /// </summary>
        private void simpleButton93_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaCustomFunctionExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            // If the file is missing, Process.Start throws instead of returning, and nothing here
            // catches it.
            Process.Start("index.htm");

        }

        /// <summary>
        /// Opens the servlet example's project file.
        /// </summary>
        private void simpleButton99_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("ServletExample.ipr");

        }

        /// <summary>
        /// Does exactly what simpleButton99_Click does: the same folder and the same project file.
        /// </summary>
        private void simpleButton96_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("ServletExample.ipr");
        }

        /// <summary>
        /// Opens the servlet example folder itself, in the same way simpleButton94_Click opens the
        /// custom function folder.
        /// </summary>
        private void simpleButton98_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\examples\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start(Directory.GetCurrentDirectory());
        }

        /// <summary>
        /// The documentation handlers from here on come in pairs. One opens a PDF guide in a folder
        /// under htmlhelp\doc, and the other opens an HTML version from a subfolder of that same
        /// folder.
        /// </summary>
        private void simpleButton97_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing JSharp";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            // The name goes to Process.Start as a file name, not as a command line, so its spaces
            // need no quoting.
            Process.Start("Installing JSharp.pdf");
        }

        /// <summary>
        /// Opens the same PDF as simpleButton97_Click.
        /// </summary>
        private void simpleButton110_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing JSharp";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Installing JSharp.pdf");
        }

        /// <summary>
        /// HTML counterpart of the JSharp installation PDF, one folder level deeper.
        /// </summary>
        private void simpleButton104_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing JSharp\InstallingJSharp";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("InstallingJSharp.html");
        }

        /// <summary>
        /// The folder is spelled dotNet while the PDF name keeps .NET, so the folder string and the
        /// file string must each be kept exactly as they are on disk.
        /// </summary>
        private void simpleButton109_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the dotNet Engine";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Installing the .NET Engine.pdf");
        }

        /// <summary>
        /// HTML version of the .NET engine installation guide.
        /// </summary>
        private void simpleButton103_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the dotNet Engine\DotNetEngineInstall";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("DotNetEngineInstall.html");
        }

        /// <summary>
        /// PDF guide for the .NET custom function example.
        /// </summary>
        private void simpleButton108_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the DotNet Custom Function Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the DotNet Custom Function Example.pdf");
        }

        /// <summary>
        /// HTML version of the .NET custom function guide.
        /// </summary>
        private void simpleButton102_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the DotNet Custom Function Example\DotNetCustomFunctions";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("DotNetCustomFunctions.html");
        }

        /// <summary>
        /// PDF guide for the Visual Basic example.
        /// </summary>
        private void simpleButton107_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Visual Basic Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the Visual Basic Example.pdf");
        }

        /// <summary>
        /// HTML version of the Visual Basic guide.
        /// </summary>
        private void simpleButton111_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Visual Basic Example\VisualBasicExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("VisualBasicExample.html");
        }

        /// <summary>
        /// As with the engine guide, the folder says ASP dotNET while the PDF name says ASP.NET.
        /// </summary>
        private void simpleButton106_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the ASP dotNET Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the ASP.NET Example.pdf");
        }

        /// <summary>
        /// HTML version of the ASP.NET guide.
        /// </summary>
        private void simpleButton101_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the ASP dotNET Example\ASPdotNET";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("ASPdotNET.html");
        }

        /// <summary>
        /// PDF guide for the C++ command line example; the folder and file both spell it CPP.
        /// </summary>
        private void simpleButton105_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the CPP Command Line Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the CPP Command Line Example.pdf");
        }

        /// <summary>
        /// HTML version of the C++ command line guide.
        /// </summary>
        private void simpleButton100_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the CPP Command Line Example\CPPExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("CPPExample.html");
        }

        /// <summary>
        /// PDF guide for the C# command line example.
        /// </summary>
        private void simpleButton113_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the CSharp Command Line Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the CSharp Command Line Example.pdf");
        }

        /// <summary>
        /// HTML version of the C# command line guide.
        /// </summary>
        private void simpleButton112_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the CSharp Command Line Example\CSharpExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("CSharpExample.html");
        }

        /// <summary>
        /// PDF guide for the Java command line example.
        /// </summary>
        private void simpleButton124_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Command Line Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the Java Command Line Example.pdf");
        }

        /// <summary>
        /// HTML version of the Java command line guide.
        /// </summary>
        private void simpleButton116_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Command Line Example\JavaCommandLineExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("JavaCommandLineExample.html");
        }

        /// <summary>
        /// PDF guide for the Java custom function example.
        /// </summary>
        private void simpleButton123_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Custom Function Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the Java Custom Function Example.pdf");
        }

        /// <summary>
        /// HTML version of the Java custom function guide.
        /// </summary>
        private void simpleButton118_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Custom Function Example\JavaCustomFunction";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("JavaCustomFunction.html");
        }

        /// <summary>
        /// PDF guide for the Java servlet example.
        /// </summary>
        private void simpleButton122_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Servlet Example";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Running the Java Servlet Example.pdf");
        }

        /// <summary>
        /// HTML version of the Java servlet guide.
        /// </summary>
        private void simpleButton117_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Running the Java Servlet Example\JavaServletExample";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("JavaServletExample.html");
        }

        /// <summary>
        /// The folder name and the PDF name differ in wording, so each string must match its own
        /// entry on disk.
        /// </summary>
        private void simpleButton127_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing IntelliJ and Linking your JDK";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Installing IntelliJ IDEA and Linking to your JDK.pdf");
        }

        /// <summary>
        /// HTML version of the IDE and JDK installation guide.
        /// </summary>
        private void simpleButton121_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing IntelliJ and Linking your JDK\IntelliJInstall";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("IntelliJInstall.html");
        }

        /// <summary>
        /// PDF guide for installing the Java engine.
        /// </summary>
        private void simpleButton126_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the Java Engine";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Installing the Java Engine.pdf");
        }

        /// <summary>
        /// HTML version of the Java engine installation guide.
        /// </summary>
        private void simpleButton120_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the Java Engine\JavaEngineInstallation";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("JavaEngineInstallation.html");
        }

        /// <summary>
        /// PDF guide for the Java engine's prerequisites.
        /// </summary>
        private void simpleButton125_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the Requirements for the Java Engine";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("Installing the Requirements for the Java Engine.pdf");
        }

        /// <summary>
        /// Like every handler here, this one leaves the working directory at its folder after
        /// returning, so any later relative file operation in the process resolves from there.
        /// </summary>
        private void simpleButton119_Click(object sender, EventArgs e)
        {
            const string location = @".\htmlhelp\doc\Installing the Requirements for the Java Engine\JavaEngineRequirements";
            Directory.SetCurrentDirectory(path);
            Directory.SetCurrentDirectory(location);
            Process.Start("JavaEngineRequirements.html");
        }
    }
}
