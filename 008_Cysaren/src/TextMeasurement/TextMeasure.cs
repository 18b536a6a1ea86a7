/*
 * Measures string widths in pixels for layout using one shared Graphics from a 1×1 bitmap, built
 * once in the static constructor, with typographic formatting that adds no padding.
 */
namespace TextMeasurement
{
    using System;
    using System.Drawing;
    using System.Drawing.Imaging;

    internal static class TextMeasure
    {
        static TextMeasure()
        {
            s_Bitmap = new Bitmap(1, 1);
            s_Graphics = Graphics.FromImage(s_Bitmap);
            s_StringFormat = new StringFormat(StringFormat.GenericTypographic);
        }

        public static int MeasureWidth(string text, Font font)
        {
            // Convert.ToInt32 rounds the float width before 20 is added, for example 57.6 becomes
            // 58 + 20 = 78.
            return (Convert.ToInt32(s_Graphics.MeasureString(text, font, new PointF(0.0f, 0.0f), s_StringFormat).Width) + 20);
        }


        private static Bitmap s_Bitmap;
        private static Graphics s_Graphics;
        private static StringFormat s_StringFormat;
    }
}
