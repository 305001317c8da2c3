/*
 * Wraps one bool Result, and ToString prints it as "Result: True" or "Result: False".
 */
namespace Normetor.FormularTypes.Response
{
    public class DeRegisterResponse
    {
        public bool Result { get; set; }

        public override string ToString()
        {
            return string.Format("{0}: {1}", "Result", Result);
        }
     }
}
