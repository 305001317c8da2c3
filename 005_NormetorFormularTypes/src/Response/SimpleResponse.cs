/*
 * Same shape as DeRegisterResponse: a single bool Result whose ToString gives, for example,
 * "Result: False".
 */
namespace Normetor.FormularTypes.Response
{
    public class SimpleResponse
    {
        public bool Result { get; set; }

        public override string ToString()
        {
            return string.Format("{0}: {1}", "Result", Result);
        }
    }
}
