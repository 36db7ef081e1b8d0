// Stand-in for DevExpress XtraTab (the tab control and its pages), which is not to be had here.
// Built on the WinForms TabControl, with only the members Catapult's Form1 and its designer call:
// PageVisible hides a page from the tabs and brings it back, TabPages.Move reorders the pages
// (-1: to the end), SelectedTabPage selects one.
using System.Collections.Generic;
using System.Windows.Forms;

namespace DevExpress.XtraTab
{
    public class XtraTabControl : TabControl
    {
        public XtraTabControl() { TabPages = new XtraTabPageCollection(this); }

        /// <summary>Every page, shown or hidden, in tab order.</summary>
        public new XtraTabPageCollection TabPages { get; private set; }

        public XtraTabPage SelectedTabPage
        {
            get { return SelectedTab as XtraTabPage; }
            set { SelectedTab = value; }
        }

        /// <summary>Shows the visible pages, in the collection's order, as the tabs.</summary>
        internal void ShowPages()
        {
            TabPage selected = SelectedTab;
            base.TabPages.Clear();
            foreach (XtraTabPage page in TabPages.pages)
                if (page.PageVisible) base.TabPages.Add(page);
            if (selected != null && base.TabPages.Contains(selected)) SelectedTab = selected;
        }
    }

    public class XtraTabPageCollection
    {
        readonly XtraTabControl owner;
        internal readonly List<XtraTabPage> pages = new List<XtraTabPage>();

        internal XtraTabPageCollection(XtraTabControl owner) { this.owner = owner; }

        public void AddRange(XtraTabPage[] newPages)
        {
            foreach (XtraTabPage page in newPages) { page.owner = owner; pages.Add(page); }
            owner.ShowPages();
        }

        /// <summary>Puts page at newPosition (0 is first); -1 or a position past the end puts it last.</summary>
        public void Move(int newPosition, XtraTabPage page)
        {
            pages.Remove(page);
            pages.Insert(newPosition < 0 || newPosition > pages.Count ? pages.Count : newPosition, page);
            owner.ShowPages();
        }
    }

    public class XtraTabPage : TabPage
    {
        internal XtraTabControl owner;
        bool pageVisible = true;

        public bool PageVisible
        {
            get { return pageVisible; }
            set { pageVisible = value; if (owner != null) owner.ShowPages(); }
        }
    }
}
