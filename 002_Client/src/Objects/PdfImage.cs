/*
 * Holds an image file path, its position and size in millimetres, and a set of page numbers.
 */
using System;
using System.Collections.Generic;

namespace Client.Objects
{
    public class PdfImage
    {
        public String FilePath { get; set; }

        public Double XMm { get; set; }
        public Double YMm { get; set; }
        public Double WidthMm { get; set; }
        public Double HeightMm { get; set; }

        /// <summary>
        /// Get-only and filled in the constructor, so it is never null; the HashSet ignores
        /// repeated page numbers.
        /// </summary>
        public HashSet<Int32> Pages { get; }

        public PdfImage()
        {
            Pages = new HashSet<int>();
        }
    }
}
