/*
 * Holds a LizenzKey tied to a KundeId and to ComputerName and ComputerIdent strings. Ende is
 * nullable, so an instance may carry no end date.
 */
using System;

namespace Normetor.FormularTypes
{
    public class Lizenz
    {
        public int LizenzId { get; set; }
        public int KundeId { get; set; }
        public string LizenzKey { get; set; }
        public string ComputerName { get; set; }
        public string ComputerIdent { get; set; }
        public DateTime? Ende { get; set; }
    }
}
