/*
 * Gives fast per-pixel access to a Bitmap by copying its locked bits into a managed byte array and
 * back. LockBits must run first, because it sets Width, Height, the lock data and the buffer that
 * GetPixel and SetPixel index. Edits reach the bitmap only when UnlockBits copies the buffer back
 * and releases the lock.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.InteropServices;

namespace DllCsharpDemo
{
    /// <summary>Reads and writes the pixels of a bitmap through a locked 32-bit copy of its bits.</summary>
    public class LockBitmap
    {
        private readonly Bitmap source;
        private BitmapData data;
        private byte[] pixels;

        public int Width { get; private set; }
        public int Height { get; private set; }

        public LockBitmap(Bitmap source)
        {
            this.source = source;
        }

        public void LockBits()
        {
            Width = source.Width;
            Height = source.Height;
            data = source.LockBits(new Rectangle(0, 0, Width, Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb);
            pixels = new byte[data.Stride * Height];
            Marshal.Copy(data.Scan0, pixels, 0, pixels.Length);
        }

        public void UnlockBits()
        {
            Marshal.Copy(pixels, 0, data.Scan0, pixels.Length);
            source.UnlockBits(data);
        }

        public Color GetPixel(int x, int y)
        {
            // Bytes run B, G, R, A for each pixel; with a Stride of 2560, pixel (2, 1) starts at
            // 2560 + 8 = 2568.
            int i = y * data.Stride + x * 4;
            return Color.FromArgb(pixels[i + 3], pixels[i + 2], pixels[i + 1], pixels[i]);
        }

        public void SetPixel(int x, int y, Color color)
        {
            int i = y * data.Stride + x * 4;
            pixels[i] = color.B;
            pixels[i + 1] = color.G;
            pixels[i + 2] = color.R;
            pixels[i + 3] = color.A;
        }
    }
}
