/*
 * Runs user tasks from start to end. Each fact gets fresh data, an active project and a shown main
 * window from Hauptfenster, opens tools through StartTests.Werkzeug and handles every window they
 * raise in a callback. It then checks the database, written files or the server's statistics and
 * mail data. Small helpers find controls by name anywhere in a form, click buttons and option
 * items, and raise protected Control events through reflection the way keyboard, mouse or window
 * manager would. The class shares the Programm collection and its ServerFixture, and sets the
 * static Config.IsLicensed, so the facts run one after another and each one begins unlicensed.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Client.Extensions;
using Client.Forms;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Normetor.FormularTypes;
using Xunit;

namespace CsTests
{
    /// <summary>Die Aufgaben der Fenster, wie ein Benutzer sie vom Hauptfenster aus erledigt.</summary>
    [Collection("Programm")]
    public class JobTests
    {
        private readonly ServerFixture _server;

        public JobTests(ServerFixture server)
        {
            _server = server;
            // xUnit makes a new instance for every fact, so resetting the static flag here undoes
            // a fact that licensed the program.
            Config.IsLicensed = false;
        }

        /// <summary>
        /// Takes the first control of that type and name anywhere under root, and throws if there
        /// is none.
        /// </summary>
        internal static T Ctl<T>(Control root, string name) where T : Control => Dialoge.AlleControls(root).OfType<T>().First(c => c.Name == name);

        private static void Klick(Control root, string name) => Ctl<Button>(root, name).PerformClick();

        private static void Aufklappen(Control c)
        {
            while (c != null && !(c is UltraExpandableGroupBox)) c = c.Parent;
            if (c != null) ((UltraExpandableGroupBox)c).Expanded = true;
            Application.DoEvents();
        }

        /// <summary>
        /// The objects bound to the grid's rows, in the grid's row order.
        /// </summary>
        private static object[] Zeilen(Control root, string grid) => Ctl<UltraGrid>(root, grid).Rows.Select(r => r.ListObject).ToArray();

        /// <summary>Klickt die Option dorthin, wo sie in der Größe des Steuerelements steht: in die Mitte ihrer Zeile.</summary>
        private static void OptionKlicken(UltraOptionSet os, int index)
        {
            // Each item gets an equal share of the height below ItemOrigin. With height 100,
            // origin Y 10 and 3 items, each row is 30 pixels high, and index 2 is hit at Y 10 +
            // 2.5 × 30 = 85, eight pixels right of the origin. The cast fails if no RadioButton
            // sits there.
            var zeile = (os.ClientSize.Height - os.ItemOrigin.Y) / (double)os.Items.Count;
            ((RadioButton)os.GetChildAtPoint(new System.Drawing.Point(os.ItemOrigin.X + 8, os.ItemOrigin.Y + (int)((index + 0.5) * zeile)))).PerformClick();
        }

        /// <summary>
        /// Clicks the toolbar item itself, outside StartTests.Werkzeug.
        /// </summary>
        private static void WerkzeugKlicken(Form f, string key) => StartTests.WerkzeugItem(f, key).PerformClick();

        /// <summary>Löst ein Ereignis des Steuerelements aus, wie Tastatur, Maus oder Fenstermanager es tun.</summary>
        private static void Ausloesen(Control c, string methode, EventArgs e) =>
            typeof(Control).GetMethod(methode, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(c, new object[] { e });

        /// <summary>Der Wert eines Formularfelds im gedruckten PDF.</summary>
        private static string PdfFeld(string datei, string feld)
        {
            // Opens the PDF read-only and returns the /V entry of the named AcroForm field.
            using (var pdf = PdfSharp.Pdf.IO.PdfReader.Open(datei, PdfSharp.Pdf.IO.PdfDocumentOpenMode.ReadOnly))
                return pdf.AcroForm.Fields[feld].Elements.GetString("/V");
        }

        /// <summary>Das Programm mit frischen Daten, einem aktiven Bauvorhaben und dem Hauptfenster.</summary>
        private static fMain Hauptfenster(out IDb db)
        {
            // The active project is saved before fMain is built, so the main window and its
            // previews see it.
            db = FensterTests.Starten();
            FensterTests.AktiverMandant(db);
            var main = new fMain(db, null, null);
            main.Show();
            return main;
        }

        [Fact]
        public void Katalog_GruppenSucheBeschreibung_HistorieUndZaehlerprotokollDesFormulars()
        {
            using (var main = Hauptfenster(out var db))
            {
                string vorschau = null;
                StartTests.Werkzeug(main, "Formularauswahl", f =>
                {
                    if (!(f is fFormularAuswahl)) return false;
                    // Fresh data give three groups; the first is preselected with its two forms,
                    // and the first form's description is shown.
                    Assert.Equal(new[] { "Bauantrag", "Bauanzeige", "Bonusformulare" }, Zeilen(f, "ugGruppen").Cast<Gruppe>().Select(g => g.Name));
                    Assert.Equal(new[] { "BA-01", "BA-02" }, Zeilen(f, "ugFormulare").Cast<ServerFormular>().Select(x => x.FormularId));
                    Assert.Contains("Grundstück", Ctl<UltraLabel>(f, "ulBeschreibungText").Text);
                    // Opens the history of the selected form, BA-01; its text is checked after the
                    // callback.
                    Klick(f, "ubHistorie");

                    // The search ignores case and also looks beyond the selected group: only BZ-01
                    // is left, and the group grid is disabled while a search is active. The test
                    // waits up to 5 for the grid to follow.
                    Ctl<UltraTextEditor>(f, "utSuche").Text = "bestätigung";
                    Assert.True(Dialoge.Warten(() => Zeilen(f, "ugFormulare").Cast<ServerFormular>().Select(x => x.FormularId).SequenceEqual(new[] { "BZ-01" }), 5));
                    Assert.False(Ctl<UltraGrid>(f, "ugGruppen").Enabled);
                    // The counter-log button is visible for BZ-01, a counter form.
                    Assert.True(Ctl<UltraButton>(f, "ubZaehlerProtokoll").Visible);
                    Klick(f, "ubZaehlerProtokoll");
                    // ubFormular opens the selected form in a preview; its title is kept for the
                    // check after the callback.
                    Klick(f, "ubFormular");
                    vorschau = FensterTests.Vorschau().Text;
                    FensterTests.Vorschau().Close();

                    // Eine Suche ohne Treffer lässt kein Formular gewählt.
                    Ctl<UltraTextEditor>(f, "utSuche").Text = "gibt es nicht";
                    // An empty result clears the selection and the description, and ubFormular
                    // then shows a message instead of a preview.
                    Assert.True(Dialoge.Warten(() => Zeilen(f, "ugFormulare").Length == 0, 5));
                    Assert.Null(((fFormularAuswahl)f).SelectedFormular);
                    Assert.Equal("", Ctl<UltraLabel>(f, "ulBeschreibungText").Text);
                    Klick(f, "ubFormular");
                    return false;
                });
                // The first three windows seen, in order: the selection, the history and the
                // counter log.
                Assert.Equal(new[] { "fFormularAuswahl", "fFormularHistorie", "fZaehlerProtokoll" }, Dialoge.Gesehen.Select(f => f.GetType().Name).Take(3));
                Assert.Contains("Bitte wählen Sie ein Formular aus!", Dialoge.Texte.Last());
                Assert.Contains("Formularhistorie für das Formular BA-01", Dialoge.Texte[1]);
                Assert.Contains("Eingangsbestätigung", vorschau);
                main.Close();
            }
        }

        [Fact]
        public void Vorschau_PlatzhalterLeerenEingebenSpeichernUndLaden()
        {
            using (var main = Hauptfenster(out var db))
            {
                var v = FensterTests.VorschauOeffnen(main, db, "BA-01");
                // Placeholder fields are filled from the active project: 'J' shows as 'ja', 'AT'
                // as 'Österreich', and Gueltig names the year after the current one.
                Assert.Equal("ja", FensterTests.Feld(v, "Bauvorlageberechtigt"));
                Assert.Equal("Österreich", FensterTests.Feld(v, "VerfasserLand"));
                Assert.Equal("bis Ende " + (DateTime.Today.Year + 1), FensterTests.Feld(v, "Gueltig"));
                Assert.Equal("Maier", FensterTests.Feld(v, "Bauherr"));

                Ctl<TextBox>(v, "Bemerkung").Text = "Eilt sehr";
                // Bauherr is a placeholder; the typed value is saved, but loading and clearing
                // show the project's value again, as checked below.
                Ctl<TextBox>(v, "Bauherr").Text = "Huber";
                StartTests.Werkzeug(v, "Save", f =>
                {
                    // Under the default database setting, Save asks for a name in a dialog and
                    // stores the form in the database under it.
                    Ctl<UltraTextEditor>(f, "utName").Text = "Entwurf 1";
                    Klick(f, "ubOK");
                    return true;
                });
                var gespeichert = db.GetFormulare("BA-01").Single();
                Assert.Equal("Entwurf 1", gespeichert.Name);

                // ClearFields empties ordinary fields and fills placeholders again from the
                // project.
                StartTests.Werkzeug(v, "ClearFields");
                Assert.Equal("", FensterTests.Feld(v, "Bemerkung"));
                Assert.Equal("Maier", FensterTests.Feld(v, "Bauherr"));

                // SavedForms with OK loads the only saved form back into the open preview.
                StartTests.Werkzeug(v, "SavedForms", f =>
                {
                    Klick(f, "ubOK");
                    return true;
                });
                Assert.Equal("Eilt sehr", FensterTests.Feld(v, "Bemerkung"));
                // Platzhalterfelder zeigen weiter das aktive Bauvorhaben, nicht den gespeicherten Wert.
                Assert.Equal("Maier", FensterTests.Feld(v, "Bauherr"));

                // Autofill: was im Feld geschrieben wird, ist beim Verlassen gespeichert und wird beim nächsten Schreiben angeboten.
                var bemerkung = Ctl<TextBox>(v, "Bemerkung");
                bemerkung.Focus();
                // The text is set while the field has focus; moving the focus to Bauherr stores it
                // as a suggestion for Bemerkung.
                bemerkung.Text = "Garage";
                Ctl<TextBox>(v, "Bauherr").Focus();
                Assert.Equal(new[] { "Garage" }, db.GetAutofillVorschlaege("Bemerkung", "Ga"));
                bemerkung.Focus();
                // Typing a prefix with the field focused shows a ListBox of matching suggestions
                // in the preview.
                bemerkung.Text = "Ga";
                Assert.Equal(new object[] { "Garage" }, Dialoge.AlleControls(v).OfType<ListBox>().Single().Items.Cast<object>());
                foreach (var taste in new[] { Keys.Down, Keys.Return })
                    Ausloesen(bemerkung, "OnKeyDown", new KeyEventArgs(taste));
                Assert.Equal("Garage", bemerkung.Text);
                Assert.Empty(Dialoge.AlleControls(v).OfType<ListBox>());

                // Mit der Maus: die Liste bekommt den Fokus, das Feld bleibt in Bearbeitung und nimmt den Vorschlag.
                bemerkung.Text = "Ga";
                var liste = Dialoge.AlleControls(v).OfType<ListBox>().Single();
                liste.Focus();
                liste.SelectedIndex = 0;
                // Raises the click event on the list directly, with the list focused and its first
                // item selected as a real click would leave them.
                Ausloesen(liste, "OnMouseClick", new MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0));
                Assert.Equal("Garage", bemerkung.Text);
                Assert.True(bemerkung.Focused);
                Assert.Empty(Dialoge.AlleControls(v).OfType<ListBox>());
                Ctl<TextBox>(v, "Bauherr").Focus();
                // Leaving the field again stores no second entry: 'Garage' is suggested once.
                Assert.Equal(new[] { "Garage" }, db.GetAutofillVorschlaege("Bemerkung", "G"));
                main.Close();
            }
        }

        [Fact]
        public void Vorschau_FeldDesGeschlossenenFormularsIstKeinTexteditor()
        {
            using (var main = Hauptfenster(out var db))
            {
                var v = FensterTests.VorschauOeffnen(main, db, "BA-01");
                var bemerkung = Ctl<TextBox>(v, "Bemerkung");
                // Closes the document through the toolbar; the TextBox object still exists and can
                // be given focus.
                StartTests.Werkzeug(v, "Close");
                // Der Fenstermanager gibt den Fokus an das Feld zurück, das mit dem Dokument geschlossen wurde.
                Ausloesen(bemerkung, "OnGotFocus", EventArgs.Empty);
                bemerkung.Text = "nach dem Schließen";
                Assert.False(v.Visible);
                // Text typed after closing is not saved as a suggestion; the preview stays hidden.
                Assert.Empty(db.GetAutofillVorschlaege("Bemerkung", ""));
                main.Close();
            }
        }

        /// <summary>Wählt im Dateidialog die Datei und bestätigt.</summary>
        private static bool DateiWaehlen(Form f, string datei)
        {
            // The editable combo box of the file dialog takes the path, and the first button
            // labelled Save or Open, with ampersands removed, confirms it.
            Dialoge.AlleControls(f).OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = datei;
            Dialoge.AlleControls(f).OfType<Button>().First(b => b.Text.Replace("&", "") == "Save" || b.Text.Replace("&", "") == "Open").PerformClick();
            return true;
        }

        [Fact]
        public void Vorschau_SpeichernInDateiUndLaden()
        {
            var datei = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".formular");
            using (var main = Hauptfenster(out var db))
            {
                // With the file setting, Save opens a file dialog instead of the name dialog and
                // writes JSON with the form id; nothing goes to the database.
                db.SetSaveFormSetting(SaveForm.File);
                var v = FensterTests.VorschauOeffnen(main, db, "BA-02");
                Ctl<TextBox>(v, "Beschreibung").Text = "aus der Datei";
                StartTests.Werkzeug(v, "Save", f => DateiWaehlen(f, datei));
                Assert.Contains("\"FormularId\":\"BA-02\"", File.ReadAllText(datei));
                Assert.Empty(db.GetFormulare(null));

                StartTests.Werkzeug(v, "ClearFields");
                Assert.Equal("", FensterTests.Feld(v, "Beschreibung"));
                StartTests.Werkzeug(v, "LoadFromFile", f => DateiWaehlen(f, datei));
                Assert.Equal("aus der Datei", FensterTests.Feld(v, "Beschreibung"));

                // Eine leere Datei wird mit einer Meldung abgewiesen
                File.WriteAllText(datei, "");
                // Chooses the file only when the file dialog is the first window seen; any later
                // window, such as the error message, gets false.
                StartTests.Werkzeug(v, "LoadFromFile", f => Dialoge.Gesehen.Count == 1 && DateiWaehlen(f, datei));
                Assert.Contains("konnte nicht geladen werden", Dialoge.Texte.Last());
                // A failed load leaves the fields as they were.
                Assert.Equal("aus der Datei", FensterTests.Feld(v, "Beschreibung"));
                main.Close();
            }
            File.Delete(datei);
        }

        [Fact]
        public void Druck_DemoVerweigert_MitLizenzZaehlerformularInDenOrdner()
        {
            var ordner = Path.Combine(Path.GetTempPath(), "Druck_" + Guid.NewGuid().ToString("N"));
            // Prints go into the folder named by this environment variable; a new folder per run
            // keeps the counts of PDF files exact.
            Environment.SetEnvironmentVariable("FORMULARE_DRUCKORDNER", ordner);
            using (var main = Hauptfenster(out var db))
            {
                var mandant = db.GetAktivenMandant().Key;
                var v = FensterTests.VorschauOeffnen(main, db, "BZ-01");
                // A counter form shows its next number, 1 for a fresh counter.
                Assert.Equal("Nr. 1", FensterTests.Feld(v, "Nummer"));
                StartTests.Werkzeug(v, "Print");
                // Without a license, printing shows the demo message and creates no folder.
                Assert.Contains("Demoversion", Dialoge.Texte.Single());
                Assert.False(Directory.Exists(ordner));

                // Die Lizenz legt der Test selbst an; kein Schlüssel entsteht dabei.
                db.UpdateLizenzData(4711, "Bauamt", "TEST", null, "1");
                Config.IsLicensed = true;
                // Statistics are counted before printing so that only entries after this print are
                // searched.
                int vorher = _server.Statistik().Length;
                StartTests.Werkzeug(v, "Print", f => Dialoge.Klicke(f, "Ok"));
                Assert.Single(Directory.GetFiles(ordner, "*.pdf"));
                // One print uses number 1, advances the counter to 2 and logs that number with the
                // key 'EB-' followed by the current year.
                Assert.Equal(2, db.GetFormularZaehler(mandant, "BZ-01"));
                var log = db.GetZaehlerInfo(mandant, "BZ-01").Single();
                Assert.Equal(1, log.Nummer);
                Assert.Equal("EB-" + DateTime.Today.Year, log.Key);
                // The statistics entry with the print event and the customer id may arrive later,
                // so the test waits for it.
                Assert.True(Dialoge.Warten(() => _server.Statistik().Skip(vorher).Any(l => l.Contains("\"DRUCK\"") && l.Contains("\"KundeId\":4711"))));

                // Jeder Abzug zeigt die Nummer seiner Protokollzeile, die Vorschau danach die nächste.
                Assert.Equal("Nr. 2", FensterTests.Feld(v, "Nummer"));
                StartTests.Werkzeug(v, "Print", f => Dialoge.Klicke(f, "Ok"));
                // Each of the two PDFs, sorted by file name, carries the number of its own print.
                Assert.Equal(new[] { "Nr. 1", "Nr. 2" }, Directory.GetFiles(ordner, "*.pdf").OrderBy(d => d).Select(d => PdfFeld(d, "Nummer")));
                Assert.Equal(new[] { 1, 2 }, db.GetZaehlerInfo(mandant, "BZ-01").Select(z => z.Nummer).OrderBy(n => n));

                StartTests.Werkzeug(v, "Print", f => Dialoge.Klicke(f, "Cancel"));
                // Cancelling the print dialog leaves the counter at 3, the value after the two
                // prints.
                Assert.Equal(3, db.GetFormularZaehler(mandant, "BZ-01"));
                main.Close();
            }
            Directory.Delete(ordner, true);
        }

        [Fact]
        public void GespeicherteFormulare_AlleOeffnenUmbenennenLoeschen()
        {
            using (var main = Hauptfenster(out var db))
            {
                db.SaveFormular("Erster", "BA-01", FensterTests.FdfMit("Bemerkung", "eins"));
                db.SaveFormular("Zweiter", "BA-02", FensterTests.FdfMit("Beschreibung", "zwei"));
                db.SaveFormular("Dritter", "BA-02", FensterTests.FdfMit("Beschreibung", "drei"));
                StartTests.Werkzeug(main, "GespeicherteFormulare", f =>
                {
                    // The callback sees every window the tool raises: the rename dialog, messages
                    // answered Yes such as the delete confirmation, and the list itself.
                    if (f is fEditFormularName)
                    {
                        Ctl<UltraTextEditor>(f, "utName").Text = "Umbenannt";
                        Klick(f, "ubOK");
                        return true;
                    }
                    if (!(f is fGespeicherteFormulare)) return Dialoge.Klicke(f, "Yes");
                    var grid = Ctl<UltraGrid>(f, "ugFormulare");
                    Assert.Equal(3, grid.Rows.Count);
                    grid.SelectActivateRow(grid.Rows.First(r => ((Formular)r.ListObject).Name == "Erster"));
                    Klick(f, "ubRename");
                    // Extended row selection lets both BA-02 rows be selected for a single delete.
                    grid.DisplayLayout.Override.SelectTypeRow = SelectType.Extended;
                    grid.Selected.Rows.Clear();
                    foreach (var r in grid.Rows.Where(r => ((Formular)r.ListObject).FormularType == "BA-02").ToArray()) grid.Selected.Rows.Add(r);
                    Klick(f, "ubDelete");
                    Assert.Equal(new[] { "Umbenannt" }, grid.Rows.Select(r => ((Formular)r.ListObject).Name));
                    // OK opens the remaining renamed form in a preview with its stored field
                    // value, checked after the callback.
                    grid.SelectActivateFirstRow();
                    Klick(f, "ubOK");
                    return true;
                });
                Assert.Equal("Umbenannt", db.GetFormulare(null).Single().Name);
                Assert.Equal("eins", FensterTests.Feld(FensterTests.Vorschau(), "Bemerkung"));
                main.Close();
            }
        }

        [Fact]
        public void Zaehler_SetzenWarntBeimSenken_ProtokollFiltertUndDruckt()
        {
            var ordner = Path.Combine(Path.GetTempPath(), "Druck_" + Guid.NewGuid().ToString("N"));
            Environment.SetEnvironmentVariable("FORMULARE_DRUCKORDNER", ordner);
            using (var main = Hauptfenster(out var db))
            {
                db.UpdateLizenzData(4711, "Bauamt", "TEST", null, "1");
                Config.IsLicensed = true;
                var mandant = db.GetAktivenMandant().Key;
                // The window is shown owned by main and sets the counter of BZ-01 for the active
                // project.
                using (var f = new fZaehlerSetzen(db, "BZ-01", "Eingangsbestätigung", "Eingangsbestätigung"))
                {
                    f.Show(main);
                    Ctl<UltraNumericEditor>(f, "unWert").Value = 10;
                    Klick(f, "ubOK");
                    Assert.Equal(10, db.GetFormularZaehler(mandant, "BZ-01"));
                    // A value below the stored one asks for confirmation: No keeps 10, Yes stores
                    // 5.
                    Ctl<UltraNumericEditor>(f, "unWert").Value = 5;
                    Dialoge.Ausfuehren(() => Klick(f, "ubOK"), d => Dialoge.Klicke(d, "No"));
                    Assert.Contains("kleiner als der zuletzt gespeicherte Wert", Dialoge.Texte.Single());
                    Assert.Equal(10, db.GetFormularZaehler(mandant, "BZ-01"));
                    Dialoge.Ausfuehren(() => Klick(f, "ubOK"), d => Dialoge.Klicke(d, "Yes"));
                    Assert.Equal(5, db.GetFormularZaehler(mandant, "BZ-01"));
                }

                // Two log entries, 3 and 7, for the filter below.
                db.SaveZaehlerInfo(mandant, "BZ-01", 3, "EB-3");
                db.SaveZaehlerInfo(mandant, "BZ-01", 7, "EB-7");
                StartTests.Werkzeug(main, "Formularauswahl", f =>
                {
                    if (f is fFormularAuswahl)
                    {
                        // Selects group 2 and opens the counter log from the selection window.
                        Ctl<UltraGrid>(f, "ugGruppen").SelectActivateRow<Gruppe>("GruppeId", 2);
                        Klick(f, "ubZaehlerProtokoll");
                        return false;
                    }
                    // The print dialog is recognised by its title.
                    if (f.Text == "Drucken") return Dialoge.Klicke(f, "Ok");
                    if (f is fEtikettenOffset)
                    {
                        // An offset of 2 skips two labels on the first sheet, so the first entry
                        // moves to Zeile3.
                        Ctl<UltraNumericEditor>(f, "unWert").Value = 2;
                        Klick(f, "ubOK");
                        return true;
                    }
                    if (!(f is fZaehlerProtokoll)) return false;
                    // The lower bound 5 takes effect when its editor is left, so Filter_Leave is
                    // invoked directly after the focus is set; only entry 7 remains.
                    Assert.Equal(2, Zeilen(f, "ugProtokoll").Length);
                    Ctl<UltraNumericEditor>(f, "unWertVon").Value = 5;
                    Ctl<UltraNumericEditor>(f, "unWertVon").Focus();
                    typeof(fZaehlerProtokoll).GetMethod("Filter_Leave", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(f, new object[] { Ctl<UltraNumericEditor>(f, "unWertVon"), EventArgs.Empty });
                    Assert.Equal(new[] { 7 }, Zeilen(f, "ugProtokoll").Cast<ZaehlerInfo>().Select(z => z.Nummer));
                    // ubPrint opens the log in a preview, one entry per Zeile field.
                    Klick(f, "ubPrint");
                    var v = FensterTests.Vorschau();
                    try
                    {
                        Assert.Contains("Zählerprotokoll", v.Text);
                        Assert.Contains("Nr. 7", FensterTests.Feld(v, "Zeile1"));
                        // Das Zählerprotokoll ist ein Etikettenformular: freie Etiketten auf dem ersten Blatt verschieben die Einträge.
                        WerkzeugKlicken(v, "Etikettenoffset");
                        // Übersprungene Etiketten bleiben leer, in der Vorschau wie im Druck.
                        Assert.Equal("", FensterTests.Feld(v, "Zeile1") + FensterTests.Feld(v, "Zeile2"));
                        Assert.Contains("Nr. 7", FensterTests.Feld(v, "Zeile3"));
                        WerkzeugKlicken(v, "Print");
                        var pdf = Directory.GetFiles(ordner, "*.pdf").Single();
                        Assert.Equal("", PdfFeld(pdf, "Zeile1") + PdfFeld(pdf, "Zeile2"));
                        Assert.Contains("Nr. 7", PdfFeld(pdf, "Zeile3"));
                    }
                    finally
                    {
                        // Auch bei einem Fehler: sonst bliebe das Protokoll hinter der Vorschau gesperrt.
                        v.Close();
                    }
                    return false;
                });
                main.Close();
            }
            Directory.Delete(ordner, true);
        }

        [Fact]
        public void Historie_AlleFormulareNeueFettUndBesuchGemerkt()
        {
            using (var main = Hauptfenster(out var db))
            {
                UltraGridRow[] zeilen = null;
                StartTests.Werkzeug(main, "Neuigkeiten", f =>
                {
                    zeilen = Ctl<UltraGrid>(f, "ugFormulare").Rows.ToArray();
                    return false;
                });
                // Fresh data hold five history entries with BZ-01 first. On the first visit every
                // row is bold, and opening the window records LastHistoryDate.
                Assert.Equal(5, zeilen.Length);
                Assert.Equal("BZ-01", ((FormularHistorie)zeilen[0].ListObject).FormularId);
                Assert.All(zeilen, z => Assert.Equal(DefaultableBoolean.True, z.Appearance.FontData.Bold));
                Assert.NotNull(db.GetSetting(SystemSetting.LastHistoryDate));

                StartTests.Werkzeug(main, "Neuigkeiten", f =>
                {
                    zeilen = Ctl<UltraGrid>(f, "ugFormulare").Rows.ToArray();
                    return false;
                });
                // On the second visit nothing is newer than the recorded date, so no row is bold.
                Assert.All(zeilen, z => Assert.Equal(DefaultableBoolean.False, z.Appearance.FontData.Bold));
                main.Close();
            }
        }

        [Fact]
        public void Bauvorhaben_NeuBearbeitenKopierenDuplizierenLoeschenWechseln()
        {
            using (var main = Hauptfenster(out var db))
            {
                var erster = db.GetAktivenMandant();
                int bearbeitet = 0;
                StartTests.Werkzeug(main, "BauvorhabenVerwalten", f =>
                {
                    // The first fBaudaten, opened by ubNeu, is filled in; the second, opened by
                    // ubEdit, gets a change and is cancelled; any later one is filled like the
                    // first.
                    if (f is fBaudaten verworfen && bearbeitet++ == 1)
                    {
                        // Abbrechen verwirft, was eingetragen wurde.
                        Ctl<UltraTextEditor>(verworfen, "utName").Value = "Verworfen";
                        // WriteValue pushes the editor's value into the bound Mandant at once, so
                        // Cancel must undo a change already held by the object.
                        Ctl<UltraTextEditor>(verworfen, "utName").DataBindings[0].WriteValue();
                        Klick(verworfen, "ubCancel");
                        return true;
                    }
                    if (f is fBaudaten b)
                    {
                        // Wie ein Benutzer: die Gruppe aufklappen, eintragen, die Felder verlassen.
                        void Eintragen(string name, string wert)
                        {
                            Aufklappen(Ctl<UltraTextEditor>(b, name));
                            Ctl<UltraTextEditor>(b, name).Value = wert;
                            Ctl<UltraTextEditor>(b, name).DataBindings[0].WriteValue();
                        }
                        Eintragen("utName", "Anbau Schmidt");
                        Eintragen("utVerfasserName", "Architektin Roth");
                        Eintragen("utVerfasserLandNiederlassung", "Bayern");
                        Aufklappen(Ctl<Button>(b, "ubErstellerSicherheitVerfasser"));
                        // Mit offener Gruppe reicht der Bildlauf bis unter OK.
                        var ok = Ctl<Button>(b, "ubOK");
                        // The bottom of OK in scrolled content coordinates is its height, plus the
                        // current scroll offset, plus the Top of each control from OK up to the
                        // form.
                        int okUnten = ok.Height + b.VerticalScroll.Value;
                        for (Control c = ok; c != b; c = c.Parent) okUnten += c.Top;
                        Assert.True(b.AutoScrollMinSize.Height >= okUnten, b.AutoScrollMinSize.Height + " < " + okUnten);
                        // Copies the Verfasser name into utErstellerSicherheitName.
                        Klick(b, "ubErstellerSicherheitVerfasser");
                        Assert.Equal("Architektin Roth", Ctl<UltraTextEditor>(b, "utErstellerSicherheitName").Text);
                        Klick(b, "ubOK");
                        return true;
                    }
                    // Any other window is a question and is answered Yes, for example the delete
                    // confirmation.
                    if (!(f is fMandantenListe)) return Dialoge.Klicke(f, "Yes");
                    Klick(f, "ubNeu");
                    var grid = Ctl<UltraGrid>(f, "ugMandant");
                    Assert.Equal(2, grid.Rows.Count);
                    Assert.Equal("Anbau Schmidt", ((Mandant)grid.ActiveRow.ListObject).Name);
                    Klick(f, "ubEdit");
                    // After the cancelled edit the name is still the one entered first.
                    Assert.Equal("Anbau Schmidt", ((Mandant)grid.ActiveRow.ListObject).Name);
                    Klick(f, "ubDuplicate");
                    Assert.Equal(3, grid.Rows.Count);
                    // Deletes the first project, which was active; afterwards exactly one of the
                    // remaining projects is active.
                    grid.SelectActivateRow<Mandant>("Key", erster.Key);
                    Klick(f, "ubDelete");
                    return false;
                });
                var mandanten = db.GetMandanten().ToArray();
                Assert.Equal(2, mandanten.Length);
                var neu = mandanten.First(m => m.Name == "Anbau Schmidt");
                Assert.Equal("Bayern", neu.VerfasserLandNiederlassung);
                Assert.Equal("Architektin Roth", neu.ErstellerStandsicherheitName);
                Assert.Single(mandanten, m => m.Aktiv);
                Assert.DoesNotContain(mandanten, m => m.Key == erster.Key);

                var andererKey = mandanten.Single(m => !m.Aktiv).Key;
                StartTests.Werkzeug(main, "BauvorhabenWechseln", f =>
                {
                    Ctl<UltraGrid>(f, "ugMandant").SelectActivateRow<Mandant>("Key", andererKey);
                    Klick(f, "ubOK");
                    return true;
                });
                Assert.Equal(andererKey, db.GetAktivenMandant().Key);
                // Without a license, no mail data with the customer id 4712 reached the server's
                // mails.json.
                Assert.False(File.Exists(Path.Combine(_server.DatenOrdner, "mails.json")) && File.ReadAllText(Path.Combine(_server.DatenOrdner, "mails.json")).Contains("4712"));

                db.UpdateLizenzData(4712, "Bauamt", "TEST", null, "1");
                Config.IsLicensed = true;
                // With the other project's Key, SaveMandant updates that project with a mail
                // address and makes it active.
                db.SaveMandant(new Mandant { Name = "Mit Mail", Mail = "bau@amt.de", Key = andererKey, Aktiv = true });
                StartTests.Werkzeug(main, "BauvorhabenVerwalten", f =>
                {
                    if (f is fBaudaten) { Klick(f, "ubOK"); return true; }
                    Ctl<UltraGrid>(f, "ugMandant").SelectActivateRow<Mandant>("Key", andererKey);
                    Klick(f, "ubEdit");
                    return false;
                });
                // Licensed, confirming the edit with OK sends the project's mail address, which
                // then appears in the server's mails.json.
                Assert.Contains("bau@amt.de", File.ReadAllText(Path.Combine(_server.DatenOrdner, "mails.json")));
                main.Close();
            }
        }

        [Fact]
        public void Proxy_EinstellungInDatenbankUndDatei()
        {
            using (var main = Hauptfenster(out var db))
            {
                StartTests.Werkzeug(main, "Proxy", f =>
                {
                    // Jede Option ist sichtbar und an ihrem Platz anzuklicken.
                    OptionKlicken(Ctl<UltraOptionSet>(f, "uoServer"), 2);
                    Ctl<UltraTextEditor>(f, "utAddress").Value = "proxy.local";
                    Ctl<UltraNumericEditor>(f, "unPort").Value = 3128;
                    OptionKlicken(Ctl<UltraOptionSet>(f, "uoAuthentication"), 2);
                    Ctl<UltraTextEditor>(f, "utUser").Value = "anna";
                    Ctl<UltraTextEditor>(f, "utPassword").Value = "geheim";
                    // ValidateChildren commits the editors' values before OK reads them.
                    f.ValidateChildren();
                    Klick(f, "ubOK");
                    return true;
                });
                var nc = db.GetNetworkConfig();
                Assert.Equal(NetworkConfig.Server.Manual, nc.ServerType);
                Assert.Equal("proxy.local", nc.ServerAddress);
                Assert.Equal(3128, nc.ServerPort);
                Assert.Equal(NetworkConfig.Authentication.Manual, nc.AuthType);
                Assert.Equal("anna", nc.Username);
                // The proxy settings are also written as XML to ProxySettings.xml in the common
                // data directory.
                var xml = File.ReadAllText(Path.Combine(Config.CommonDataDirectory, "ProxySettings.xml"));
                Assert.Contains("<ServerAddress>proxy.local</ServerAddress>", xml);
                Assert.Contains("<ServerPort>3128</ServerPort>", xml);

                StartTests.Werkzeug(main, "Proxy", f =>
                {
                    // Option 0 means no proxy and is stored as ServerType None in the database and
                    // the file.
                    Ctl<UltraOptionSet>(f, "uoServer").Value = 0;
                    f.ValidateChildren();
                    Klick(f, "ubOK");
                    return true;
                });
                Assert.Equal(NetworkConfig.Server.None, db.GetNetworkConfig().ServerType);
                Assert.Contains("<ServerType>None</ServerType>", File.ReadAllText(Path.Combine(Config.CommonDataDirectory, "ProxySettings.xml")));
                main.Close();
            }
        }

        [Fact]
        public void Lizenz_FalscheFormOffline_GueltigeFormVomServerAbgelehnt_NichtsGespeichert()
        {
            using (var main = Hauptfenster(out var db))
            {
                StartTests.Werkzeug(main, "Lizenz", f =>
                {
                    if (!(f is fRegisterLicense)) return false;
                    Ctl<Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit>(f, "umKunde").Text = "4711";
                    Ctl<Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit>(f, "umLizenz").Text = "ABC";
                    // A key in the wrong form is refused with 'ungültig' before the well-formed
                    // key is tried, and the server then refuses the well-formed one.
                    Klick(f, "ubOk");
                    Ctl<Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit>(f, "umLizenz").Text = "ABC-DEF-GH-IJK-LMNOP-QRS";
                    Klick(f, "ubOk");
                    return false;
                });
                Assert.Contains("Lizenzschlüssel ist ungültig", Dialoge.Texte[1]);
                Assert.Contains("ungültig oder sie wurden bereits auf einem anderen Computer verwendet", Dialoge.Texte[2]);
                // Neither attempt stores license data or sets Config.IsLicensed.
                Assert.Null(db.GetLizenzData());
                Assert.False(Config.IsLicensed);
                main.Close();
            }
        }

        [Fact]
        public void Programminformation_VersionErstellungsdatumUndDemotage()
        {
            using (var main = Hauptfenster(out var db))
            {
                StartTests.Werkzeug(main, "Programminformation");
                var text = Dialoge.Texte.Single();
                // The info text names the product version, and fresh data give 30 remaining demo
                // days.
                Assert.Contains("Formularsystem für Bauformulare - V. " + Application.ProductVersion, text);
                Assert.Contains("Verbleibender Testzeitraum: 30 Tage", text);
                main.Close();
            }
        }
    }
}
