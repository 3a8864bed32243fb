// Stand-in for the LEAD imaging ActiveX control (not the vendor's code), written from the calls that
// the wrapper AxLEAD (001) and the VB parts make. It is a renderer: a bitmap loaded from and saved to
// files with System.Drawing, painted from its Src rectangle into its Dst rectangle (clipped by DstClip)
// after PaintSizeMode and PaintZoomFactor, with scroll bars, a rubber band, a marked rectangle region
// and a floater, the Draw* shapes, and the device contexts the Win32 stand-in draws on. The window's
// paint and input come from the AxHost stand-in and go out as events through the wrapper's sink.
// Members the callers only set and read back are in LeadOcx.Stored.cs; effects System.Drawing can't
// do simply are no-ops there.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using TalsaZa;

namespace LeadStandIn
{
    public partial class LeadOcx : _DLead
    {
        private readonly Control host;
        private _DLeadEvents sink;
        private Bitmap bmp, floater, screen;
        private int bmpHandle, floaterHandle, clientDC, bitmapDC;
        private RectangleF src, srcClip, dst, dstClip, rgn, floaterDst;
        private short paintSizeMode, rgnMarkingMode, mousePointer;
        private float zoomFactor = 100;
        private bool autoScroll = true, painting, banding, marking;
        private PointF bandStart;
        private HScrollBar hScroll;
        private VScrollBar vScroll;
        private uint backColor = (uint)ColorTranslator.ToOle(SystemColors.AppWorkspace);
        private StdType.IFontDisp font;

        internal LeadOcx(Control host) { this.host = host; }

        internal void Advise(_DLeadEvents events) { sink = events; }

        internal void Close()
        {
            SetBitmap(null, false);
            Floater = 0;
            screen?.Dispose();
        }

        // ---- error reporting: with EnableMethodErrors a failing method raises, as VB's On Error expects
        private short Fail(int code, string what)
        {
            if (EnableMethodErrors)
            {
                throw new COMException(what, unchecked((int)0x800A0000) | code);
            }
            return (short)code;
        }

        // ---- the bitmap
        private static int HandleOf(Bitmap b, ref int handle)
        {
            if (b == null) return 0;
            if (handle == 0 || GdiHandles.Get(handle) != b) handle = GdiHandles.Add(b);
            return handle;
        }

        private void SetBitmap(Bitmap b, bool setRects)
        {
            if (bmp != null && bmp != b)
            {
                if (bmpHandle != 0) GdiHandles.Remove(bmpHandle);
                bmpHandle = 0;
                bmp.Dispose();
            }
            bmp = b;
            if (bmp != null && setRects && AutoSetRects)
            {
                src = srcClip = new RectangleF(0, 0, bmp.Width, bmp.Height);
                dst.X = dst.Y = 0;
                SetRects();
            }
            Changed();
        }

        /// <summary>A 24-bit copy that System.Drawing can draw into, whatever the source format.</summary>
        private static Bitmap Copy24(Image image)
        {
            Bitmap b = new Bitmap(image.Width, image.Height, PixelFormat.Format24bppRgb);
            // A file without a resolution reads as 0 dpi here; 96 stands in for it.
            b.SetResolution(image.HorizontalResolution > 0 ? image.HorizontalResolution : 96, image.VerticalResolution > 0 ? image.VerticalResolution : 96);
            using (Graphics g = Graphics.FromImage(b)) g.DrawImage(image, 0, 0, image.Width, image.Height);
            return b;
        }

        public int Bitmap
        {
            get { return HandleOf(bmp, ref bmpHandle); }
            set { Image from = value == 0 ? null : GdiHandles.Get(value) as Image; SetBitmap(from == null ? null : Copy24(from), true); }
        }

        public float BitmapWidth { get { return bmp == null ? 0 : bmp.Width; } set { } }
        public float BitmapHeight { get { return bmp == null ? 0 : bmp.Height; } set { } }
        /// <summary>
        /// BitmapBits always reports 24 while a bitmap is loaded, whatever the file held, and its
        /// setter ignores the value; the LEAD control reports the bitmap's actual bits per pixel.
        /// </summary>
        public short BitmapBits { get { return (short)(bmp == null ? 0 : 24); } set { } }
        public short BitmapXRes { get { return (short)(bmp == null ? 0 : bmp.HorizontalResolution); } set { if (value > 0) bmp?.SetResolution(value, bmp.VerticalResolution); } }
        public short BitmapYRes { get { return (short)(bmp == null ? 0 : bmp.VerticalResolution); } set { if (value > 0) bmp?.SetResolution(bmp.HorizontalResolution, value); } }

        /// <summary>
        /// iBitsPerPixel is ignored here: every created bitmap is 24-bit at 96 dpi and starts
        /// white.
        /// </summary>
        public short CreateBitmap(float fWidth, float fHeight, short iBitsPerPixel)
        {
            Bitmap b = new Bitmap(Math.Max(1, (int)fWidth), Math.Max(1, (int)fHeight), PixelFormat.Format24bppRgb);
            b.SetResolution(96, 96);
            using (Graphics g = Graphics.FromImage(b)) g.Clear(Color.White);
            SetBitmap(b, true);
            return 0;
        }

