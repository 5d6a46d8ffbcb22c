// Stand-in for the Internet Explorer browser control (the ActiveX wrapper AxSHDocVw.AxWebBrowser
// and the HTML document interfaces of mshtml), which is Windows-only COM and which no registry
// serves; the WinForms WebBrowser does not work under Mono either. This is a plain stand-in that
// lets the program's code run: the control keeps the address it is sent to, shows that address
// as text (no page is fetched or drawn, no script runs), and raises NavigateComplete2 with it.
// Its document answers execScript without running anything. Only the members the program uses.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxSHDocVw
{
    public class DWebBrowserEvents2_NavigateComplete2Event
    {
        public object pDisp;
        public object uRL;

        public DWebBrowserEvents2_NavigateComplete2Event(object pDisp, object uRL)
        {
            this.pDisp = pDisp;
            this.uRL = uRL;
        }
    }

    public delegate void DWebBrowserEvents2_NavigateComplete2EventHandler(object sender, DWebBrowserEvents2_NavigateComplete2Event e);

    public class AxWebBrowser : Control, ISupportInitialize
    {
        /// <summary>The saved state of the ActiveX control; kept, never read.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        /// <summary>The address last navigated to.</summary>
        public string LocationURL { get; private set; } = "";

        /// <summary>The document of the last navigation (an mshtml.IHTMLDocument2).</summary>
        public object Document { get; private set; }

        public event DWebBrowserEvents2_NavigateComplete2EventHandler NavigateComplete2;

        public void BeginInit() { }

        public void EndInit() { }

        public void Navigate(string URL)
        {
            LocationURL = URL ?? "";
            Document = new mshtml.HTMLDocument();
            Invalidate();
            NavigateComplete2?.Invoke(this, new DWebBrowserEvents2_NavigateComplete2Event(this, LocationURL));
        }

        public void Navigate2(ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers)
        {
            Navigate(Convert.ToString(URL));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, LocationURL, Font, ClientRectangle, ForeColor,
                TextFormatFlags.WordBreak | TextFormatFlags.NoPrefix);
        }
    }
}

namespace mshtml
{
    public interface IHTMLEventObj { }

    public interface IHTMLWindow2
    {
        object execScript(string code, string language);
    }

    public interface IHTMLDocument2
    {
        IHTMLWindow2 parentWindow { get; }
    }

    /// <summary>The document shown at an address: its window runs no script.</summary>
    public class HTMLDocument : IHTMLDocument2, IHTMLWindow2
    {
        public IHTMLWindow2 parentWindow => this;

        public object execScript(string code, string language) => null;
    }

    public interface HTMLDocumentEvents2
    {
        bool onhelp(IHTMLEventObj pEvtObj);
        bool onclick(IHTMLEventObj pEvtObj);
        bool ondblclick(IHTMLEventObj pEvtObj);
        void onkeydown(IHTMLEventObj pEvtObj);
        void onkeyup(IHTMLEventObj pEvtObj);
        bool onkeypress(IHTMLEventObj pEvtObj);
        void onmousedown(IHTMLEventObj pEvtObj);
        void onmousemove(IHTMLEventObj pEvtObj);
        void onmouseup(IHTMLEventObj pEvtObj);
        void onmouseout(IHTMLEventObj pEvtObj);
        void onmouseover(IHTMLEventObj pEvtObj);
        void onreadystatechange(IHTMLEventObj pEvtObj);
        bool onbeforeupdate(IHTMLEventObj pEvtObj);
        void onafterupdate(IHTMLEventObj pEvtObj);
        bool onrowexit(IHTMLEventObj pEvtObj);
        void onrowenter(IHTMLEventObj pEvtObj);
        bool ondragstart(IHTMLEventObj pEvtObj);
        bool onselectstart(IHTMLEventObj pEvtObj);
        bool onerrorupdate(IHTMLEventObj pEvtObj);
        bool oncontextmenu(IHTMLEventObj pEvtObj);
        bool onstop(IHTMLEventObj pEvtObj);
        void onrowsdelete(IHTMLEventObj pEvtObj);
        void onrowsinserted(IHTMLEventObj pEvtObj);
        void oncellchange(IHTMLEventObj pEvtObj);
        void onpropertychange(IHTMLEventObj pEvtObj);
        void ondatasetchanged(IHTMLEventObj pEvtObj);
        void ondataavailable(IHTMLEventObj pEvtObj);
        void ondatasetcomplete(IHTMLEventObj pEvtObj);
        void onbeforeeditfocus(IHTMLEventObj pEvtObj);
        void onselectionchange(IHTMLEventObj pEvtObj);
        bool oncontrolselect(IHTMLEventObj pEvtObj);
        bool onmousewheel(IHTMLEventObj pEvtObj);
        void onfocusin(IHTMLEventObj pEvtObj);
        void onfocusout(IHTMLEventObj pEvtObj);
        void onactivate(IHTMLEventObj pEvtObj);
        void ondeactivate(IHTMLEventObj pEvtObj);
        bool onbeforeactivate(IHTMLEventObj pEvtObj);
        bool onbeforedeactivate(IHTMLEventObj pEvtObj);
    }
}
