/*
 * Scales each axis separately, truncating toward zero: width 101 at factor 0.5 becomes 50.
 */
using System.Drawing;

namespace Client.Extensions
{
    public static class SizeExtensions
    {
        public static Size Scale(this Size size, float factorX, float factorY)
        {
            return new Size((int)(size.Width * factorX), (int)(size.Height * factorY));
        }
    }
}
