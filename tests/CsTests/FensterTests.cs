/*
 * Drives the program's windows in the Programm collection, which shares one ServerFixture with
 * JobTests, so xUnit runs these facts one after another rather than in parallel. Starten closes
 * windows a previous test left, resets data through ServerFixture and runs the start form's Init,
 * returning the IDb it yields. AktiverMandant, Vorschau, VorschauOeffnen, Feld and FdfMit are
 * internal so JobTests can reuse them. The facts check tool windows and their owner, the preview's
 * placeholder fields, opening a saved file at start, and two small dialogs.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Client.Forms;
using Client.Interfaces;
using Client.Objects;
using Newtonsoft.Json;
using Xunit;

namespace CsTests
{
    [Collection("Programm")]
    public class FensterTests
    {
        /// <summary>
        /// xUnit supplies the collection's ServerFixture; the body keeps nothing of it.
        /// </summary>
        public FensterTests(ServerFixture server)
        {
        }

        /// <summary>Ein Start wie beim Programm: frische Daten, fStart.Init gegen den Server-Stand-in.</summary>
        internal static IDb Starten()
        {
            // Was ein früherer Test offen ließ, schließt hier.
            foreach (var f in Application.OpenForms.Cast<Form>().ToArray())
            {
                // Each leftover form is hidden, closed and disposed so that later Single() lookups
                // over Application.OpenForms find only this test's windows.
                f.Hide();
                f.Close();
                f.Dispose();
            }
            ServerFixture.FrischeDaten();
            // Init runs inside Dialoge.Ausfuehren, and its result, the IDb, is what Starten
            // returns.
            using (var start = new fStart())
                return Dialoge.Ausfuehren(() => start.Init(false));
        }

        internal static Mandant AktiverMandant(IDb db)
        {
            // The values are picked for later checks: 'J' and 'AT' appear in the preview as 'ja'
            // and 'Österreich', and Aktiv makes this the project whose data fills the
            // placeholders.
            var m = new Mandant { Name = "Garage Maier", AntragstellerName = "Maier", AntragstellerOrt = "Bonn", Vorhaben = "Neubau einer Garage", VerfasserBauvorlageberechtigt = "J", VerfasserLand = "AT", BaugrundstueckHausnummer = "12a", Aktiv = true };
            db.SaveMandant(m);
            return m;
        }

        /// <summary>
        /// Single over the visible previews throws if none or more than one is shown, so stray
        /// previews fail the test.
        /// </summary>
        internal static fDocumentPreview Vorschau() => Application.OpenForms.OfType<fDocumentPreview>().Single(v => v.Visible);

        /// <summary>Öffnet das Formular in der Vorschau, wie das Hauptfenster es tut, und gibt die sichtbare Vorschau zurück.</summary>
        internal static fDocumentPreview VorschauOeffnen(fMain main, IDb db, string formularId)
        {
            main.ShowDocumentPreview(main, db.GetFormularById(formularId), null, fDocumentPreview.Mode.Schueler);
            return Vorschau();
        }

        /// <summary>
        /// Throws unless exactly one TextBox in the form's whole control tree has that name.
        /// </summary>
        internal static string Feld(Form f, string name) => Dialoge.AlleControls(f).OfType<TextBox>().Single(t => t.Name == name).Text;

        [Fact]
        public void Main_NeueWerkzeugeOeffnenIhreFensterMitBesitzer()
        {
            var db = Starten();
            using (var main = new fMain(db, null, null))
            {
                main.Show();
                // Each toolbar key is paired with the window type it must open; Formularauswahl
                // and Bonusformulare share fFormularAuswahl and differ only in the preselected
                // group.
                foreach (var (key, typ) in new[] { ("Formularauswahl", typeof(fFormularAuswahl)), ("Bonusformulare", typeof(fFormularAuswahl)), ("GespeicherteFormulare", typeof(fGespeicherteFormulare)),
                    ("Neuigkeiten", typeof(fFormularHistorie)), ("BauvorhabenVerwalten", typeof(fMandantenListe)), ("BauvorhabenWechseln", typeof(fMandantenListe)) })
                {
                    string gruppe = null;
                    Form besitzer = null;
                    StartTests.Werkzeug(main, key, f =>
                    {
                        besitzer = f.Owner;
                        // Reads the Gruppe bound to the first selected row of ugGruppen; windows
                        // without that grid leave gruppe null.
                        gruppe = (Dialoge.AlleControls(f).OfType<Infragistics.Win.UltraWinGrid.UltraGrid>().SingleOrDefault(g => g.Name == "ugGruppen")?.Selected.Rows[0].ListObject as Normetor.FormularTypes.Gruppe)?.Name;
                        return false;
                    });
                    // Each tool must have shown exactly one window.
                    var fenster = Dialoge.Gesehen.Single();
                    Assert.IsType(typ, fenster);
                    // The tool window's owner must be the main window.
                    Assert.Same(main, besitzer);
                    if (key == "Formularauswahl") Assert.Equal("Bauantrag", gruppe);
                    if (key == "Bonusformulare") Assert.Equal("Bonusformulare", gruppe);
                }
            }
        }

        [Fact]
        public void Vorschau_ZeigtDieWerteDesAktivenBauvorhabens_OpenOeffnetGespeicherteDatei()
        {
            var db = Starten();
            AktiverMandant(db);
            using (var main = new fMain(db, null, null))
            {
                main.Show();
                var vorschau = VorschauOeffnen(main, db, "BA-01");
                Assert.True(vorschau.Visible, "sichtbar");
                Assert.Equal("Maier", Feld(vorschau, "Bauherr"));
                Assert.Equal("Neubau einer Garage", Feld(vorschau, "Vorhaben"));
                // Datum is filled with today's date in dd.MM.yyyy form.
                Assert.Equal(DateTime.Today.ToString("dd.MM.yyyy"), Feld(vorschau, "Datum"));
                // Closing only hides the preview; main is usable again at once.
                vorschau.Close();
                Assert.False(vorschau.Visible);
                Assert.False(vorschau.IsDisposed);
                Assert.True(main.Enabled);

                // Jede weitere Öffnung zeigt eine neue Vorschau: die verborgene erscheint unter Mono nicht wieder.
                main.ShowDocumentPreview(main, db.GetFormularById("BA-02"), null, fDocumentPreview.Mode.Schueler);
                Assert.True(vorschau.IsDisposed);
                Assert.NotSame(vorschau, Vorschau());
                // While a preview is shown the main window is disabled, and closing the preview
                // enables it again.
                Assert.False(main.Enabled);
                Vorschau().Close();
                Assert.True(main.Enabled);

                // For a form id the catalog lacks, the text passed as errorMessage appears in a
                // message instead of a preview.
                Dialoge.Ausfuehren(() => main.ShowDocumentPreview(main, new Normetor.FormularTypes.ServerFormular { FormularId = "GibtEsNicht" }, null, fDocumentPreview.Mode.Schueler, errorMessage: "Fehlt!"));
                Assert.Contains("Fehlt!", Dialoge.Texte.Single());
                main.Close();
            }
            // Closing main also removed every preview from Application.OpenForms.
            Assert.True(Vorschau_Geschlossen(), "geschlossen");

            // Groß- und Kleinschreibung zählen unter Linux: der Pfad gilt, wie er geschrieben ist.
            var datei = Path.Combine(Path.GetTempPath(), "Antrag_" + Guid.NewGuid().ToString("N").ToUpper() + ".formular");
            // The file holds the JSON of a FormularDataFile whose Data are FDF bytes; fMain gets
            // the path as its third argument and opens it once shown.
            File.WriteAllText(datei, JsonConvert.SerializeObject(new FormularDataFile { FormularId = "BA-02", Data = FdfMit("Beschreibung", "aus der Datei") }));
            try
            {
                using (var main = new fMain(db, null, datei))
                {
                    main.Show();
                    // The preview for the file appears some time after Show, so the test waits for
                    // it.
                    Assert.True(Dialoge.Warten(() => Application.OpenForms.OfType<fDocumentPreview>().Any(v => v.Visible)), "open");
                    Assert.Equal("aus der Datei", Feld(Vorschau(), "Beschreibung"));
                    main.Close();
                }
                // For a path that does not exist, Show leads to a message; the wait ends when any
                // window has been seen.
                using (var main = new fMain(db, null, datei + ".fehlt"))
                    Dialoge.Ausfuehren(() => { main.Show(); Dialoge.Warten(() => Dialoge.Gesehen.Any(), 5); });
                Assert.Contains("konnte nicht geöffnet werden", Dialoge.Texte.Single());
            }
            finally
            {
                File.Delete(datei);
            }
        }

        private static bool Vorschau_Geschlossen() => !Application.OpenForms.OfType<fDocumentPreview>().Any();

        /// <summary>
        /// Builds a minimal ASCII FDF document with one field and its value, enough for a preview
        /// to fill that field.
        /// </summary>
        internal static byte[] FdfMit(string feld, string wert) =>
            System.Text.Encoding.ASCII.GetBytes("%FDF-1.2\n1 0 obj\n<< /FDF << /Fields [ << /T (" + feld + ") /V (" + wert + ") >> ] >> >>\nendobj\ntrailer\n<< /Root 1 0 R >>\n%%EOF\n");

        [Fact]
        public void Dialoge_NameNichtLeer_EtikettenversatzInGrenzen()
        {
            var db = Starten();
            using (var f = new fEditFormularName("BA-01", null, db))
            {
                f.Show();
                // Accepting with an empty name shows a message and leaves NewName null.
                Dialoge.Ausfuehren(() => ((Button)f.AcceptButton).PerformClick());
                Assert.Contains("Bitte geben Sie einen Namen ein!", Dialoge.Texte.Single());
                Assert.Null(f.NewName);
            }
            using (var f = new fEtikettenOffset(7, 3))
            {
                f.Show();
                // The editor starts with the second constructor argument, 3.
                Assert.Equal("3", Dialoge.AlleControls(f).OfType<Infragistics.Win.UltraWinEditors.UltraNumericEditor>().Single().Text);
                // Typing 9 and accepting leaves Wert at 3, so the dialog does not take 9 with 7 as
                // its first argument.
                Dialoge.AlleControls(f).OfType<Infragistics.Win.UltraWinEditors.UltraNumericEditor>().Single().Text = "9";
                ((Button)f.AcceptButton).PerformClick();
                Assert.Equal(3, f.Wert);
            }
        }
    }
}
