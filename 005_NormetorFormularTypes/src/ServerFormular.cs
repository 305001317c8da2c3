/*
 * Holds string FormularId and Alias, a GruppeId, Name, Beschreibung, Version, an integer
 * Sortierung, a bool Zaehler and a FormularTypId. Version is a string, so it is not compared as a
 * number here.
 */
using System;

namespace Normetor.FormularTypes
{
    public class ServerFormular
    {
        public string FormularId { get; set; }
        public string Alias { get; set; }
        public int GruppeId { get; set; }
        public string Name { get; set; }
        public string Beschreibung { get; set; }
        public string Version { get; set; }
        public int Sortierung { get; set; }
        public bool Zaehler { get; set; }
        public int FormularTypId { get; set; }

        /// <summary>
        /// Unlike FormularTypId, SchulFormularTypId is nullable, so an entry may carry none.
        /// </summary>
        public int? SchulFormularTypId { get; set; }
    }
}
