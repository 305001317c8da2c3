/*
 * Holds a teacher record with one string per column of a semicolon-separated, quoted export
 * header, and names each property after its column. The header constant and the property list
 * share the same 55 columns in the same order, so adding or moving a column means changing both.
 * InitMehrfach fills every writable string property with one shared marker text. A record set up
 * this way can stand for a selection of several teachers where no single value applies.
 */
using System.Linq;
using System.Reflection;

namespace Client.Objects
{
    public class Lehrer
    {
        /// <summary>
        /// InitMehrfach writes this marker into every field, so a record prepared that way carries
        /// this text instead of a null or empty value.
        /// </summary>
        private const string MehrfachAuswahl = "***Mehrfachauswahl***";

        /// <summary>
        /// Each column name sits in double quotes and the names are joined by semicolons. The Nth
        /// entry belongs to the Nth property declared below: "Akademischer Grad" comes first, for
        /// AkademischerGrad, and "Ist Vollzeitlehrkraft" comes last, for IstVollzeitkraft.
        /// </summary>
        internal const string FirstLine = "\"Akademischer Grad\";\"Alter am Beginn des Schuljahrs\";\"Alter am Ende des Schuljahrs\";\"Alter am Stichtag Februar\";\"Anrede\";\"FAMILIENNAME\";\"Familienname\";\"Familienname mit Namensbest\";\"Familienname, Rufname\";\"Familienname, Vornamen\";\"Geburtsdatum\";\"Geburtsname\";\"Geburtsort\";\"Geschlecht\";\"Geschlecht (entschl.)\";\"Namensbestandteil nachgestellt\";\"Namensbestandteil vorangestellt\";\"Rufname\";\"Staatsangehörigkeit\";\"Staatsangehörigkeit (entschl.)\";\"vollständiger Name\";\"Vornamen\";\"Zeugnisunterschrift Zeile1\";\"Zeugnisunterschrift Zeile2\";\"Anschrift einzeilig\";\"Hausnummer\";\"Ort\";\"Ortsteil\";\"PLZ\";\"Straße\";\"Staat.Anzeigeform\";\"Staat.Kurzform\";\"Staat.Langform\";\"Staat.Schlüssel\";\"E-Mail\";\"Handynummer\";\"Telefonnummer\";\"lokales Differenzierungsmerkmal\";\"Klassenleitung Klasse\";\"Klassenleitung Art\";\"Klassenleitung Art (entschl.)\";\"Amtsbezeichnung.Anzeigeform\";\"Amtsbezeichnung.Kurzform\";\"Amtsbezeichnung.Langform\";\"Amtsbezeichnung (entschl.).Anzeigeform\";\"Amtsbezeichnung (entschl.).Kurzform\";\"Amtsbezeichnung (entschl.).Langform\";\"Amtsbezeichnung m/w\";\"Amtsbezeichnung m/w (entschl.)\";\"Dienstherr (entschl.)\";\"Lehramt (entschl.)\";\"Lehramt2 (entschl.)\";\"Stammschule\";\"Ist Teilzeitlehrkraft\";\"Ist Vollzeitlehrkraft\"";

        public string AkademischerGrad { get; set; }
        public string AlterAmBeginnDesSchuljahrs { get; set; }
        public string AlterAmEndeDesSchuljahrs { get; set; }
        public string AlterAmStichtagFebruar { get; set; }
        public string Anrede { get; set; }
        /// <summary>
        /// Maps to the all-caps "FAMILIENNAME" column, while Familienname on the next line maps to
        /// the mixed-case one.
        /// </summary>
        public string FamiliennameGross { get; set; }
        public string Familienname { get; set; }
        public string FamiliennameMitNamensbest { get; set; }
        public string FamiliennameRufname { get; set; }
        public string FamiliennameVornamen { get; set; }
        public string Geburtsdatum { get; set; }
        public string Geburtsname { get; set; }
        public string Geburtsort { get; set; }
        public string Geschlecht { get; set; }
        /// <summary>
        /// The Entschl suffix marks the properties for the "(entschl.)" columns of the header.
        /// </summary>
        public string GeschlechtEntschl { get; set; }
        public string NamensbestandteilNachgestellt { get; set; }
        public string NamensbestandteilVorangestellt { get; set; }
        public string Rufname { get; set; }
        public string Staatsangehoerigkeit { get; set; }
        public string StaatsangehoerigkeitEntschl { get; set; }
        public string VollstaendigerName { get; set; }
        public string Vornamen { get; set; }
        public string ZeugnisunterschriftZeile1 { get; set; }
        public string ZeugnisunterschriftZeile2 { get; set; }
        public string AnschriftEinzeilig { get; set; }
        public string Hausnummer { get; set; }
        public string Ort { get; set; }
        public string Ortsteil { get; set; }
        public string PLZ { get; set; }
        public string Strasse { get; set; }
        public string StaatAnzeigeform { get; set; }
        public string StaatKurzform { get; set; }
        public string StaatLangform { get; set; }
        public string StaatSchluessel { get; set; }
        public string EMail { get; set; }
        public string Handynummer { get; set; }
        public string Telefonnummer { get; set; }
        public string LokalesDifferenzierungsmerkmal { get; set; }
        public string KlassenleitungKlasse { get; set; }
        public string KlassenleitungArt { get; set; }
        public string KlassenleitungArtEntschl { get; set; }
        public string AmtsbezeichnungAnzeigeform { get; set; }
        public string AmtsbezeichnungKurzform { get; set; }
        public string AmtsbezeichnungLangform { get; set; }
        public string AmtsbezeichnungEntschlAnzeigeform { get; set; }
        public string AmtsbezeichnungEntschlKurzform { get; set; }
        public string AmtsbezeichnungEntschlLangform { get; set; }
        public string AmtsbezeichnungMW { get; set; }
        public string AmtsbezeichnungMWEntschl { get; set; }
        public string DienstherrEntschl { get; set; }
        public string LehramtEntschl { get; set; }
        public string Lehramt2Entschl { get; set; }
        public string Stammschule { get; set; }
        /// <summary>
        /// The header spells these columns "Ist Teilzeitlehrkraft" and "Ist Vollzeitlehrkraft", and
        /// the values are kept as strings like every other field.
        /// </summary>
        public string IstTeilzeitkraft { get; set; }
        public string IstVollzeitkraft { get; set; }

        /// <summary>
        /// Uses reflection, so a new string property with a setter is covered without editing this
        /// method, and the filter skips read-only or non-string properties. Every current property
        /// is a public string with a setter, so all 55 receive the marker and any earlier values
        /// are overwritten.
        /// </summary>
        public void InitMehrfach()
        {
            foreach (PropertyInfo i in GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public).Where(p => p.PropertyType == typeof(string) && p.CanWrite))
                i.SetValue(this, MehrfachAuswahl);
        }
    }
}
