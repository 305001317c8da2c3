/*
 * Holds a counter entry with Mandant and form ids, a timestamp and a number, and exposes both as
 * display text. InitMehrfach fills every writable string property with one marker text.
 */
using System;
using System.Reflection;

namespace Client.Objects
{
   public class ZaehlerInfo
   {
      public string MandantId { get; set; }
      public string MandantName { get; set; }
      public string FormularId { get; set; }

      public DateTime Timestamp { get; set; }
      /// <summary>
      /// Uses the current culture's short date and time formats, joined by three spaces.
      /// </summary>
      public string Zeitstempel => Timestamp.ToShortDateString() + "   " + Timestamp.ToShortTimeString();

      public int Nummer { get; set; }
      public string Wert => Nummer.ToString();

      public string Key { get; set; }
      private const string MehrfachAuswahl = "***Mehrfachauswahl***";

      public string Workstation { get; set; }
      public string User { get; set; }

      /// <summary>
      /// MandantId, MandantName, FormularId, Key, Workstation and User are set; Zeitstempel and
      /// Wert have no setter, and Timestamp and Nummer aren't strings, so those keep their values.
      /// </summary>
      public void InitMehrfach()
      {
         foreach (var i in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance))
         {
            if (i.PropertyType == typeof(string) && i.CanWrite)
            {
               i.SetValue(this, MehrfachAuswahl);
            }
         }
      }

   }
}
