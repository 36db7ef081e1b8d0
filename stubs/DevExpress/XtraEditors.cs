// Stand-in for DevExpress XtraEditors, which is not to be had here: SimpleButton is a plain
// WinForms button, as Catapult's designer uses it (Location, Size, Text, Click).
namespace DevExpress.XtraEditors
{
    public class SimpleButton : System.Windows.Forms.Button
    {
    }
}
