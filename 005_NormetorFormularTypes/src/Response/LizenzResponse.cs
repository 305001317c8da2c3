using System;

namespace Normetor.FormularTypes.Response
{
    /// <summary>
    /// Answer of Startup2 and Register2: whether the licence is valid, and its data.
    /// </summary>
    public class LizenzResponse
    {
        public bool Result { get; set; }
        public string CustomerName { get; set; }
        /// <summary>
        /// Null means the licence has no end date set.
        /// </summary>
        public DateTime? Ende { get; set; }
        /// <summary>
        /// The licensed package ids, comma-separated.
        /// </summary>
        public string PaketIds { get; set; }

        public override string ToString()
        {
            return string.Format("Result: {0}, CustomerName: {1}, Ende: {2}, PaketIds: {3}", Result, CustomerName, Ende, PaketIds);
        }
    }
}
