/*
 * Exposes 28 properties of the object held in ocx as typed .NET properties on AxLEAD, each with
 * the same get and set shape. Every accessor first checks ocx and throws
 * AxHost.InvalidActiveXStateException if it is null, so none of these properties can be read or
 * written until ocx is set. Values pass through unchanged, except the three Color properties,
 * which are converted between System.Drawing.Color and OLE colour values. The wrapper stores
 * nothing itself: each get asks ocx again, and no setter checks the range of its value.
 */
namespace AxTalsaZa
{
    using System;
    using System.ComponentModel;
    using System.Drawing;

    /// <summary>
    /// Properties the VB parts use that the other files leave out, in the same pattern: check that the
    /// control exists, then pass the value through (colours converted as for BackColor).
    /// </summary>
    public partial class AxLEAD
    {
        /// <summary>
        /// Hidden stops the Windows Forms designer from generating code for this property, so a
        /// value chosen at design time is not written into InitializeComponent; set it in code once
        /// ocx is non-null. Being virtual, an override replaces the null guard as well as the
        /// forwarding.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool AutoRubberBand
        {
            get
            {
                // The exception carries the property name and PropertyGet, so the error shows
                // which accessor ran while ocx was null; no default value is returned in that
                // case.
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("AutoRubberBand", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.AutoRubberBand;
            }
            set
            {
                // The setter throws rather than keeping the value for later, so an assignment made
                // too early is reported and not applied afterwards.
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("AutoRubberBand", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.AutoRubberBand = value;
            }
        }

        /// <summary>
        /// Typed short, so a caller holding an int must cast; (short)40000 wraps to -25536, and
        /// that wrapped value is what reaches ocx, since nothing here checks it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short PaintSizeMode
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("PaintSizeMode", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.PaintSizeMode;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("PaintSizeMode", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.PaintSizeMode = value;
            }
        }

        /// <summary>
        /// The float is forwarded with no rounding or clamping; zero, negative values, NaN or
        /// infinity all go to ocx as they are.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float PaintZoomFactor
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("PaintZoomFactor", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.PaintZoomFactor;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("PaintZoomFactor", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.PaintZoomFactor = value;
            }
        }

        /// <summary>
        /// The getter converts with AxHost.GetColorFromOleColor and the setter with
        /// AxHost.GetOleColorFromColor; OLE colours store red in the low byte, so Color.Red is sent
        /// as 0x000000FF.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color FrameColor
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameColor", AxHost.ActiveXInvokeKind.PropertyGet); }
                // Each read builds a new Color from what ocx holds now, rather than returning the
                // object that was last assigned.
                return AxHost.GetColorFromOleColor(ocx.FrameColor);
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameColor", AxHost.ActiveXInvokeKind.PropertySet); }
                // OLE colours have no alpha channel, so Color.FromArgb(128, 255, 0, 0) is sent as
                // plain red and reads back fully opaque.
                ocx.FrameColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// The short range is -32768 to 32767 and negatives are not rejected here; whatever ocx
        /// does with them decides the outcome.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FrameThickness
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameThickness", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FrameThickness;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameThickness", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FrameThickness = value;
            }
        }

