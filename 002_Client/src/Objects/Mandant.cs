/*
 * Mandant is a flat record of text fields plus an active flag and a key. Most fields come in
 * repeated address groups: one for the Mandant itself and one each for the Antragsteller,
 * Vertreter, Verfasser and the Ersteller and Sachverstaendiger blocks. Nothing here parses or
 * checks the values, so dates, postcodes and flags are all kept as plain strings. The only
 * behaviour is Duplicate, which makes an inactive, keyless copy with a marked applicant name.
 */
using Client.Objects;
using GARRILIX.ExtensionLib;

namespace Client.Objects
{
   /// <summary>
   /// Every property is a string except Aktiv, so shallow copying in Duplicate copies all values;
   /// strings are immutable, so setting a field on the copy never alters the original.
   /// </summary>
   public class Mandant
   {
      public string Name { get; set; }
      public string Verantwortlicher { get; set; }
      public string Strasse { get; set; }
      public string Hausnummer { get; set; }
      public string PLZ { get; set; }
      public string Ort { get; set; }
      public string Telefon { get; set; }
      public string Fax { get; set; }
      public string Mail { get; set; }
      /// <summary>
      /// Kept as free text, so no date format is enforced and sorting by it compares characters,
      /// not dates.
      /// </summary>
      public string BearbeitungsDatum { get; set; }

      public string UeberGemeinde { get; set; }
      public string AnBehoerde { get; set; }


      /// <summary>
      /// The Antragsteller block repeats the Mandant's contact fields, with the name split into
      /// Name and Vorname.
      /// </summary>
      public string AntragstellerName { get; set; }
      public string AntragstellerVorname { get; set; }
      public string AntragstellerStrasse { get; set; }
      public string AntragstellerHausnummer { get; set; }
      public string AntragstellerPLZ { get; set; }
      public string AntragstellerOrt { get; set; }
      public string AntragstellerTelefon { get; set; }
      public string AntragstellerFax { get; set; }
      public string AntragstellerMail { get; set; }

      /// <summary>
      /// The Vertreter block has the same nine fields as the Antragsteller block, in the same
      /// order.
      /// </summary>
      public string VertreterName { get; set; }
      public string VertreterVorname { get; set; }
      public string VertreterStrasse { get; set; }
      public string VertreterHausnummer { get; set; }
      public string VertreterPLZ { get; set; }
      public string VertreterOrt { get; set; }
      public string VertreterTelefon { get; set; }
      public string VertreterFax { get; set; }
      public string VertreterMail { get; set; }


      public string Vorhaben { get; set; }

      /// <summary>
      /// Unlike the person blocks, this group has no phone, fax or mail and adds Gemarkung, FlurNr,
      /// Gemeinde, GemeindeTeil and Verwaltungsgemeinschaft.
      /// </summary>
      public string BaugrundstueckGemarkung { get; set; }
      public string BaugrundstueckFlurNr { get; set; }
      public string BaugrundstueckGemeinde { get; set; }
      public string BaugrundstueckStrasse { get; set; }
      public string BaugrundstueckPLZ { get; set; }
      public string BaugrundstueckOrt { get; set; }
      public string BaugrundstueckHausnummer { get; set; }
      public string BaugrundstueckGemeindeTeil { get; set; }
      public string BaugrundstueckVerwaltungsgemeinschaft { get; set; }

      public string VerfasserName { get; set; }
      public string VerfasserVorname { get; set; }
      public string VerfasserStrasse { get; set; }
      public string VerfasserHausnummer { get; set; }
      public string VerfasserPLZ { get; set; }
      public string VerfasserOrt { get; set; }
      public string VerfasserTelefon { get; set; }
      public string VerfasserFax { get; set; }
      public string VerfasserMail { get; set; }


      /// <summary>
      /// These Verfasser fields are strings rather than bools, so any checked or unchecked state
      /// depends on the text that callers store.
      /// </summary>
      public string VerfasserBauvorlageberechtigt { get; set; }
      public string VerfasserAbs2Nr1 { get; set; }
      public string VerfasserAbs2Nr2 { get; set; }
      public string VerfasserAbs3 { get; set; }
      public string VerfasserAbs4 { get; set; }
      public string VerfasserAbs6Bis8 { get; set; }
      public string VerfasserAbs9 { get; set; }
      public string VerfasserArchitektenNummer { get; set; }
      public string VerfasserLand { get; set; }
      public string VerfasserLandNiederlassung { get; set; }
      public string VerfasserBerufsbezeichnung { get; set; }
      public string VerfasserAnzeigeBundesland { get; set; }
      public string VerfasserBauvorlageberechtigter { get; set; }
      public string VerfasserBesitzstaendler { get; set; }

