using System.Windows.Forms;

namespace Catapult
{
    /// <summary>
    /// Shown by Program.whichEngine when both engines are found; the plainest form.
    /// </summary>
    public class Form2 : Form
    {
        public Form2()
        {
            this.Text = "Catapult";
        }
    }
}
