/*
 * Holds a Text entry stamped with a DateTime Zeit for one string FormularId.
 */
using System;

namespace Normetor.FormularTypes
{
    public class FormularHistorie
    {
        public string FormularId { get; set; }
        public string Text { get; set; }
        public DateTime Zeit { get; set; }
    }
}