        public short Fill(uint crFill)
        {
            if (bmp == null) return Fail(20002, "Fill: no bitmap");
            using (Graphics g = Graphics.FromImage(bmp)) g.Clear(ColorTranslator.FromOle((int)crFill));
            Changed();
            return 0;
        }

        /// <summary>
        /// iBitsPerPixel, iPage and iPages are ignored here: only the first frame of the file is
        /// read, and it is always converted to a 24-bit bitmap. The LEAD control loads the
        /// requested page and can keep the file's bit depth.
        /// </summary>
        public short Load(string pszName, short iBitsPerPixel, short iPage, short iPages)
        {
            if (!File.Exists(pszName)) return Fail(20010, "Load: file not found: " + pszName);
            Bitmap b;
            try
            {
                using (FileStream fs = File.OpenRead(pszName)) using (Image image = Image.FromStream(fs)) { SetInfo(pszName, image); b = Copy24(image); }
            }
            catch (Exception ex) when (!(ex is COMException))
            {
                return Fail(20009, "Load: " + ex.Message);
            }
            SetBitmap(b, true);
            return 0;
        }

        public short GetFileInfo(string pszName, short iPage)
        {
            if (!File.Exists(pszName)) return Fail(20010, "GetFileInfo: file not found: " + pszName);
            try
            {
                using (FileStream fs = File.OpenRead(pszName)) using (Image image = Image.FromStream(fs)) SetInfo(pszName, image);
            }
            catch (Exception ex) when (!(ex is COMException))
            {
                return Fail(20009, "GetFileInfo: " + ex.Message);
            }
            return 0;
        }

        private void SetInfo(string name, Image image)
        {
            InfoWidth = image.Width;
            InfoHeight = image.Height;
            InfoXRes = image.HorizontalResolution > 0 ? (int)image.HorizontalResolution : 96;
            InfoYRes = image.VerticalResolution > 0 ? (int)image.VerticalResolution : 96;
            InfoBits = (short)Image.GetPixelFormatSize(image.PixelFormat);
            InfoSizeDisk = (int)new FileInfo(name).Length;
            // The page fields are fixed at 1 here, even for a multipage TIFF.
            InfoPage = 1;
            InfoTotalPages = 1;
            Guid f = image.RawFormat.Guid;
            InfoFormat = (short)(f == ImageFormat.Jpeg.Guid ? 10 : f == ImageFormat.Bmp.Guid ? 6 : f == ImageFormat.Gif.Guid ? 2
                : f == ImageFormat.Tiff.Guid ? 3 : f == ImageFormat.Png.Guid ? 75 : 0);
        }

        /// <summary>The file formats of FileConstants that System.Drawing writes.</summary>
        private static ImageFormat FormatOf(short iFormat)
        {
            switch (iFormat)
            {
                case 10: case 11: case 21: case 22: case 23: case 24: case 96: case 97: case 98: return ImageFormat.Jpeg;
                case 6: case 84: case 9: case 14: case 74: return ImageFormat.Bmp;
                case 2: return ImageFormat.Gif;
                case 3: case 17: case 85: case 86: case 87: case 88: case 93: case 94: case 95: return ImageFormat.Tiff;
                case 75: return ImageFormat.Png;
                default: return null;
            }
        }

        /// <summary>
        /// iBitsPerPixel and iModify are ignored here. Any format number that FormatOf does not map
        /// fails with 20009 instead of being written.
        /// </summary>
        public short Save(string pszName, short iFormat, short iBitsPerPixel, short iQuality, short iModify)
        {
            if (bmp == null) return Fail(20002, "Save: no bitmap");
            ImageFormat format = FormatOf(iFormat);
            if (format == null) return Fail(20009, "Save: format " + iFormat + " is not written here");
            try
            {
                if (format.Guid == ImageFormat.Jpeg.Guid)
                {
                    // The quality factor runs the other way: 2 is near lossless, larger values compress more.
                    EncoderParameters ps = new EncoderParameters(1);
                    ps.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.Quality, (long)Math.Max(5, Math.Min(100, 100 - iQuality)));
                    ImageCodecInfo codec = Array.Find(ImageCodecInfo.GetImageEncoders(), c => c.FormatID == ImageFormat.Jpeg.Guid);
                    using (MemoryStream ms = new MemoryStream()) { bmp.Save(ms, codec, ps); byte[] j = ms.ToArray();
                        if (j.Length > 18 && j[6] == 'J' && j[7] == 'F' && j[8] == 'I' && j[9] == 'F') { int xr = (int)bmp.HorizontalResolution, yr = (int)bmp.VerticalResolution; j[13] = 1; j[14] = (byte)(xr >> 8); j[15] = (byte)xr; j[16] = (byte)(yr >> 8); j[17] = (byte)yr; }
                        File.WriteAllBytes(pszName, j); }
                }
                else
                {
                    using (FileStream fs = File.Create(pszName)) bmp.Save(fs, format);
                }
            }
            catch (Exception ex)
            {
                return Fail(20005, "Save: " + ex.Message);
            }
            return 0;
        }