        /// <summary>
        /// Set independently of FrameThickness and FrameOuterThickness; this wrapper does not keep
        /// the three consistent with each other.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FrameInnerThickness
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameInnerThickness", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FrameInnerThickness;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameInnerThickness", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FrameInnerThickness = value;
            }
        }

        /// <summary>
        /// Same short pass-through as FrameInnerThickness, with no check against the other two
        /// thickness values.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short FrameOuterThickness
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameOuterThickness", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FrameOuterThickness;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FrameOuterThickness", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FrameOuterThickness = value;
            }
        }

        /// <summary>
        /// Read fresh from ocx on every get, so a change ocx makes on its own is visible here on
        /// the next read.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool Transparent
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("Transparent", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.Transparent;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("Transparent", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.Transparent = value;
            }
        }

        /// <summary>
        /// A short code is forwarded as given; this wrapper defines no named values or validation
        /// for it.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DrawPenStyle
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenStyle", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.DrawPenStyle;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenStyle", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawPenStyle = value;
            }
        }

        /// <summary>
        /// A short is forwarded unchecked, so zero or a negative width reaches ocx unchanged.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DrawPenWidth
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenWidth", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.DrawPenWidth;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenWidth", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawPenWidth = value;
            }
        }

        /// <summary>
        /// Converted like FrameColor: alpha is dropped on set, and each get returns a new Color
        /// built from ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color DrawPenColor
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenColor", AxHost.ActiveXInvokeKind.PropertyGet); }
                return AxHost.GetColorFromOleColor(ocx.DrawPenColor);
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPenColor", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawPenColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// The short is passed straight through, so out-of-range codes are left for ocx to accept
        /// or reject.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DrawMode
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawMode", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.DrawMode;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawMode", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawMode = value;
            }
        }

        /// <summary>
        /// Like DrawPenStyle, a short code is forwarded with no mapping.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short DrawFillStyle
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawFillStyle", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.DrawFillStyle;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawFillStyle", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawFillStyle = value;
            }
        }

        /// <summary>
        /// Uses the same OLE colour conversion as FrameColor and DrawPenColor, so the byte order
        /// and alpha loss described there apply here too.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color DrawFillColor
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawFillColor", AxHost.ActiveXInvokeKind.PropertyGet); }
                return AxHost.GetColorFromOleColor(ocx.DrawFillColor);
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawFillColor", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawFillColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// The bool is forwarded as is; the wrapper keeps no copy, so reads always reflect ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool DrawPersistence
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPersistence", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.DrawPersistence;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("DrawPersistence", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.DrawPersistence = value;
            }
        }

        /// <summary>
        /// Unlike the short properties, this one is an int and carries the full 32-bit range to ocx
        /// without narrowing.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int Floater
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("Floater", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.Floater;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("Floater", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.Floater = value;
            }
        }

        /// <summary>
        /// The bool is forwarded to ocx and read back from it on every get.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool FloaterVisible
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterVisible", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FloaterVisible;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterVisible", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FloaterVisible = value;
            }
        }

        /// <summary>
        /// FloaterDstLeft, FloaterDstTop, FloaterDstWidth and FloaterDstHeight are four separate
        /// floats, so changing all four means four calls to ocx, and ocx may see the intermediate
        /// combinations.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FloaterDstLeft
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstLeft", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FloaterDstLeft;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstLeft", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FloaterDstLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FloaterDstTop
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstTop", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FloaterDstTop;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstTop", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FloaterDstTop = value;
            }
        }

        /// <summary>
        /// A zero or negative width is not rejected here.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FloaterDstWidth
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstWidth", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FloaterDstWidth;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstWidth", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FloaterDstWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float FloaterDstHeight
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstHeight", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.FloaterDstHeight;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("FloaterDstHeight", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.FloaterDstHeight = value;
            }
        }

        /// <summary>
        /// The short is forwarded unchanged; any meaning of its values belongs to ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short RgnMarkingMode
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnMarkingMode", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnMarkingMode;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnMarkingMode", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnMarkingMode = value;
            }
        }

        /// <summary>
        /// The short is passed through in the same way as RgnMarkingMode.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short RgnFrameType
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnFrameType", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnFrameType;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnFrameType", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnFrameType = value;
            }
        }

        /// <summary>
        /// RgnLeft, RgnTop, RgnWidth and RgnHeight are set one at a time, so moving a rectangle by
        /// setting RgnLeft then RgnTop sends two separate updates to ocx.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RgnLeft
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnLeft", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnLeft;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnLeft", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnLeft = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RgnTop
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnTop", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnTop;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnTop", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnTop = value;
            }
        }

        /// <summary>
        /// A zero or negative width or height is forwarded unchecked.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RgnWidth
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnWidth", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnWidth;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnWidth", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float RgnHeight
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnHeight", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.RgnHeight;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("RgnHeight", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.RgnHeight = value;
            }
        }

        /// <summary>
        /// The short is forwarded unchecked, so zero or negative counts reach ocx as given.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual short ProgressivePasses
        {
            get
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("ProgressivePasses", AxHost.ActiveXInvokeKind.PropertyGet); }
                return ocx.ProgressivePasses;
            }
            set
            {
                if (ocx == null) { throw new AxHost.InvalidActiveXStateException("ProgressivePasses", AxHost.ActiveXInvokeKind.PropertySet); }
                ocx.ProgressivePasses = value;
            }
        }
    }
}
