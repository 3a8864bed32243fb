// Stand-in for System.Windows.Forms.AxHost (not the vendor's code). Mono's AxHost cannot host an
// ActiveX control (CreateHandle throws NotSupportedException, most members NotImplementedException),
// so the wrapper AxLEAD derives from this managed control instead. It creates the control object
// (the LEAD stand-in, the one control the wrapper hosts), hands it to the wrapper through
// AttachInterfaces/GetOcx and CreateSink, passes the window's paint and input to it, and offers
// AxHost's nested types and its colour, picture and font converters.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using LeadStandIn;

namespace AxTalsaZa
{
    public class AxHost : Control, ISupportInitialize
    {
        private readonly LeadOcx ocxObject;

        protected AxHost(string clsid)
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.Opaque | ControlStyles.Selectable, true);
            ocxObject = new LeadOcx(this);
            AttachInterfaces();
            CreateSink();
        }

        /// <summary>AxHost's size until the code or the layout gives one (the designers keep it in OcxState).</summary>
        protected override Size DefaultSize { get { return new Size(75, 23); } }

        protected virtual object GetOcx() { return ocxObject; }
        protected virtual void AttachInterfaces() { }
        protected virtual void CreateSink() { }
        protected virtual void DetachSink() { }
        protected bool PropsValid() { return true; }
        protected void SetAboutBoxDelegate(AboutBoxDelegate d) { }

        /// <summary>The designers assign what their .resx holds (or Nothing); the stand-in keeps it only.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        /// <summary>AxHost makes Enabled overridable; the wrapper overrides it.</summary>
        public new virtual bool Enabled { get { return base.Enabled; } set { base.Enabled = value; } }

        public void BeginInit() { }
        public void EndInit() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { DetachSink(); ocxObject.Close(); }
            base.Dispose(disposing);
        }

        // The window's own paint and input go to the control object, which raises the events.
        protected override void OnPaint(PaintEventArgs e) { ocxObject.OnPaint(e); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); ocxObject.OnResize(); }
        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); Focus(); ocxObject.OnMouse(0, e); }
        protected override void OnMouseMove(MouseEventArgs e) { base.OnMouseMove(e); ocxObject.OnMouse(1, e); }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); ocxObject.OnMouse(2, e); }
        protected override void OnClick(EventArgs e) { base.OnClick(e); ocxObject.OnClick(false); }
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); ocxObject.OnClick(true); }
        protected override void OnKeyDown(KeyEventArgs e) { base.OnKeyDown(e); ocxObject.OnKey(true, e); }
        protected override void OnKeyUp(KeyEventArgs e) { base.OnKeyUp(e); ocxObject.OnKey(false, e); }
        protected override void OnKeyPress(KeyPressEventArgs e) { base.OnKeyPress(e); ocxObject.OnKeyPress(e); }
        // The hosted control takes the right button itself and leaves the menu to its container: a menu set on the
        // host (007's leadMain_0 has one in its designer) is not shown, the container's is (007 switches the form's).
        protected override void WndProc(ref Message m)
        {
            if (m.Msg == 0x007B) { DefWndProc(ref m); return; }   // WM_CONTEXTMENU
            base.WndProc(ref m);
        }
        protected override bool IsInputKey(Keys keyData)
        {
            Keys k = keyData & Keys.KeyCode;
            return k == Keys.Left || k == Keys.Right || k == Keys.Up || k == Keys.Down || base.IsInputKey(keyData);
        }

        protected static Color GetColorFromOleColor(uint color) { return ColorTranslator.FromOle((int)color); }
        protected static uint GetOleColorFromColor(Color color) { return (uint)ColorTranslator.ToOle(color); }
        protected static Image GetPictureFromIPicture(object picture) { return (picture as PictureDisp)?.Image; }
        protected static object GetIPictureFromPicture(Image image) { return image == null ? null : new PictureDisp(image); }
        protected static object GetIPictureDispFromPicture(Image image) { return GetIPictureFromPicture(image); }
        protected static Font GetFontFromIFont(object font) { return (font as FontDisp)?.Font; }
        protected static object GetIFontFromFont(Font font) { return font == null ? null : new FontDisp(font); }

        public delegate void AboutBoxDelegate();

        public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException() : base("The control does not exist") { }
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind) : base(name + " (" + kind + "): the control does not exist") { }
        }

        [AttributeUsage(AttributeTargets.Class)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid) { Value = clsid; }
            public string Value { get; }
        }

        /// <summary>Connects the wrapper's event sink to the control object.</summary>
        public class ConnectionPointCookie
        {
            private readonly LeadOcx source;
            public ConnectionPointCookie(object source, object sink, Type events)
            {
                this.source = (LeadOcx)source;
                this.source.Advise((TalsaZa._DLeadEvents)sink);
            }
            public void Disconnect() { source.Advise(null); }
        }
    }
}

namespace LeadStandIn
{
    /// <summary>A picture passed as StdType.IPictureDisp.</summary>
    public sealed class PictureDisp : StdType.IPictureDisp
    {
        public PictureDisp(Image image) { Image = image; }
        public Image Image { get; }
    }

    /// <summary>A font passed as StdType.IFontDisp.</summary>
    public sealed class FontDisp : StdType.IFontDisp
    {
        public FontDisp(Font font) { Font = font; }
        public Font Font { get; }
    }
}