        /// <summary>Resizes the bitmap to the given size (iFlags: resampling, not told apart here).</summary>
        public short Size(float fWidth, float fHeight, short iFlags)
        {
            if (bmp == null) return Fail(20002, "Size: no bitmap");
            Bitmap b = new Bitmap(Math.Max(1, (int)fWidth), Math.Max(1, (int)fHeight), PixelFormat.Format24bppRgb);
            b.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution);
            using (Graphics g = Graphics.FromImage(b))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.PixelOffsetMode = PixelOffsetMode.Half;
                g.DrawImage(bmp, 0, 0, b.Width, b.Height);
            }
            SetBitmap(b, true);
            return 0;
        }

        /// <summary>
        /// iFlags is ignored here: the whole bitmap always goes to the clipboard.
        /// </summary>
        public short Copy(short iFlags)
        {
            if (bmp == null) return Fail(20002, "Copy: no bitmap");
            Clipboard.SetImage(bmp);
            return 0;
        }

        /// <summary>PASTE_ISREADY (16384) asks whether the clipboard holds a picture.</summary>
        public short Paste(short iFlags)
        {
            Image image = Clipboard.GetImage();
            bool ready = image != null;
            if ((iFlags & 0x4000) != 0) return (short)(ready ? 1 : 0);
            if (!ready) return Fail(20002, "Paste: no picture on the clipboard");
            using (image) SetBitmap(Copy24(image), true);
            return 0;
        }

        /// <summary>Takes a bitmap from the given rectangle of a device context.</summary>
        public short Capture(int hDC, float fLeft, float fTop, float fWidth, float fHeight)
        {
            DeviceContext dc = GdiHandles.Get(hDC) as DeviceContext;
            if (dc == null || dc.Target == null) return Fail(20013, "Capture: no device context");
            Bitmap b = new Bitmap(Math.Max(1, (int)fWidth), Math.Max(1, (int)fHeight), PixelFormat.Format24bppRgb);
            using (Graphics g = Graphics.FromImage(b))
            {
                g.Clear(Color.White);
                g.DrawImage(dc.Target, new Rectangle(0, 0, b.Width, b.Height), new Rectangle((int)fLeft, (int)fTop, b.Width, b.Height), GraphicsUnit.Pixel);
            }
            SetBitmap(b, true);
            return 0;
        }

        public StdType.IPictureDisp GetPicture() { return bmp == null ? null : new PictureDisp(new Bitmap(bmp)); }

        public short SetPicture(StdType.IPictureDisp pPicture)
        {
            Image image = (pPicture as PictureDisp)?.Image;
            SetBitmap(image == null ? null : Copy24(image), true);
            return 0;
        }

        // ---- simple effects through a colour matrix
        private short Apply(ColorMatrix m)
        {
            if (bmp == null) return Fail(20002, "no bitmap");
            Bitmap b = new Bitmap(bmp.Width, bmp.Height, PixelFormat.Format24bppRgb);
            b.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution);
            using (Graphics g = Graphics.FromImage(b))
            using (ImageAttributes a = new ImageAttributes())
            {
                a.SetColorMatrix(m);
                g.DrawImage(bmp, new Rectangle(0, 0, b.Width, b.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, a);
            }
            SetBitmap(b, false);
            return 0;
        }

        private static ColorMatrix Linear(float scale, float offset)
        {
            return new ColorMatrix(new[] {
                new[] { scale, 0, 0, 0, 0 }, new[] { 0, scale, 0, 0, 0 }, new[] { 0, 0, scale, 0, 0 },
                new[] { 0f, 0, 0, 1, 0 }, new[] { offset, offset, offset, 0, 1 } });
        }

        public short Invert() { return Apply(Linear(-1, 1)); }

        /// <summary>iChange in -1000..1000 adds that many thousandths of full brightness.</summary>
        public short Intensity(short iChange) { return iChange == 0 ? (short)0 : Apply(Linear(1, iChange / 1000f)); }

        /// <summary>iChange in -1000..1000 stretches (or narrows) the values about the middle grey.</summary>
        public short HistoContrast(short iChange)
        {
            float k = Math.Max(0, 1 + iChange / 1000f);
            if (bmp == null) return Fail(20002, "no bitmap");
            byte[] lut = new byte[256];
            for (int i = 0; i < 256; i++) lut[i] = (byte)Math.Max(0, Math.Min(255, (int)Math.Round(k * i + 127.5f * (1 - k))));
            var d = bmp.LockBits(new Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb);
            byte[] px = new byte[d.Stride * d.Height];
            Marshal.Copy(d.Scan0, px, 0, px.Length);
            for (int i = 0; i < px.Length; i++) px[i] = lut[px[i]];
            Marshal.Copy(px, 0, d.Scan0, px.Length);
            bmp.UnlockBits(d);
            Changed();
            return 0;
        }

        public short Contrast(short iChange) { return HistoContrast(iChange); }

        /// <summary>
        /// iBitsPerPixel is ignored here: the result stays a 24-bit bitmap with three equal
        /// channels, not a bitmap with fewer bits per pixel.
        /// </summary>
        public short Grayscale(short iBitsPerPixel)
        {
            return Apply(new ColorMatrix(new[] {
                new[] { 0.299f, 0.299f, 0.299f, 0, 0 }, new[] { 0.587f, 0.587f, 0.587f, 0, 0 }, new[] { 0.114f, 0.114f, 0.114f, 0, 0 },
                new[] { 0f, 0, 0, 1, 0 }, new[] { 0f, 0, 0, 0, 1 } }));
        }

        public short Flip() { return RotateFlip(RotateFlipType.RotateNoneFlipY); }
        public short Reverse() { return RotateFlip(RotateFlipType.RotateNoneFlipX); }

        private short RotateFlip(RotateFlipType t)
        {
            if (bmp == null) return Fail(20002, "no bitmap");
            bmp.RotateFlip(t);
            SetBitmap(bmp, true);
            return 0;
        }

        /// <summary>iAngle in hundredths of a degree, clockwise; bResize grows the bitmap to hold it all.</summary>
        public short Rotate(int iAngle, bool bResize, uint crFill)
        {
            if (bmp == null) return Fail(20002, "Rotate: no bitmap");
            double a = iAngle / 100.0 * Math.PI / 180;
            int w = bmp.Width, h = bmp.Height;
            if (bResize)
            {
                double c = Math.Abs(Math.Cos(a)), s = Math.Abs(Math.Sin(a));
                w = (int)Math.Round(bmp.Width * c + bmp.Height * s);
                h = (int)Math.Round(bmp.Width * s + bmp.Height * c);
            }
            Bitmap b = new Bitmap(Math.Max(1, w), Math.Max(1, h), PixelFormat.Format24bppRgb);
            b.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution);
            using (Graphics g = Graphics.FromImage(b))
            {
                g.Clear(ColorTranslator.FromOle((int)crFill));
                g.InterpolationMode = InterpolationMode.HighQualityBilinear;
                g.TranslateTransform(w / 2f, h / 2f);
                g.RotateTransform(iAngle / 100f);
                g.DrawImage(bmp, -bmp.Width / 2f, -bmp.Height / 2f, bmp.Width, bmp.Height);
            }
            SetBitmap(b, true);
            return 0;
        }

        // ---- rectangles and paint size
        public float SrcLeft { get { return src.X; } set { src.X = value; Changed(); } }
        public float SrcTop { get { return src.Y; } set { src.Y = value; Changed(); } }
        public float SrcWidth { get { return src.Width; } set { src.Width = value; Changed(); } }
        public float SrcHeight { get { return src.Height; } set { src.Height = value; Changed(); } }
        public float SrcClipLeft { get { return srcClip.X; } set { srcClip.X = value; Changed(); } }
        public float SrcClipTop { get { return srcClip.Y; } set { srcClip.Y = value; Changed(); } }
        public float SrcClipWidth { get { return srcClip.Width; } set { srcClip.Width = value; Changed(); } }
        public float SrcClipHeight { get { return srcClip.Height; } set { srcClip.Height = value; Changed(); } }
        public float DstLeft { get { return dst.X; } set { dst.X = value; Changed(); } }
        public float DstTop { get { return dst.Y; } set { dst.Y = value; Changed(); } }
        public float DstWidth { get { return dst.Width; } set { dst.Width = value; Changed(); } }
        public float DstHeight { get { return dst.Height; } set { dst.Height = value; Changed(); } }
        public float DstClipLeft { get { return dstClip.X; } set { dstClip.X = value; Changed(); } }
        public float DstClipTop { get { return dstClip.Y; } set { dstClip.Y = value; Changed(); } }
        public float DstClipWidth { get { return dstClip.Width; } set { dstClip.Width = value; Changed(); } }
        public float DstClipHeight { get { return dstClip.Height; } set { dstClip.Height = value; Changed(); } }

        public short SetSrcRect(float fLeft, float fTop, float fWidth, float fHeight) { src = new RectangleF(fLeft, fTop, fWidth, fHeight); Changed(); return 0; }
        public short SetSrcClipRect(float fLeft, float fTop, float fWidth, float fHeight) { srcClip = new RectangleF(fLeft, fTop, fWidth, fHeight); Changed(); return 0; }
        public short SetDstRect(float fLeft, float fTop, float fWidth, float fHeight) { dst = new RectangleF(fLeft, fTop, fWidth, fHeight); Changed(); return 0; }
        public short SetDstClipRect(float fLeft, float fTop, float fWidth, float fHeight) { dstClip = new RectangleF(fLeft, fTop, fWidth, fHeight); Changed(); return 0; }

        /// <summary>PaintSizeModeConstants: 0 normal, 1 stretch, 2 fit sides (width), 3 fit, 4 zoom.</summary>
        public short PaintSizeMode { get { return paintSizeMode; } set { paintSizeMode = value; SetRects(); Changed(); } }

        public float PaintZoomFactor { get { return zoomFactor; } set { zoomFactor = value; SetRects(); Changed(); } }

        /// <summary>Sets the Dst rectangle (and the clip to it) from the paint size mode; left and top stay.</summary>
        private void SetRects()
        {
            if (bmp == null || src.Width <= 0 || src.Height <= 0) return;
            Size c = host.ClientSize;
            float w = src.Width, h = src.Height;
            switch (paintSizeMode)
            {
                case 1: dst = new RectangleF(0, 0, c.Width, c.Height); break;
                case 2: dst = new RectangleF(0, 0, c.Width, c.Width * h / w); break;
                case 3:
                    float k = Math.Min(c.Width / w, c.Height / h);
                    dst = new RectangleF(0, 0, w * k, h * k);
                    break;
                case 4: dst = new RectangleF(dst.X, dst.Y, w * zoomFactor / 100, h * zoomFactor / 100); break;
                default: dst = new RectangleF(dst.X, dst.Y, w, h); break;
            }
            dstClip = dst;
            UpdateScrollBars();
        }

        public bool AutoScroll { get { return autoScroll; } set { autoScroll = value; UpdateScrollBars(); } }

        /// <summary>Scroll bars appear while the Dst rectangle is larger than the window.</summary>
        private void UpdateScrollBars()
        {
            if (hScroll == null)
            {
                hScroll = new HScrollBar { Dock = DockStyle.Bottom, Visible = false };
                vScroll = new VScrollBar { Dock = DockStyle.Right, Visible = false };
                hScroll.Scroll += (s, e) => ScrollTo(-e.NewValue, dst.Y);
                vScroll.Scroll += (s, e) => ScrollTo(dst.X, -e.NewValue);
                host.Controls.Add(hScroll);
                host.Controls.Add(vScroll);
            }
            Size c = host.ClientSize;
            bool h = autoScroll && bmp != null && dst.Width > c.Width;
            bool v = autoScroll && bmp != null && dst.Height > c.Height;
            SetBar(hScroll, h, (int)dst.Width, c.Width - (v ? vScroll.Width : 0), (int)-dst.X);
            SetBar(vScroll, v, (int)dst.Height, c.Height - (h ? hScroll.Height : 0), (int)-dst.Y);
        }

        private static void SetBar(ScrollBar bar, bool show, int total, int page, int value)
        {
            bar.Visible = show;
            if (!show) return;
            bar.Minimum = 0;
            bar.Maximum = Math.Max(0, total);
            bar.LargeChange = Math.Max(1, page);
            bar.SmallChange = Math.Max(1, page / 10);
            bar.Value = Math.Max(0, Math.Min(value, Math.Max(0, total - page)));
        }

        private void ScrollTo(float left, float top)
        {
            float dx = left - dst.X, dy = top - dst.Y;
            dst.Offset(dx, dy);
            dstClip.Offset(dx, dy);
            sink?.Scroll();
            Changed();
        }

        // ---- painting
        public short ForceRepaint()
        {
            if (host.IsHandleCreated) host.Refresh();
            return 0;
        }

        /// <summary>After a change: repaint when AutoRepaint is on (the code calls ForceRepaint otherwise).</summary>
        private void Changed()
        {
            if (AutoRepaint && !painting && host.IsHandleCreated) host.Invalidate();
        }

        private Rectangle Client { get { return new Rectangle(Point.Empty, host.ClientSize); } }

        private void Render(Graphics g)
        {
            Color back = ColorTranslator.FromOle((int)backColor);
            if (Transparent && host.Parent != null) back = host.Parent.BackColor;
            g.Clear(back);
            if (bmp != null && dst.Width != 0 && dst.Height != 0)
            {
                g.SetClip(dstClip.Width > 0 && dstClip.Height > 0 ? dstClip : dst);
                g.InterpolationMode = dst.Width < src.Width ? InterpolationMode.HighQualityBilinear : InterpolationMode.NearestNeighbor;
                g.PixelOffsetMode = PixelOffsetMode.Half;
                g.DrawImage(bmp, dst, src, GraphicsUnit.Pixel);
                g.ResetClip();
            }
            if (floater != null && FloaterVisible)
            {
                g.DrawImage(floater, floaterDst, new RectangleF(0, 0, floater.Width, floater.Height), GraphicsUnit.Pixel);
            }
            if (rgn.Width != 0 && RgnFrameType != 0)
            {
                using (Pen p = new Pen(Color.Black) { DashStyle = DashStyle.Dash })
                {
                    RectangleF r = ToClient(rgn);
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height);
                }
            }
            if (FrameThickness > 0)
            {
                using (Pen p = new Pen(ColorTranslator.FromOle((int)FrameColor), FrameThickness) { Alignment = PenAlignment.Inset })
                    g.DrawRectangle(p, 0, 0, host.ClientSize.Width, host.ClientSize.Height);
            }
        }

        /// <summary>Bitmap rectangle to window rectangle, through Src and Dst.</summary>
        private RectangleF ToClient(RectangleF r)
        {
            float kx = src.Width == 0 ? 1 : dst.Width / src.Width, ky = src.Height == 0 ? 1 : dst.Height / src.Height;
            return new RectangleF(dst.X + (r.X - src.X) * kx, dst.Y + (r.Y - src.Y) * ky, r.Width * kx, r.Height * ky);
        }

        private RectangleF ToBitmap(RectangleF r)
        {
            float kx = dst.Width == 0 ? 1 : src.Width / dst.Width, ky = dst.Height == 0 ? 1 : src.Height / dst.Height;
            return new RectangleF(src.X + (r.X - dst.X) * kx, src.Y + (r.Y - dst.Y) * ky, r.Width * kx, r.Height * ky);
        }

        private Bitmap Screen
        {
            get
            {
                Size c = host.ClientSize;
                if (screen == null || screen.Width != Math.Max(1, c.Width) || screen.Height != Math.Max(1, c.Height))
                {
                    screen?.Dispose();
                    screen = new Bitmap(Math.Max(1, c.Width), Math.Max(1, c.Height), PixelFormat.Format24bppRgb);
                }
                return screen;
            }
        }

        /// <summary>Paints the bitmap into the window's picture, lets the Paint event draw over it, then shows it.</summary>
        internal void OnPaint(PaintEventArgs e)
        {
            painting = true;
            try
            {
                using (Graphics g = Graphics.FromImage(Screen)) Render(g);
                sink?.Paint();
            }
            finally
            {
                painting = false;
            }
            Show(e.Graphics);
        }

        /// <summary>The window's picture, with the rubber band over it while one is dragged.</summary>
        private void Show(Graphics g)
        {
            g.DrawImageUnscaled(Screen, 0, 0);
            if (banding)
            {
                RectangleF r = Normalize(new RectangleF(RubberBandLeft, RubberBandTop, RubberBandWidth, RubberBandHeight));
                using (Pen p = new Pen(Color.Black) { DashStyle = DashStyle.Dot })
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height);
            }
        }

        private void ShowNow()
        {
            if (!painting && host.IsHandleCreated && host.Visible)
            {
                using (Graphics g = host.CreateGraphics()) Show(g);
            }
        }

        private static RectangleF Normalize(RectangleF r)
        {
            return RectangleF.FromLTRB(Math.Min(r.Left, r.Right), Math.Min(r.Top, r.Bottom), Math.Max(r.Left, r.Right), Math.Max(r.Top, r.Bottom));
        }

        internal void OnResize()
        {
            if (paintSizeMode == 1 || paintSizeMode == 2 || paintSizeMode == 3) SetRects(); else UpdateScrollBars();
            sink?.Resize();
            Changed();
        }

        public short Render(int hDC, float fLeft, float fTop, float fWidth, float fHeight)
        {
            DeviceContext dc = GdiHandles.Get(hDC) as DeviceContext;
            if (dc == null || bmp == null) return Fail(20013, "Render: no device context or bitmap");
            using (Graphics g = Graphics.FromImage(dc.Target)) g.DrawImage(bmp, new RectangleF(fLeft, fTop, fWidth, fHeight), src, GraphicsUnit.Pixel);
            dc.Changed?.Invoke();
            return 0;
        }

        // ---- device contexts for the Win32 stand-in (nested Get/Release pairs share one DC)
        private int clientUses, bitmapUses;

        /// <summary>A DC on the window's picture: what is drawn shows at once and stays until the next paint.</summary>
        public int GetClientDC()
        {
            if (clientDC == 0) clientDC = GdiHandles.Add(new DeviceContext(Screen, ShowNow));
            ((DeviceContext)GdiHandles.Get(clientDC)).Target = Screen;
            clientUses++;
            return clientDC;
        }

        public short ReleaseClientDC()
        {
            if (clientUses > 0 && --clientUses == 0)
            {
                GdiHandles.Remove(clientDC);
                clientDC = 0;
            }
            return 0;
        }

        /// <summary>A DC on the bitmap itself; the code repaints (ForceRepaint) when it is done.</summary>
        public int GetBitmapDC()
        {
            if (bmp == null) { Fail(20002, "GetBitmapDC: no bitmap"); return 0; }
            if (bitmapDC == 0) bitmapDC = GdiHandles.Add(new DeviceContext(bmp, null));
            ((DeviceContext)GdiHandles.Get(bitmapDC)).Target = bmp;
            bitmapUses++;
            return bitmapDC;
        }

        public short ReleaseBitmapDC()
        {
            if (bitmapUses > 0 && --bitmapUses == 0)
            {
                GdiHandles.Remove(bitmapDC);
                bitmapDC = 0;
            }
            return 0;
        }

        public int hWnd { get { return host.Handle.ToInt32(); } set { } }

        // ---- mouse and keys, raised through the sink
        private static short Buttons(MouseButtons b)
        {
            return (short)(((b & MouseButtons.Left) != 0 ? 1 : 0) | ((b & MouseButtons.Right) != 0 ? 2 : 0) | ((b & MouseButtons.Middle) != 0 ? 4 : 0));
        }

        private static short Shift()
        {
            Keys m = Control.ModifierKeys;
            return (short)(((m & Keys.Shift) != 0 ? 1 : 0) | ((m & Keys.Control) != 0 ? 2 : 0) | ((m & Keys.Alt) != 0 ? 4 : 0));
        }

        /// <summary>kind 0 down, 1 move, 2 up. The rubber band and region marking run before the event, on a bitmap only.</summary>
        internal void OnMouse(int kind, MouseEventArgs e)
        {
            bool left = e.Button == MouseButtons.Left;
            if (kind == 0 && left && bmp != null && (AutoRubberBand || rgnMarkingMode != 0))
            {
                banding = AutoRubberBand;
                marking = !banding;
                bandStart = e.Location;
                RubberBandLeft = e.X; RubberBandTop = e.Y; RubberBandWidth = 0; RubberBandHeight = 0;
                host.Capture = true;
            }
            else if (kind == 1 && (banding || marking))
            {
                RubberBandWidth = e.X - bandStart.X;
                RubberBandHeight = e.Y - bandStart.Y;
                if (marking) { rgn = ToBitmap(Normalize(new RectangleF(bandStart.X, bandStart.Y, RubberBandWidth, RubberBandHeight))); sink?.RgnChange(); host.Invalidate(); }
                else ShowNow();
            }
            else if (kind == 2 && (banding || marking))
            {
                bool band = banding;
                banding = marking = false;
                host.Capture = false;
                ShowNow();
                if (band) sink?.RubberBand();
            }
            if (sink == null) return;
            short button = kind == 1 ? Buttons(Control.MouseButtons) : Buttons(e.Button);
            if (kind == 0) sink.MouseDown(button, Shift(), e.X, e.Y);
            else if (kind == 1) sink.MouseMove(button, Shift(), e.X, e.Y);
            else sink.MouseUp(button, Shift(), e.X, e.Y);
        }

        internal void OnClick(bool twice)
        {
            if (twice) sink?.DblClick(); else sink?.Click();
        }

        internal void OnKey(bool down, KeyEventArgs e)
        {
            if (sink == null) return;
            short code = (short)e.KeyCode;
            if (down) sink.KeyDown(ref code, Shift()); else sink.KeyUp(ref code, Shift());
        }

        internal void OnKeyPress(KeyPressEventArgs e)
        {
            if (sink == null) return;
            short c = (short)e.KeyChar;
            sink.KeyPress(ref c);
            e.KeyChar = (char)c;
        }

        /// <summary>VB mouse pointer numbers; 99 (custom) shows the default arrow.</summary>
        public short MousePointer
        {
            get { return mousePointer; }
            set
            {
                mousePointer = value;
                Cursor[] c = { Cursors.Default, Cursors.Arrow, Cursors.Cross, Cursors.IBeam, Cursors.Default, Cursors.SizeAll, Cursors.SizeNESW,
                    Cursors.SizeNS, Cursors.SizeNWSE, Cursors.SizeWE, Cursors.UpArrow, Cursors.WaitCursor, Cursors.No, Cursors.AppStarting, Cursors.Help, Cursors.SizeAll };
                host.Cursor = value >= 0 && value < c.Length ? c[value] : Cursors.Default;
            }
        }

        // ---- region (marked by dragging while RgnMarkingMode is on) and floater
        public short RgnMarkingMode { get { return rgnMarkingMode; } set { rgnMarkingMode = value; } }
        public float RgnLeft { get { return rgn.X; } set { rgn.X = value; } }
        public float RgnTop { get { return rgn.Y; } set { rgn.Y = value; } }
        public float RgnWidth { get { return rgn.Width; } set { rgn.Width = value; } }
        public float RgnHeight { get { return rgn.Height; } set { rgn.Height = value; } }

        /// <summary>
        /// iCombineMode is ignored here: each call replaces the region with this one rectangle
        /// instead of combining it with the current region.
        /// </summary>
        public short SetRgnRect(float fLeft, float fTop, float fWidth, float fHeight, short iCombineMode)
        {
            rgn = new RectangleF(fLeft, fTop, fWidth, fHeight);
            Changed();
            return 0;
        }

        public short FreeRgn()
        {
            rgn = RectangleF.Empty;
            Changed();
            return 0;
        }

        /// <summary>Setting a bitmap handle makes the floater: the region's part of it (all of it without a region).</summary>
        public int Floater
        {
            get { return HandleOf(floater, ref floaterHandle); }
            set
            {
                if (floaterHandle != 0) GdiHandles.Remove(floaterHandle);
                floaterHandle = 0;
                Bitmap from = value == 0 ? null : GdiHandles.Get(value) as Bitmap;
                Bitmap old = floater;
                floater = null;
                if (from != null)
                {
                    Rectangle r = Rectangle.Round(rgn.Width > 0 && rgn.Height > 0 ? rgn : new RectangleF(0, 0, from.Width, from.Height));
                    r.Intersect(new Rectangle(0, 0, from.Width, from.Height));
                    if (r.Width > 0 && r.Height > 0) floater = from.Clone(r, PixelFormat.Format24bppRgb);
                    floaterDst = ToClient(r);
                }
                old?.Dispose();
                Changed();
            }
        }

        public float FloaterDstLeft { get { return floaterDst.X; } set { floaterDst.X = value; Changed(); } }
        public float FloaterDstTop { get { return floaterDst.Y; } set { floaterDst.Y = value; Changed(); } }
        public float FloaterDstWidth { get { return floaterDst.Width; } set { floaterDst.Width = value; Changed(); } }
        public float FloaterDstHeight { get { return floaterDst.Height; } set { floaterDst.Height = value; Changed(); } }

        public short SetFloaterDstRect(float fLeft, float fTop, float fWidth, float fHeight)
        {
            floaterDst = new RectangleF(fLeft, fTop, fWidth, fHeight);
            Changed();
            return 0;
        }

        public bool IsPtInFloater(float fx, float fy) { return floater != null && floaterDst.Contains(fx, fy); }

        // ---- Draw* shapes: with DrawPersistence into the bitmap (window position mapped; nothing without a bitmap), else on the window only
        private short DrawShape(RectangleF bounds, Action<Graphics, Pen, Brush> draw)
        {
            if (bmp == null && DrawPersistence) return 0;
            Color pc = ColorTranslator.FromOle((int)DrawPenColor), fc = ColorTranslator.FromOle((int)DrawFillColor);
            Bitmap target = DrawPersistence ? bmp : Screen;
            if (DrawPersistence) bounds = ToBitmap(bounds);
            Rectangle r = Rectangle.Round(Normalize(bounds));
            r.Inflate(DrawPenWidth + 2, DrawPenWidth + 2);
            using (Pen pen = new Pen(pc, Math.Max((short)1, DrawPenWidth)))
            using (Brush brush = DrawFillStyle == 1 ? null : new SolidBrush(fc))
            {
                if (DrawPenStyle == 5) pen.Color = Color.Transparent; else if (DrawPenStyle > 0 && DrawPenStyle < 5) pen.DashStyle = (DashStyle)DrawPenStyle;
                Raster.Draw(target, DrawMode, r, g =>
                {
                    if (DrawPersistence)
                    {
                        g.TranslateTransform(src.X, src.Y);
                        g.ScaleTransform(dst.Width == 0 ? 1 : src.Width / dst.Width, dst.Height == 0 ? 1 : src.Height / dst.Height);
                        g.TranslateTransform(-dst.X, -dst.Y);
                    }
                    draw(g, pen, brush);
                });
            }
            if (DrawPersistence) Changed(); else ShowNow();
            return 0;
        }

        public short DrawRectangle(float fLeft, float fTop, float fWidth, float fHeight)
        {
            return DrawShape(new RectangleF(fLeft, fTop, fWidth, fHeight), (g, p, b) => { if (b != null) g.FillRectangle(b, fLeft, fTop, fWidth, fHeight); g.DrawRectangle(p, fLeft, fTop, fWidth, fHeight); });
        }

        public short DrawEllipse(float fLeft, float fTop, float fWidth, float fHeight)
        {
            return DrawShape(new RectangleF(fLeft, fTop, fWidth, fHeight), (g, p, b) => { if (b != null) g.FillEllipse(b, fLeft, fTop, fWidth, fHeight); g.DrawEllipse(p, fLeft, fTop, fWidth, fHeight); });
        }

        public short DrawLine(float fX1, float fY1, float fX2, float fY2)
        {
            return DrawShape(RectangleF.FromLTRB(fX1, fY1, fX2, fY2), (g, p, b) => g.DrawLine(p, fX1, fY1, fX2, fY2));
        }

        // ---- properties with more than storage
        public uint BackColor { get { return backColor; } set { backColor = value; Changed(); } }

        public StdType.IFontDisp Font { get { return font ?? new FontDisp(Control.DefaultFont); } set { font = value; } }

        // ---- no scanner and no locks here
        public short TwainSelect(int hWnd) { return Fail(20082, "No TWAIN source"); }
        public short TwainAcquire(int hWnd) { return Fail(20082, "No TWAIN source"); }
        /// <summary>
        /// UnlockSupport does nothing and IsSupportLocked always returns false, so no feature
        /// counts as locked here. AboutBox shows no dialog.
        /// </summary>
        public void UnlockSupport(short iType, string pszKey) { }
        public bool IsSupportLocked(short iType) { return false; }
        public void AboutBox() { }
    }
}
