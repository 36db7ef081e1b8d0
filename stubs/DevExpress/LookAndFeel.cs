// Stand-in for DevExpress LookAndFeel, which is not to be had here. Catapult's Form1 only names
// the namespace (a using directive) and calls nothing in it; the plain WinForms look stands.
namespace DevExpress.LookAndFeel
{
    internal static class NamespaceMarker
    {
    }
}