      /// <summary>
      /// Each Ersteller or Sachverstaendiger block has the nine contact fields plus
      /// ArchitektenNummer, Land and Berufsbezeichnung, twelve in all.
      /// </summary>
      public string ErstellerStandsicherheitName { get; set; }
      public string ErstellerStandsicherheitVorname { get; set; }
      public string ErstellerStandsicherheitStrasse { get; set; }
      public string ErstellerStandsicherheitHausnummer { get; set; }
      public string ErstellerStandsicherheitPLZ { get; set; }
      public string ErstellerStandsicherheitOrt { get; set; }
      public string ErstellerStandsicherheitTelefon { get; set; }
      public string ErstellerStandsicherheitFax { get; set; }
      public string ErstellerStandsicherheitMail { get; set; }
      public string ErstellerStandsicherheitArchitektenNummer { get; set; }
      public string ErstellerStandsicherheitLand { get; set; }
      public string ErstellerStandsicherheitBerufsbezeichnung { get; set; }


   public string SachverstaendigerStandsicherheitName { get; set; }
      public string SachverstaendigerStandsicherheitVorname { get; set; }
      public string SachverstaendigerStandsicherheitStrasse { get; set; }
      public string SachverstaendigerStandsicherheitHausnummer { get; set; }
      public string SachverstaendigerStandsicherheitPLZ { get; set; }
      public string SachverstaendigerStandsicherheitOrt { get; set; }
      public string SachverstaendigerStandsicherheitTelefon { get; set; }
      public string SachverstaendigerStandsicherheitFax { get; set; }
      public string SachverstaendigerStandsicherheitMail { get; set; }
      public string SachverstaendigerStandsicherheitArchitektenNummer { get; set; }
      public string SachverstaendigerStandsicherheitLand { get; set; }
      public string SachverstaendigerStandsicherheitBerufsbezeichnung { get; set; }

      public string ErstellerBrandschutzName { get; set; }
      public string ErstellerBrandschutzVorname { get; set; }
      public string ErstellerBrandschutzStrasse { get; set; }
      public string ErstellerBrandschutzHausnummer { get; set; }
      public string ErstellerBrandschutzPLZ { get; set; }
      public string ErstellerBrandschutzOrt { get; set; }
      public string ErstellerBrandschutzTelefon { get; set; }
      public string ErstellerBrandschutzFax { get; set; }
      public string ErstellerBrandschutzMail { get; set; }
      public string ErstellerBrandschutzArchitektenNummer { get; set; }
      public string ErstellerBrandschutzLand { get; set; }
      public string ErstellerBrandschutzBerufsbezeichnung { get; set; }


   public string SachverstaendigerBrandschutzName { get; set; }
      public string SachverstaendigerBrandschutzVorname { get; set; }
      public string SachverstaendigerBrandschutzStrasse { get; set; }
      public string SachverstaendigerBrandschutzHausnummer { get; set; }
      public string SachverstaendigerBrandschutzPLZ { get; set; }
      public string SachverstaendigerBrandschutzOrt { get; set; }
      public string SachverstaendigerBrandschutzTelefon { get; set; }
      public string SachverstaendigerBrandschutzFax { get; set; }
      public string SachverstaendigerBrandschutzMail { get; set; }
      public string SachverstaendigerBrandschutzArchitektenNummer { get; set; }
      public string SachverstaendigerBrandschutzLand { get; set; }
      public string SachverstaendigerBrandschutzBerufsbezeichnung { get; set; }

      /// <summary>
      /// Duplicate sets this to false, so a copy never starts out active.
      /// </summary>
      public bool Aktiv { get; set; }

      /// <summary>
      /// Duplicate resets this to null, so a copy has no key until one is assigned.
      /// </summary>
      public string Key { get; set; }

      /// <summary>
      /// Returns a new Mandant with every field copied, except that Key is cleared, Aktiv is false
      /// and the applicant name is marked as a copy.
      /// </summary>
      public Mandant Duplicate()
      {
         // MemberwiseClone copies all property backing fields at once, so properties added later
         // are copied without changing this method.
         Mandant result = (Mandant)MemberwiseClone();
         result.Key = null;
         result.Aktiv = false;
         // In C#, concatenating null gives the suffix alone: "Meier" becomes "Meier (Kopie)",
         // while null becomes " (Kopie)".
         result.AntragstellerName = result.AntragstellerName + " (Kopie)";
         return result;
      }
   }

}
