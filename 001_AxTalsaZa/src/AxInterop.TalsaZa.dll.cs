/*
 * Exposes the ActiveX control's painting, effect, wand, transparency, shape, background image,
 * shadow and text settings as properties of a Windows Forms AxHost wrapper. Every accessor takes
 * the same path: it checks that the ocx reference is present, and if it is not, throws
 * AxHost.InvalidActiveXStateException naming the property and whether a get or a set was tried.
 * Otherwise it reads or writes the member of the same name on ocx. Color properties add a
 * conversion between System.Drawing.Color and the unsigned OLE color value the control holds,
 * while short, float and bool values pass through unchanged. Nothing is cached, so every read and
 * write reaches the control.
 */
namespace AxTalsaZa {
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.ComponentModel.Design;
    using System.ComponentModel;
    using System.Windows.Forms;
    
    
    public partial class AxLEAD : AxHost {
        
        /// <summary>
        /// DispId 185 binds this property to the control's dispatch member, and ComAliasName
        /// records that the COM side holds an unsigned 32-bit OLE color. Hidden, as on every
        /// property here, stops the Forms designer from writing the value into generated
        /// initialization code, so any value must be assigned in code at run time.
        /// </summary>
        [DispId(185)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color PatternBackColor {
            get {
                // Without this guard the access would dereference a null ocx; the dedicated
                // exception names the property and the PropertyGet kind instead, so the failure
                // points at this accessor.
                if ((object)(this.ocx) == null) {
                    // The literal must match the property name by hand; renaming the property
                    // without changing it would make the exception report a stale name.
                    throw new AxHost.InvalidActiveXStateException("PatternBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // GetColorFromOleColor reads OLE colors with red in the low byte, so a stored
                // 0x000000FF comes back as red; values whose high byte is 0x80 come back as system
                // colors instead.
                return AxHost.GetColorFromOleColor(this.ocx.PatternBackColor);
            }
            set {
                // The guard runs before the conversion, so with no ocx reference
                // GetOleColorFromColor is never reached and the exception reports PropertySet.
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PatternBackColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The conversion drops alpha: Color.FromArgb(128, 255, 0, 0) is written as
                // 0x000000FF and a later get returns opaque red, while SystemColors.Window is
                // written as the system-color value 0x80000005 rather than as RGB.
                this.ocx.PatternBackColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// No range check happens in the wrapper, so any short from -32768 to 32767 is passed to
        /// the control, and any validation happens inside the control.
        /// </summary>
        [DispId(186)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PaintPass {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintPass", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaintPass;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintPass", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value is assigned directly, with no conversion; a failure raised by the
                // control comes back out of this setter to the caller.
                this.ocx.PaintPass = value;
            }
        }
        
        /// <summary>
        /// Named alongside PaintPass, but the wrapper keeps no link between the two, so nothing
        /// here stops PaintPass from being set above this value.
        /// </summary>
        [DispId(187)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PaintMaxPasses {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintMaxPasses", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaintMaxPasses;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintMaxPasses", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaintMaxPasses = value;
            }
        }
        
        /// <summary>
        /// Like the other short properties, this one needs an explicit cast from int in calling
        /// code, and an unchecked cast wraps out-of-range values: (short)40000 becomes -25536
        /// before it ever reaches the control.
        /// </summary>
        [DispId(188)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short EffectGrain {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("EffectGrain", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // Each get is a fresh call into the control rather than a read of a cached field,
                // so the result reflects the control's current state.
                return this.ocx.EffectGrain;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("EffectGrain", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EffectGrain = value;
            }
        }
        
        /// <summary>
        /// Reading this inside a loop makes one call into the control per iteration, because the
        /// wrapper stores no copy of the value.
        /// </summary>
        [DispId(189)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short EffectDelay {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("EffectDelay", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EffectDelay;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("EffectDelay", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EffectDelay = value;
            }
        }
        
        /// <summary>
        /// Declared virtual, like every property here, so a subclass can override it, for example
        /// to clamp values, and still reach the control through base.WandSize.
        /// </summary>
        [DispId(190)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short WandSize {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("WandSize", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.WandSize;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("WandSize", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.WandSize = value;
            }
        }
        
        /// <summary>
        /// Color.Empty has zero RGB components, so assigning it writes 0, which reads back as
        /// black, rather than clearing the setting.
        /// </summary>
        [DispId(191)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color WandColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("WandColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.WandColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("WandColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // As with PatternBackColor, the color is converted before the assignment, so only
                // the RGB components or a system-color index reach the control.
                this.ocx.WandColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The bool passes through without conversion. It is grouped with TransparentColor below,
        /// but the wrapper does not tie them together, so each has to be set on its own.
        /// </summary>
        [DispId(192)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool UseTransparentColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("UseTransparentColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.UseTransparentColor;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("UseTransparentColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.UseTransparentColor = value;
            }
        }
        
        /// <summary>
        /// Because alpha is dropped on the way in, Color.A can't express transparency here; only
        /// the RGB value stored through this property is sent.
        /// </summary>
        [DispId(193)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color TransparentColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TransparentColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.TransparentColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TransparentColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TransparentColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A plain bool pass-through; the get and set guards differ only in the ActiveXInvokeKind
        /// passed to the exception.
        /// </summary>
        [DispId(194)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool PaintRgnOnly {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintRgnOnly", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.PaintRgnOnly;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("PaintRgnOnly", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.PaintRgnOnly = value;
            }
        }
        
        /// <summary>
        /// DispIds in this group do not follow declaration order: ShapeLeft is 196 and ShapeTop is
        /// 195. Dispatch uses the DispId, not the position, so reordering declarations changes
        /// nothing, but editing a number would bind to another member.
        /// </summary>
        [DispId(196)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeLeft {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeLeft;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeLeft = value;
            }
        }
        
        /// <summary>
        /// Float values cross as single precision, so a double such as 0.1 is narrowed on
        /// assignment and reads back as 0.1f, about 0.100000001.
        /// </summary>
        [DispId(195)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeTop {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeTop;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeTop = value;
            }
        }
        
        /// <summary>
        /// The wrapper does not check for non-negative sizes; a negative width is handed to the
        /// control as is.
        /// </summary>
        [DispId(197)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeWidth {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeWidth;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeWidth = value;
            }
        }
        
        /// <summary>
        /// As with ShapeWidth, the height is not checked against ShapeTop or any bound here.
        /// </summary>
        [DispId(198)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeHeight {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeHeight;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeHeight = value;
            }
        }
        
        /// <summary>
        /// The float passes straight through; thickness is not checked against ShapeWidth or
        /// ShapeHeight in the wrapper.
        /// </summary>
        [DispId(199)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeBorderThickness {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBorderThickness", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeBorderThickness;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBorderThickness", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeBorderThickness = value;
            }
        }
        
        /// <summary>
        /// The same OLE color conversion as the other Color properties; an alpha value set on the
        /// Color is lost on write.
        /// </summary>
        [DispId(200)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShapeBorderColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBorderColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShapeBorderColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBorderColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeBorderColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The short style code is forwarded unchanged, with no check against a set of allowed
        /// values in the wrapper.
        /// </summary>
        [DispId(201)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ShapeInnerBandStyle {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeInnerBandStyle;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeInnerBandStyle = value;
            }
        }
        
        /// <summary>
        /// Set on its own; the wrapper does not relate this thickness to ShapeBorderThickness or
        /// ShapeOuterBandThickness.
        /// </summary>
        [DispId(202)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeInnerBandThickness {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandThickness", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeInnerBandThickness;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandThickness", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeInnerBandThickness = value;
            }
        }
        
        /// <summary>
        /// Hilite and shadow colors for the inner band are separate properties, and setting one
        /// leaves the other as the control last held it.
        /// </summary>
        [DispId(203)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShapeInnerBandHiliteColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandHiliteColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShapeInnerBandHiliteColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandHiliteColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeInnerBandHiliteColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Converted like every Color property; a known color such as SystemColors.ControlDark is
        /// sent as a system-color value, not as fixed RGB.
        /// </summary>
        [DispId(204)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShapeInnerBandShadowColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandShadowColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShapeInnerBandShadowColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeInnerBandShadowColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeInnerBandShadowColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The outer band members use DispIds 220 to 223 while their neighbours use 201 to 205, so
        /// declaration order here does not follow the numbering; the DispId alone decides the
        /// binding.
        /// </summary>
        [DispId(220)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ShapeOuterBandStyle {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeOuterBandStyle;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeOuterBandStyle = value;
            }
        }
        
        /// <summary>
        /// Float pass-through, independent of ShapeInnerBandThickness as far as the wrapper is
        /// concerned.
        /// </summary>
        [DispId(221)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShapeOuterBandThickness {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandThickness", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeOuterBandThickness;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandThickness", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeOuterBandThickness = value;
            }
        }
        
        /// <summary>
        /// Reading this back after setting Color.FromArgb(0, 10, 20, 30) returns an opaque color
        /// with the same RGB, because alpha never reaches the control.
        /// </summary>
        [DispId(222)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShapeOuterBandHiliteColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandHiliteColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShapeOuterBandHiliteColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandHiliteColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeOuterBandHiliteColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The last of the outer band colors; it uses the same conversion in both directions.
        /// </summary>
        [DispId(223)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShapeOuterBandShadowColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandShadowColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShapeOuterBandShadowColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeOuterBandShadowColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeOuterBandShadowColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// A short style value forwarded unchanged, under the same null guard as the other style
        /// properties.
        /// </summary>
        [DispId(205)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ShapeBackgroundStyle {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBackgroundStyle", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShapeBackgroundStyle;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShapeBackgroundStyle", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShapeBackgroundStyle = value;
            }
        }
        
        /// <summary>
        /// BackgroundImageLeft has DispId 207 and BackgroundImageTop 206, again the reverse of
        /// declaration order; code calling through IDispatch by id must use these numbers.
        /// </summary>
        [DispId(207)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float BackgroundImageLeft {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundImageLeft;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImageLeft = value;
            }
        }
        
        /// <summary>
        /// Float pass-through; the wrapper does not relate the position to the control's own size.
        /// </summary>
        [DispId(206)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float BackgroundImageTop {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundImageTop;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImageTop = value;
            }
        }
        
        /// <summary>
        /// The width and height of the background image are separate properties, so a caller that
        /// resizes must set both.
        /// </summary>
        [DispId(208)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float BackgroundImageWidth {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundImageWidth;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImageWidth = value;
            }
        }
        
        [DispId(209)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float BackgroundImageHeight {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BackgroundImageHeight;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("BackgroundImageHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BackgroundImageHeight = value;
            }
        }
        
        /// <summary>
        /// The X and Y shadow depths are independent floats; a value such as -2.5 is passed as is,
        /// because the wrapper applies no sign or range rule.
        /// </summary>
        [DispId(210)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShadowXDepth {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowXDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShadowXDepth;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowXDepth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowXDepth = value;
            }
        }
        
        /// <summary>
        /// Paired with ShadowXDepth by name only; setting one does not touch the other.
        /// </summary>
        [DispId(211)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float ShadowYDepth {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowYDepth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ShadowYDepth;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowYDepth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowYDepth = value;
            }
        }
        
        /// <summary>
        /// The shadow color is converted the same way as the other colors, so SystemColors values
        /// keep their system-color mapping instead of a fixed RGB.
        /// </summary>
        [DispId(212)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color ShadowColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.ShadowColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("ShadowColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ShadowColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// Converted through GetOleColorFromColor on write and GetColorFromOleColor on read, so a
        /// round trip keeps RGB and loses alpha.
        /// </summary>
        [DispId(213)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [ComAliasName("System.UInt32")]
        public virtual System.Drawing.Color TextHiliteColor {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextHiliteColor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return AxHost.GetColorFromOleColor(this.ocx.TextHiliteColor);
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextHiliteColor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextHiliteColor = AxHost.GetOleColorFromColor(value);
            }
        }
        
        /// <summary>
        /// The text position floats pass through unchanged, with the same null guard on both
        /// accessors.
        /// </summary>
        [DispId(214)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float TextLeft {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextLeft", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextLeft;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextLeft", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextLeft = value;
            }
        }
        
        /// <summary>
        /// Float narrowing applies as for ShapeTop, so a double value assigned in code is rounded
        /// to single precision.
        /// </summary>
        [DispId(215)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float TextTop {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextTop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextTop;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextTop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextTop = value;
            }
        }
        
        /// <summary>
        /// The wrapper sets no minimum, so zero or a negative width is sent to the control
        /// unchanged.
        /// </summary>
        [DispId(216)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float TextWidth {
            get {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.TextWidth;
            }
            set {
                if ((object)(this.ocx) == null) {
                    throw new AxHost.InvalidActiveXStateException("TextWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.TextWidth = value;
            }
        }
    }
}
