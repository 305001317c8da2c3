/*
 * Groups KundeId, KundeName and LizenzKey as plain settable properties.
 */
using System;

namespace Client.Objects
{
    public class LizenzData
    {
        public Int32 KundeId { get; set; }

        public String KundeName { get; set; }

        public String LizenzKey { get; set; }
    }
}
