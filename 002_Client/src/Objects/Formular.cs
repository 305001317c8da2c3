/*
 * Plain data holder for one form record: a numeric id, several text labels, a date and the raw
 * file bytes in Data.
 */
using System;

namespace Client.Objects
{
    public class Formular
    {
        public Int32 FormularId { get; set; }

        public String FormularType { get; set; }

        public String FormularBezeichnung { get; set; }

        public String FormularAlias { get; set; }

        public String FormularName { get; set; }

        public String Name { get; set; }

        public DateTime Datum { get; set; }

        public Byte[] Data { get; set; }
    }
}
