// Stand-in part (not the vendor's code): the handles that the LEAD stand-in and the Win32 stand-in
// (stubs/Win32) pass as Integers, where Windows passes GDI handles. A device context is a bitmap
// that drawing lands in; a client DC of the control shows its bitmap on the screen when changed.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace LeadStandIn
{
    /// <summary>Integer handles for pens, brushes, fonts, bitmaps and device contexts.</summary>
    public static class GdiHandles
    {
        private static readonly Dictionary<int, object> objects = new Dictionary<int, object>();
        private static int last = 0x1000;

        public static int Add(object o)
        {
            lock (objects) { last++; objects[last] = o; return last; }
        }

        public static object Get(int handle)
        {
            lock (objects) { object o; return objects.TryGetValue(handle, out o) ? o : null; }
        }

        public static void Remove(int handle)
        {
            lock (objects) { objects.Remove(handle); }
        }
    }

    /// <summary>A device context: Target is the bitmap drawn into; Changed shows it where needed.</summary>
    public sealed class DeviceContext
    {
        public DeviceContext(Bitmap target, Action changed) { Target = target; Changed = changed; }
        public Bitmap Target;
        public Action Changed;
        /// <summary>The Win32 stand-in's drawing state for this DC (pen, brush, font, ROP2 ...).</summary>
        public object State;
    }

    /// <summary>
    /// Drawing with a ROP2 mix mode (1 to 16; 13 copies the pen). For the other modes the shape is
    /// drawn into a mask, and each pixel it covers becomes the mode's function of pen and screen
    /// (the mode less one is the truth table: bit 2*pen+screen), so XOR drawn twice takes itself off.
    /// </summary>
    public static partial class Raster
    {
        public static void Draw(Bitmap target, int rop2, Rectangle bounds, Action<Graphics> draw)
        {
            if (rop2 == 13 || rop2 <= 0 || rop2 > 16)
            {
                using (Graphics g = Graphics.FromImage(target)) { g.SmoothingMode = SmoothingMode.None; draw(g); }
                return;
            }
            if (rop2 == 11) return;
            bounds.Intersect(new Rectangle(0, 0, target.Width, target.Height));
            if (bounds.Width <= 0 || bounds.Height <= 0) return;
            using (Bitmap mask = new Bitmap(bounds.Width, bounds.Height, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(mask))
                {
                    g.SmoothingMode = SmoothingMode.None;
                    g.TranslateTransform(-bounds.X, -bounds.Y);
                    draw(g);
                }
                Combine(target, mask, bounds, rop2 - 1);
            }
        }

        private static void Combine(Bitmap target, Bitmap mask, Rectangle bounds, int table)
        {
            BitmapData md = mask.LockBits(new Rectangle(0, 0, mask.Width, mask.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            BitmapData td = target.LockBits(bounds, ImageLockMode.ReadWrite, target.PixelFormat);
            try
            {
                int bpp = Image.GetPixelFormatSize(target.PixelFormat) / 8;
                byte[] m = new byte[md.Stride * md.Height], t = new byte[td.Stride * td.Height];
                Marshal.Copy(md.Scan0, m, 0, m.Length);
                Marshal.Copy(td.Scan0, t, 0, t.Length);
                for (int y = 0; y < bounds.Height; y++)
                {
                    for (int x = 0; x < bounds.Width; x++)
                    {
                        int mi = y * md.Stride + x * 4, ti = y * td.Stride + x * bpp;
                        if (m[mi + 3] == 0) continue;
                        for (int c = 0; c < 3; c++) t[ti + c] = Mix(table, m[mi + c], t[ti + c]);
                    }
                }
                Marshal.Copy(t, 0, td.Scan0, t.Length);
            }
            finally
            {
                target.UnlockBits(td);
                mask.UnlockBits(md);
            }
        }

        private static byte Mix(int table, int p, int d)
        {
            int r = 0;
            if ((table & 1) != 0) r |= ~p & ~d;
            if ((table & 2) != 0) r |= ~p & d;
            if ((table & 4) != 0) r |= p & ~d;
            if ((table & 8) != 0) r |= p & d;
            return (byte)r;
        }
    }

    public static partial class Raster
    {
        /// <summary>
        /// A block copy with a ternary raster operation: the high word's low byte is the truth table
        /// over pattern (bit 2), source (bit 1) and destination (bit 0), e.g. 0xCC copies the source.
        /// </summary>
        public static void Blt(Bitmap target, Rectangle dest, Bitmap source, Point from, int rop3, Color pattern)
        {
            if (dest.Width <= 0 || dest.Height <= 0) return;
            int code = (rop3 >> 16) & 0xFF;
            using (Bitmap s = new Bitmap(dest.Width, dest.Height, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(s))
                {
                    g.Clear(Color.Black);
                    g.DrawImage(source, new Rectangle(0, 0, dest.Width, dest.Height), new Rectangle(from, dest.Size), GraphicsUnit.Pixel);
                }
                if (code == 0xCC)
                {
                    using (Graphics g = Graphics.FromImage(target)) { g.SetClip(dest); g.CompositingMode = CompositingMode.SourceCopy; g.DrawImage(s, dest.X, dest.Y, dest.Width, dest.Height); }
                    return;
                }
                Rectangle clip = Rectangle.Intersect(dest, new Rectangle(0, 0, target.Width, target.Height));
                if (clip.Width <= 0 || clip.Height <= 0) return;
                BitmapData sd = s.LockBits(new Rectangle(clip.X - dest.X, clip.Y - dest.Y, clip.Width, clip.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                BitmapData td = target.LockBits(clip, ImageLockMode.ReadWrite, target.PixelFormat);
                try
                {
                    int bpp = Image.GetPixelFormatSize(target.PixelFormat) / 8;
                    byte[] sb = new byte[sd.Stride * sd.Height], tb = new byte[td.Stride * td.Height];
                    byte[] pb = { pattern.B, pattern.G, pattern.R };
                    Marshal.Copy(sd.Scan0, sb, 0, sb.Length);
                    Marshal.Copy(td.Scan0, tb, 0, tb.Length);
                    for (int y = 0; y < clip.Height; y++)
                        for (int x = 0; x < clip.Width; x++)
                            for (int c = 0; c < 3; c++)
                            {
                                int si = y * sd.Stride + x * 4 + c, ti = y * td.Stride + x * bpp + c, r = 0;
                                for (int i = 0; i < 8; i++)
                                    if (((code >> i) & 1) != 0)
                                        r |= ((i & 4) != 0 ? pb[c] : ~pb[c]) & ((i & 2) != 0 ? sb[si] : ~sb[si]) & ((i & 1) != 0 ? tb[ti] : ~tb[ti]);
                                tb[ti] = (byte)r;
                            }
                    Marshal.Copy(tb, 0, td.Scan0, tb.Length);
                }
                finally
                {
                    target.UnlockBits(td);
                    s.UnlockBits(sd);
                }
            }
        }
    }

    /// <summary>
    /// The Declare lines pass a structure array (POINTAPI, RECT) by reference to its first element and
    /// the DLL reads on from there; these read and write the Integers that follow that reference.
    /// </summary>
    public static class Structs
    {
        public static int ReadInt<T>(ref T first, int index) { return Unsafe.Add(ref Unsafe.As<T, int>(ref first), index); }
        public static void WriteInt<T>(ref T first, int index, int value) { Unsafe.Add(ref Unsafe.As<T, int>(ref first), index) = value; }
        public static byte ReadByte(ref byte first, int index) { return Unsafe.Add(ref first, index); }
    }
}
