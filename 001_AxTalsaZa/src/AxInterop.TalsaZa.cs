/*
 * Wraps a COM control hosted through AxHost so that WinForms code can read and write its
 * properties as ordinary .NET properties. The constructor passes the class id to AxHost, and every
 * property forwards to the typed interface held in ocx. Most properties throw
 * InvalidActiveXStateException while ocx is null, and the exception names the property and says
 * whether a get or a set was tried. Font, Enabled and BackColor work differently: they keep a copy
 * in the inherited Control state and push values to the control only once ocx exists, converting
 * between .NET and OLE types as they go.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxTalsaZa
{
    /// <summary>
    /// Managed wrapper class for the hosted ActiveX control.
    /// </summary>
    [DefaultEvent("PaintEvent")]
    [DesignTimeVisible(true)]
    [AxHost.ClsidAttribute("{00100000-b1ba-11ce-abc6-f5b2e79d9e3f}")]
    public partial class AxLEAD : AxHost
    {
        /// <summary>
        /// Typed interface of the hosted control, which every property below reaches through. While
        /// it is null, the plain forwarding properties throw rather than fail silently, and the
        /// three overridden Control properties (Font, Enabled, BackColor) fall back to their base
        /// values.
        /// </summary>
        private TalsaZa._DLead ocx = null;

        private AxLEADEventMulticaster eventMulticaster = null;

        /// <summary>
        /// An AxHost.ConnectionPointCookie represents an advise connection between an event sink
        /// and the control's connection point. Keeping it in a field keeps that connection
        /// reachable so that it can later be disconnected.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie = null;

        /// <summary>
        /// Each delegate field holds the combined subscribers for one event, and null means nobody
        /// is subscribed. Fields typed as EventHandler use the plain sender-and-EventArgs
        /// signature, while the _DLeadEvents_ handler types carry their own argument shapes.
        /// </summary>
        private EventHandler AnnCreateEvent = null;

        private EventHandler AnnDestroyEvent = null;







        /// <summary>
        /// Same rule as the fields above: null until a handler is combined in. The field names do
        /// not always match the handler type names (for example AnnotationCreateEvent uses the
        /// AnnCreate handler type), so search by type when tracing an event.
        /// </summary>
        private _DLeadEvents_ReadyStateChangeEventHandler ReadyStateChangeEvent = null;

        private EventHandler AnnRectSizeChangedEvent = null;

        private EventHandler AnnSizeChangedEvent = null;

        private EventHandler AnnStartEvent = null;

        private _DLeadEvents_ProgressStatusEventHandler ProgressStatusEvent = null;

        private EventHandler AnnStopEvent = null;

        private EventHandler AutoListEvent = null;

        private EventHandler BitmapStartEvent = null;

        private _DLeadEvents_AnnCreateEventHandler AnnotationCreateEvent = null;

        private _DLeadEvents_AnnDestroyEventHandler AnnotationDestroyEvent = null;

        private _DLeadEvents_AnnClickedEventHandler AnnotationClickEvent = null;

        private _DLeadEvents_AnnDrawnEventHandler AnnotationDrawnEvent = null;

        private EventHandler SelectionChange = null;

        private _DLeadEvents_AnnChangeEventHandler AnnotationChangeEvent = null;

        private EventHandler DblClickEvent = null;

        private _DLeadEvents_AnimateEventHandler AnimateEvent = null;

        private EventHandler AnimateStopEvent = null;

        private _DLeadEvents_AnnSelectEventHandler AnnotationSelectEvent = null;

        private _DLeadEvents_PaintNotificationEventHandler PaintNotificationEvent = null;

        private _DLeadEvents_AnnLockedEventHandler AnnotationLockEvent = null;

        private _DLeadEvents_AnnUnlockedEventHandler AnnotationUnlockEvent = null;

        private _DLeadEvents_AnnHyperlinkEventHandler AnnotationHyperlinkEvent = null;

        private _DLeadEvents_AnnHyperlinkMenuEventHandler AnnotationHyperlinkMenuEvent = null;

        private _DLeadEvents_ZoomInDoneEventHandler ZoomInDoneEvent = null;

        private _DLeadEvents_PanWinEventHandler PanWinEvent = null;

        private _DLeadEvents_OLEDropFileEventHandler OleDropFileEvent = null;

        private _DLeadEvents_AnnEnumerateEventHandler AnnotationEnumerateEvent = null;

        /// <summary>
        /// The string passed to the AxHost constructor is the class id AxHost uses to create the
        /// hosted control. It carries the same value as the ClsidAttribute above, so change both
        /// together or neither.
        /// </summary>
        public AxLEAD()
            :
                base("00100000-b1ba-11ce-abc6-f5b2e79d9e3f")
        {
            // Registers this class's AboutBox method as the delegate that AxHost invokes when its
            // about box is requested.
            SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Exposed as CtlAutoSize but forwarded to the control's AutoSize. The inherited
        /// Control.AutoSize is a separate WinForms property, and setting it does not reach the
        /// hosted control. The Hidden serialization setting keeps the designer from writing this
        /// value into generated code.
        /// </summary>
        [DispId(-500)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlAutoSize
        {
            get
            {
                // This null check is the pattern every forwarding property here follows. It runs
                // before touching the interface, so a caller gets InvalidActiveXStateException
                // with the property name and access kind instead of a NullReferenceException. The
                // getter reports PropertyGet and the setter reports PropertySet.
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoSize;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlAutoSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value goes straight to the control with no validation in the wrapper. Any
                // rejection comes from the control itself, and a failing COM call surfaces through
                // interop as an exception at this line.
                ocx.AutoSize = value;
            }
        }

        /// <summary>
        /// Both a getter and a setter are offered, and the setter passes any int through unchanged.
        /// Which values are meaningful, and whether writing is accepted at all, is decided by the
        /// control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-525)]
        public virtual int ReadyState
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReadyState", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.ReadyState;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ReadyState", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.ReadyState = value;
            }
        }

        /// <summary>
        /// Appearance is a short. A caller holding an int must cast it, and out-of-range values
        /// wrap silently under unchecked arithmetic: (short)40000 becomes -25536 before it ever
        /// reaches the control.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-520)]
        public virtual short Appearance
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Appearance;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Appearance", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Appearance = value;
            }
        }

        /// <summary>
        /// Browsable(false) keeps this out of the property grid. ComAliasName records that the
        /// COM-side type is an alias for a 32-bit integer. The value comes from the control's own
        /// interface and is separate from the inherited Control.Handle.
        /// </summary>
        [DispId(-515)]
        [ComAliasName("System.Int32")]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int hWnd
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.hWnd;
            }
            // The setter forwards whatever integer it is given. Nothing in the wrapper ties this
            // value back to Control.Handle or to the window AxHost created.
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("hWnd", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.hWnd = value;
            }
        }

        /// <summary>
        /// Overrides Control.Font so the designer and the layout code keep working before the
        /// control exists. ComAliasName marks the COM type as an IFontDisp, which is why both
        /// directions go through AxHost's font conversion helpers.
        /// </summary>
        [DispId(-512)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        [ComAliasName("StdType.IFontDisp")]
        public override Font Font
        {
            get
            {
                // The control's font is read only when ocx exists and AxHost's PropsValid()
                // reports that properties may be read. Otherwise the getter returns the inherited
                // Font, so it never throws the way the plain forwarding properties do.
                if (ocx != null && PropsValid())
                {
                    // GetFontFromIFont builds a new System.Drawing.Font from the control's COM
                    // font. Reading the property twice can therefore yield two different Font
                    // objects that describe the same font.
                    return AxHost.GetFontFromIFont(ocx.Font);
                }
                return base.Font;
            }
            set
            {
                // The base value is stored first so WinForms keeps the font even when no control
                // exists yet. A later read before creation returns this stored value through the
                // fallback branch above.
                base.Font = value;
                if (ocx != null)
                {
                    // GetIFontFromFont converts the managed font to an IFont. The result is cast
                    // to IFontDisp because that is the type the control's Font property declares.
                    ocx.Font = ((StdType.IFontDisp)(AxHost.GetIFontFromFont(value)));
                }
            }
        }

        /// <summary>
        /// Overrides Control.Enabled so that enabling and disabling the wrapper also reaches the
        /// hosted control. Like Font, it avoids the null-state exception by falling back to the
        /// inherited value.
        /// </summary>
        [DispId(-514)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(true)]
        public override bool Enabled
        {
            get
            {
                // Once the control exists and PropsValid() is true, the getter reports the
                // control's own flag rather than the base flag. If the control changes its own
                // state, the two can differ, and this getter shows the control's view.
                if (ocx != null && PropsValid())
                {
                    return ocx.Enabled;
                }
                return base.Enabled;
            }
            set
            {
                // Setting the base first keeps WinForms input and painting state consistent even
                // while ocx is null. The control receives the value only when it is present, so a
                // value set before creation is not forwarded by this setter.
                base.Enabled = value;
                if (ocx != null)
                {
                    ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// Passes a short through with no mapping. The meaning of each code is defined by the
        /// control, not by this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(-504)]
        public virtual short BorderStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BorderStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BorderStyle = value;
            }
        }

        /// <summary>
        /// ComAliasName System.UInt32 reflects that the control stores colors as OLE color values.
        /// Every read and write therefore converts between System.Drawing.Color and that numeric
        /// form.
        /// </summary>
        [DispId(-501)]
        [Browsable(true)]
        [ComAliasName("System.UInt32")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override Color BackColor
        {
            get
            {
                if (ocx != null && PropsValid())
                {
                    // GetColorFromOleColor turns the control's numeric color back into a Color. An
                    // OLE color keeps red in the low byte, so 0x000000FF reads back as pure red.
                    return AxHost.GetColorFromOleColor(ocx.BackColor);
                }
                return base.BackColor;
            }
            set
            {
                // As with Font and Enabled, the base keeps the color so the value survives until a
                // control exists to receive it.
                base.BackColor = value;
                if (ocx != null)
                {
                    // GetOleColorFromColor gives the OLE form, which is cast to uint to match the
                    // control's property type. For example, Color.Red (R 255, G 0, B 0) becomes
                    // 0x000000FF, with red in the low byte and blue in the third.
                    ocx.BackColor = ((uint)(AxHost.GetOleColorFromColor(value)));
                }
            }
        }

        /// <summary>
        /// Browsable(false) hides this from the property grid, and ComAliasName marks the COM type
        /// as a 32-bit integer. The wrapper treats the value as an opaque int in both directions.
        /// </summary>
        [DispId(1)]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.Int32")]
        public virtual int Bitmap
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Bitmap", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.Bitmap;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Bitmap", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.Bitmap = value;
            }
        }

        /// <summary>
        /// From here on the properties are plain forwards identified by positive DispIds. Each one
        /// throws InvalidActiveXStateException while ocx is null, and each passes its value through
        /// without any range check or conversion.
        /// </summary>
        [DispId(2)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoRepaint
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoRepaint", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoRepaint;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoRepaint", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoRepaint = value;
            }
        }

        /// <summary>
        /// Shorts such as PaintEffect go to the control unchanged. Any mapping from number to
        /// behaviour lives in the control, so a maintainer must not invent constants for these
        /// values here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(3)]
        public virtual short PaintEffect
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintEffect", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.PaintEffect;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintEffect", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.PaintEffect = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(4)]
        public virtual bool BackErase
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackErase", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BackErase;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackErase", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BackErase = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(5)]
        public virtual bool AutoScroll
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoScroll", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.AutoScroll;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoScroll", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.AutoScroll = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(6)]
        public virtual short PaintDither
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintDither", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.PaintDither;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintDither", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.PaintDither = value;
            }
        }

        /// <summary>
        /// This flag is only forwarded. Whether turning it off silences the ProgressStatus handler
        /// stored above depends on the control, not on this class.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(7)]
        public virtual bool EnableProgressEvent
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnableProgressEvent", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.EnableProgressEvent;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnableProgressEvent", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.EnableProgressEvent = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(8)]
        public virtual short BitonalScaling
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitonalScaling", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BitonalScaling;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitonalScaling", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BitonalScaling = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(9)]
        public virtual bool PaintWhileLoad
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintWhileLoad", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.PaintWhileLoad;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintWhileLoad", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.PaintWhileLoad = value;
            }
        }

        /// <summary>
        /// BitmapWidth and BitmapHeight are floats, and the setters pass them through as given.
        /// Writing one does not adjust the other in this wrapper.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(10)]
        public virtual float BitmapWidth
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BitmapWidth;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BitmapWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(11)]
        public virtual float BitmapHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BitmapHeight;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BitmapHeight = value;
            }
        }

        /// <summary>
        /// A short passed through unchanged; as with the other shorts, an int argument needs an
        /// explicit cast, and that cast wraps values above 32767.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(12)]
        public virtual short BitmapBits
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapBits", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.BitmapBits;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BitmapBits", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.BitmapBits = value;
            }
        }

        /// <summary>
        /// The version properties expose setters because the wrapper forwards both directions for
        /// every property. Whether a write succeeds is up to the control, and a COM failure
        /// surfaces as an exception at the assignment.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(13)]
        public virtual short VersionLevel
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionLevel", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionLevel;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionLevel", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionLevel = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(14)]
        public virtual short VersionMajor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionMajor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionMajor;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionMajor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionMajor = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(15)]
        public virtual short VersionMinor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionMinor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionMinor;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionMinor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionMinor = value;
            }
        }

        /// <summary>
        /// String properties pass through as COM strings. A null .NET string goes across as a null
        /// string, and the wrapper does not turn it into an empty one.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(16)]
        public virtual string VersionProduct
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionProduct", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionProduct;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionProduct", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionProduct = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(17)]
        public virtual string VersionDate
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionDate", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionDate;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionDate", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionDate = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(18)]
        public virtual string VersionTime
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionTime", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.VersionTime;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("VersionTime", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.VersionTime = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(19)]
        public virtual short PaintPalette
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintPalette", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.PaintPalette;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PaintPalette", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.PaintPalette = value;
            }
        }

        /// <summary>
        /// This flag is forwarded like any other bool. The wrapper's own exceptions come only from
        /// the null check and do not depend on its value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(20)]
        public virtual bool EnableMethodErrors
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnableMethodErrors", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.EnableMethodErrors;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnableMethodErrors", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.EnableMethodErrors = value;
            }
        }

        /// <summary>
        /// The Dst values are four separate floats with separate DispIds, each set by its own call.
        /// Changing several of them means several calls, and the control may see the partial state
        /// between those calls.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(21)]
        public virtual float DstLeft
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstLeft;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(22)]
        public virtual float DstTop
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstTop;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstTop = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(23)]
        public virtual float DstWidth
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstWidth;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(24)]
        public virtual float DstHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstHeight;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstHeight = value;
            }
        }

        /// <summary>
        /// The clip values follow the same one-call-per-value pattern as the Dst values above. The
        /// wrapper does not check them against the Dst rectangle.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(25)]
        public virtual float DstClipLeft
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstClipLeft;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstClipLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(26)]
        public virtual float DstClipTop
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstClipTop;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstClipTop = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(27)]
        public virtual float DstClipWidth
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstClipWidth;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstClipWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(28)]
        public virtual float DstClipHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.DstClipHeight;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("DstClipHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.DstClipHeight = value;
            }
        }

        /// <summary>
        /// SrcLeft and SrcTop are forwarded independently, like the Dst values. The wrapper keeps
        /// no copy, so every read asks the control for its current value.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(29)]
        public virtual float SrcLeft
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SrcLeft;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SrcLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.SrcLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(30)]
        public virtual float SrcTop
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.SrcTop;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("SrcTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.SrcTop = value;
            }
        }
    }
}
