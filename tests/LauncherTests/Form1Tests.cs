/*
 * Tests the launcher form by building it as the program does, setting the static engine choice and
 * then constructing it, inside a fresh temp folder that each test makes current and deletes
 * afterwards. Private controls, pages and handlers are reached by reflection: Field reads a
 * control, Tabs lists the visible pages, and Click raises a button's Click. Tests that start a
 * console write a run.bat whose first line records the console's process id in cmd.pid.
 * AssertKilled then polls /proc until that process is gone or a zombie, and Dispose kills any that
 * outlives its test. Current directory, PATH and CLASSPATH are process-wide, so every test
 * restores what it changes.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using Catapult;
using DevExpress.XtraTab;
using Xunit;

namespace LauncherTests
{
    /// <summary>
    /// Form1 as Program.Main joins it: Program.engine set, then a new Form1, started in a folder of
    /// the test's own, which the form takes as its root. The CMD.exe stand-in of stubs/bin is on PATH.
    /// </summary>
    public class Form1Tests : IDisposable
    {
        /// <summary>
        /// Non-public instance members: private control fields, Control.OnClick, Component.Events
        /// and the handler methods.
        /// </summary>
        const BindingFlags Any = BindingFlags.NonPublic | BindingFlags.Instance;
        readonly string start = Directory.GetCurrentDirectory();
        /// <summary>
        /// xUnit builds a new instance for each test, so each test gets its own folder.
        /// </summary>
        readonly string root = Path.Combine(Path.GetTempPath(), "catapult-" + Guid.NewGuid().ToString("N"));

        static Form1Tests()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "stubs/bin/CMD.exe"))) dir = Path.GetDirectoryName(dir);
            // The folder goes first in PATH, joined with the Unix ':' separator, so the CMD.exe
            // found there wins over any other.
            Environment.SetEnvironmentVariable("PATH", Path.Combine(dir, "stubs/bin") + ":" + Environment.GetEnvironmentVariable("PATH"));
        }

        public Form1Tests()
        {
            Directory.CreateDirectory(root);
            // This must run before Open, because the form reads the current directory when it is
            // constructed.
            Directory.SetCurrentDirectory(root);
        }

        public void Dispose()
        {
            Directory.SetCurrentDirectory(start);
            // The Java test sets CLASSPATH for the whole process, so it is cleared for the tests
            // that follow.
            Environment.SetEnvironmentVariable("CLASSPATH", null);
            // A console that a failed run left behind is ended by its process id.
            string pid = Path.Combine(root, "Test", "cmd.pid");
            if (File.Exists(pid))
                try { Process.GetProcessById(int.Parse(File.ReadAllText(pid).Trim())).Kill(); } catch (Exception) { }
            Directory.Delete(root, true);
        }

        static Form1 Open(int engine)
        {
            // Program.engine is static and must be set before the constructor runs. The tests use
            // 0 to 3.
            Program.engine = engine;
            return new Form1();
        }

        static T Field<T>(Form1 form, string name)
        {
            return (T)typeof(Form1).GetField(name, Any).GetValue(form);
        }

        /// <summary>The pages the tab control shows, in order.</summary>
        static string[] Tabs(Form1 form)
        {
            // The cast reaches the base TabPages, the tabs actually shown. The hiding
            // XtraTabPageCollection would also list hidden pages.
            return ((TabControl)Field<XtraTabControl>(form, "xtraTabControl1")).TabPages.Cast<TabPage>().Select(p => p.Name).ToArray();
        }

        /// <summary>Raises the button's Click, as a click on it does.</summary>
        static void Click(Form1 form, int n)
        {
            // Invoke wraps a handler's exception in TargetInvocationException. Rethrowing the
            // inner one keeps its stack trace and lets Assert.Throws see the real type.
            try { typeof(Control).GetMethod("OnClick", Any).Invoke(Field<Button>(form, "simpleButton" + n), new object[] { EventArgs.Empty }); }
            catch (TargetInvocationException e) { ExceptionDispatchInfo.Capture(e.InnerException).Throw(); }
        }

        /// <summary>Runs action; a message box it shows is read and closed by a timer that fires in the box's modal loop.</summary>
        static string CloseMessageBoxDuring(Action action)
        {
            string text = null;
            // A WinForms timer ticks on the UI thread's message loop, which the box's modal loop
            // keeps pumping, so ticks arrive while MessageBox.Show blocks.
            using (var timer = new System.Windows.Forms.Timer { Interval = 200 })
            {
                timer.Tick += delegate
                {
                    // ToArray copies the list first, because closing a box changes OpenForms while
                    // it is being looped over.
                    foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToArray())
                    {
                        text = (string)box.GetType().GetField("msgbox_text", Any).GetValue(box);
                        box.Close();
                    }
                };
                timer.Start();
                action();
            }
            // The result is null when no message box appeared during action.
            return text;
        }

        /// <summary>Writes root/Test/run.bat; its first line notes the console's process id in cmd.pid.</summary>
        string RunBat(string body)
        {
            string test = Directory.CreateDirectory(Path.Combine(root, "Test")).FullName;
            // $PPID is the parent of the shell that runs the script, the console process that
            // AssertKilled later checks.
            File.WriteAllText(Path.Combine(test, "run.bat"), "echo $PPID > cmd.pid\n" + body);
            return test;
        }

        /// <summary>A script that, when opened, writes the folder it was opened in to opened.txt.</summary>
        const string Opener = "#!/bin/sh\necho \"$PWD\" > opened.txt\n";

        static string ReadWhenWritten(string file)
        {
            // Polls for up to 5 s (50 × 100 ms) until the file ends in a newline, so a
            // half-written file is not read. After the timeout a missing file throws.
            for (int i = 0; i < 50 && !(File.Exists(file) && File.ReadAllText(file).EndsWith("\n")); i++) Thread.Sleep(100);
            return File.ReadAllText(file).Trim();
        }

        static void AssertKilled(string test)
        {
            string stat = "/proc/" + ReadWhenWritten(Path.Combine(test, "cmd.pid")) + "/stat";
            // Waits up to 2 s for the kill to take effect.
            for (int i = 0; i < 20 && Alive(stat); i++) Thread.Sleep(100);
            Assert.False(Alive(stat), "the console was not killed");
        }

        static bool Alive(string stat)
        {
            // /proc/pid/stat reads "pid (name) S …". A Z state is a killed process not yet reaped,
            // so it counts as dead. IOException covers a file that is missing because the process
            // is gone.
            try { return !File.ReadAllText(stat).Contains(") Z"); }
            catch (IOException) { return false; }
        }

        /// <summary>
        /// Engine 3 shows all 21 pages, and the first page listed must be the selected one.
        /// </summary>
        [Theory]
        [InlineData(0, "Catapult  (Absolutely Nothing)", new[] { 11 })]
        [InlineData(1, "Catapult  (.NET Engine)", new[] { 1, 12, 13, 14, 15, 16, 4, 5, 20 })]
        [InlineData(2, "Catapult  (Java Engine)", new[] { 7, 17, 18, 19, 9, 6, 21 })]
        [InlineData(3, "Catapult  ", new[] { 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21 })]
        public void EachEngineShowsItsPagesInOrderUnderItsTitle(int engine, string title, int[] pages)
        {
            using (Form1 form = Open(engine))
            {
                Assert.Equal(pages.Select(p => "xtraTabPage" + p), Tabs(form));
                Assert.Equal(title, form.Text);
                Assert.Equal("xtraTabPage" + pages[0], Field<XtraTabControl>(form, "xtraTabControl1").SelectedTabPage.Name);
            }
        }

        [Fact]
        public void EveryButtonReachesItsHandlerOnAPageThatALayoutShows()
        {
            // Engine 3 is left out because it shows every page.
            Form1[] forms = { Open(0), Open(1), Open(2) };
            // ClickEvent is the static key under which Control stores Click subscribers.
            object click = typeof(Control).GetField("ClickEvent", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            MethodInfo[] handlers = typeof(Form1).GetMethods(Any).Where(m => m.Name.StartsWith("simpleButton") && m.Name.EndsWith("_Click")).ToArray();
            Assert.Equal(112, handlers.Length);
            foreach (MethodInfo handler in handlers)
            {
                string name = handler.Name.Replace("_Click", "");
                var events = (EventHandlerList)typeof(Component).GetProperty("Events", Any).GetValue(Field<Button>(forms[0], name));
                // The button has exactly one Click subscriber, the handler whose name matches it.
                Assert.Equal(new[] { handler }, events[click].GetInvocationList().Select(d => d.Method));
                // A button counts as reachable if its parent page is shown in at least one of the
                // three layouts.
                Assert.True(forms.Any(f => Tabs(f).Contains(Field<Button>(f, name).Parent.Name)), name + " is on no page a layout shows");
            }
            Assert.Contains(Field<TextBox>(forms[1], "textBox1").Parent.Name, Tabs(forms[1]));
            Assert.Contains(Field<TextBox>(forms[2], "textBox2").Parent.Name, Tabs(forms[2]));
            foreach (Form1 form in forms) form.Dispose();
        }

        [Fact]
        public void TestReportOpensTheReportRunBatWroteThenKillsTheConsole()
        {
            // The report is a script, so that opening it (the shell runs it) shows where it was opened.
            string test = RunBat("printf '" + Opener.Replace("\n", "\\n") + "' > report.htm\nchmod +x report.htm\n");
            using (Form1 form = Open(1)) Click(form, 1);
            Assert.Equal(test, ReadWhenWritten(Path.Combine(test, "opened.txt")));
            AssertKilled(test);
        }

        [Fact]
        public void TestReportWithoutAReportDropsTheOldOneAndKillsTheConsole()
        {
            string test = RunBat("");
            File.WriteAllText(Path.Combine(test, "report.htm"), "old");
            // An old report.htm must be deleted even though run.bat writes no new one.
            using (Form1 form = Open(1)) Click(form, 29);
            Assert.False(File.Exists(Path.Combine(test, "report.htm")));
            AssertKilled(test);
        }

        [Theory]
        [InlineData(59, "The CLASSPATH is not set.")]
        [InlineData(66, null)]
        public void JavaTestReportRunsOnlyWithTheJarOnTheClasspath(int button, string unsetMessage)
        {
            string test = RunBat("");
            using (Form1 form = Open(2))
            {
                string shown = CloseMessageBoxDuring(() => Click(form, button));
                // Only the message's opening text is compared. The null row expects no message box
                // at all.
                Assert.Equal(unsetMessage, shown == null ? null : shown.Substring(0, unsetMessage.Length));
                // No cmd.pid shows that run.bat never started while CLASSPATH was unset.
                Assert.False(File.Exists(Path.Combine(test, "cmd.pid")));
                // With the jar on CLASSPATH, the same click must start the console, which the test
                // then expects to be killed.
                Environment.SetEnvironmentVariable("CLASSPATH", "/opt/java/WindwardReports.jar:/opt/java/lib");
                Click(form, button);
                AssertKilled(test);
            }
        }

        [Fact]
        public void ExampleButtonOpensTheProjectFromItsExampleFolder()
        {
            using (Form1 form = Open(1))
            {
                // A missing example folder: SetCurrentDirectory throws, and the handler leaves it to the caller.
                Assert.Throws<DirectoryNotFoundException>(() => Click(form, 4));
                // The example folder is resolved against the form's root, not the current
                // directory.
                string example = Directory.CreateDirectory(Path.Combine(root, "htmlhelp/examples/CSharpCommandLineSample")).FullName;
                File.WriteAllText(Path.Combine(example, "RunReport.sln"), Opener);
                // The execute bit lets opening the .sln run it as a script.
                Process.Start("chmod", "+x " + Path.Combine(example, "RunReport.sln")).WaitForExit();
                // Moving the current directory away shows that the handler finds the folder from
                // its root.
                Directory.SetCurrentDirectory(Path.GetTempPath());
                Click(form, 4);
                Assert.Equal(example, ReadWhenWritten(Path.Combine(example, "opened.txt")));
                // The handler leaves the current directory set to the example folder.
                Assert.Equal(example, Directory.GetCurrentDirectory());
            }
        }
    }
}
