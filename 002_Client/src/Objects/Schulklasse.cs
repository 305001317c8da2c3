/*
 * Holds three separate text fields; KlasseSchuljahr is set on its own and is never derived from
 * Klasse and Schuljahr.
 */
using GARRILIX.ExtensionLib;

namespace Client.Objects
{   
   public class Schulklasse
   {
      public string Klasse { get; set; }
      public string Schuljahr { get; set; }
      public string KlasseSchuljahr { get; set; }
   }
}
