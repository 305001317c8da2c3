/*
 * Holds an integer GruppeId and a Name, and ServerFormular carries a GruppeId of the same type.
 */
namespace Normetor.FormularTypes
{
    public class Gruppe
    {
        public int GruppeId { get; set; }
        public string Name { get; set; }
    }
}
