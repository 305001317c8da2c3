/*
 * Shows the stored pupils or teachers in a grid and imports more from a CSV file. The mode combo
 * drives everything: changing it sets _mode, loads that group's records from the database into
 * _personsList and binds them to the grid. The SelectPupils toolbar button opens a file, asks
 * whether to replace or merge if records already exist, reads the CSV through PersonImporter,
 * saves the combined list and then posts import counts as statistics. _personsList must hold
 * elements of the type matching _mode, because the merge and key code casts every element to
 * Schueler or Lehrer.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Client.Properties;
using Infragistics.Win.UltraWinGrid;
using Microsoft.WindowsAPICodePack.Dialogs;
using Infragistics.Win;
using Infragistics.Shared;
using Tasks = System.Threading.Tasks;

namespace Client.Forms
{
    public partial class fPersonListe : fNormetorBase
    {
        /// <summary>
        /// Database access, used for loading, saving and licence lookup.
        /// </summary>
        readonly IDb _db;
        /// <summary>
        /// Title of the progress window; set together with _mode when the mode changes.
        /// </summary>
        string _importTopic;
        PersonListeMode _mode;
        /// <summary>
        /// Records currently shown and saved, Schueler or Lehrer objects depending on _mode. Import
        /// reads it at once, so it must be loaded by the mode handler before the toolbar is used.
        /// </summary>
        object[] _personsList;

        public fPersonListe(IDb db)
        {
            _db = db;
            _mode = PersonListeMode.None;

            this.InitializeComponent();

            // Assigning the value raises UcMode_ValueChanged, which loads the list when the cast
            // value differs from _mode.
            this.ucMode.Value = 0;
        }

        private void Tool_Clicked(object sender, Infragistics.Win.UltraWinToolbars.ToolClickEventArgs e)
        {
            // Only this key starts an import; clicks on other tools do nothing here.
            if (e.Tool.Key == "SelectPupils")
            {
                Import();
            }
        }

        private void UbCancel_Click(object sender, EventArgs e)
        {
            Close();
        }

        void Import()
        {
            if (ofdASVFile.ShowDialog() != DialogResult.OK) return;

            // Defaults to Yes (replace), so with no existing records the import takes the replace
            // path without asking.
            var result = TaskDialogResult.Yes;

            var dataExists = _personsList.Any();
            var topic = string.Empty;
            var caption = string.Empty;
            var replace = string.Empty;
            var merge = string.Empty;
            var cancel = string.Empty;
            // Stays Schueler unless the mode is Lehrer; it also picks the importer's format and
            // the save target.
            var person = Helper.Person.Schueler;

            switch (_mode)
            {
                case PersonListeMode.Schueler:
                    topic = "Sollen die bestehenden Schülerdaten ersetzt oder beibehalten werden?";
                    caption = "Wählen sie aus, wie mit den Schülerdaten verfahren werden soll";
                    replace =
                        "Bestehende Daten ersetzen" + "\n" +
                        "Die bereits vorhandenen Schülerdaten werden gelöscht und durch die importierten Daten ersetzt.";
                    merge =
                        "Bestehende Daten beibehalten" + "\n" +
                        "Die bereits vorhandenen Schülerdaten bleiben erhalten. Nur neue Schülerdatensätze werden importiert.";
                    cancel =
                        "Abbrechen" + "\n" +
                        "Es werden keine Schülerdaten importiert";
                    person = Helper.Person.Schueler;
                    break;
                case PersonListeMode.Lehrer:
                    topic = "Sollen die bestehenden Lehrerdaten ersetzt oder beibehalten werden?";
                    caption = "Wählen sie aus, wie mit den Lehrerdaten verfahren werden soll";
                    replace =
                        "Bestehende Daten ersetzen" + "\n" +
                        "Die bereits vorhandenen Lehrerdaten werden gelöscht und durch die importierten Daten ersetzt.";
                    merge =
                        "Bestehende Daten beibehalten" + "\n" +
                        "Die bereits vorhandenen Lehrerdaten bleiben erhalten. Nur neue Lehrerdatensätze werden importiert.";
                    cancel =
                        "Abbrechen" + "\n" +
                        "Es werden keine Lehrerdaten importiert";
                    person = Helper.Person.Lehrer;
                    break;
            }
            // The choice dialog only appears when records exist. Replace maps to Yes, Merge to No
            // and Cancel to Cancel; only Cancel stops the import.
            if (dataExists)
            {
                using (var dialog = new TaskDialog
                {
                    OwnerWindowHandle = Handle,
                    Caption = Constants.Caption,
                    InstructionText = topic,
                    Text = caption,
                    StartupLocation = TaskDialogStartupLocation.CenterOwner,
                    Cancelable = true
                })
                {
                    var replaceLink = new TaskDialogCommandLink("Replace", replace) { Default = true };
                    replaceLink.Click += (sender, args) => dialog.Close(TaskDialogResult.Yes);
                    var mergeLink = new TaskDialogCommandLink("Merge", merge);
                    mergeLink.Click += (sender, args) => dialog.Close(TaskDialogResult.No);
                    var cancelLink = new TaskDialogCommandLink("Cancel", cancel);
                    cancelLink.Click += (sender, args) => dialog.Close(TaskDialogResult.Cancel);

                    dialog.Controls.Add(replaceLink);
                    dialog.Controls.Add(mergeLink);
                    dialog.Controls.Add(cancelLink);

                    result = dialog.Show();
                }
                if (result == TaskDialogResult.Cancel) return;
            }

            try
            {
                int persons = 0;
                int classes = 0;
                // The progress window is modeless and disposed at the end of the block, before
                // statistics are posted.
                using (var progress = new fProgress())
                {
                    progress.Show(this);
                    progress.Refresh();
                    progress.ShowProgress(_importTopic, "Vorbereitung...", 10);
                    Thread.Sleep(200);
                    progress.ShowProgress(_importTopic, "Import...", 70);

                    var pi = new PersonImporter(_db, person);
                    var schuelerImportListe = pi.ReadPersonsFromCsv(ofdASVFile.FileName).ToArray();

                    switch (_mode)
                        {
                            case PersonListeMode.Schueler:

                            // Class keys already present, as "Klasse (Skript109)", used to count
                            // only new classes.
                            IEnumerable<string> alteKlassen;
                            if (result == TaskDialogResult.Yes)
                            {
                                _personsList = schuelerImportListe;
                                alteKlassen = new List<string>();
                            }
                            else
                            {
                                // The current array is the source when GroupBy is called, so
                                // reassigning _personsList below does not change this lazily
                                // evaluated sequence.
                                alteKlassen = _personsList.GroupBy(x => ((Schueler)x).Klasse + " (" + ((Schueler)x).Skript109 + ")").Select(x => x.Key);
                                var existingKeys = _personsList.Select(x => new { x = ((Schueler)x).lokalesDifferenzierungsmerkmal, s = ((Schueler)x).Skript109 }).ToArray();
                                // An imported pupil is dropped if an existing one has the same
                                // lokalesDifferenzierungsmerkmal and Skript109 matches or is empty
                                // on either side. Example: existing ("123", "A"); import ("123",
                                // "") is dropped, import ("123", "B") is kept.
                                schuelerImportListe = schuelerImportListe.Where(x => !existingKeys.Any(y => (string.Equals(y.s, ((Schueler)x).Skript109) || string.IsNullOrEmpty(((Schueler)x).Skript109) || string.IsNullOrEmpty(y.s)) && string.Equals(y.x, ((Schueler)x).lokalesDifferenzierungsmerkmal))).ToArray();

                                _personsList = _personsList.Concat(schuelerImportListe).ToArray();
                            }
                            // Counts class keys in the kept import rows not seen before. Example:
                            // old {"5a (X)"}, imports in 5a (X) and 6b (X) give 1; on replace
                            // every class counts.
                            classes = schuelerImportListe.GroupBy(x => ((Schueler) x).Klasse + " (" + ((Schueler) x).Skript109 + ")").Select(x => x.Key).Except(alteKlassen).Count();
                            break;
                    case PersonListeMode.Lehrer:
                            if (result == TaskDialogResult.Yes)
                            {
                                _personsList = schuelerImportListe;
                            }
                            else
                            {
                                // Teachers are matched on LokalesDifferenzierungsmerkmal alone.
                                var existingKeys = _personsList.Select(x => new { x = ((Lehrer) x).LokalesDifferenzierungsmerkmal }).ToArray();
                                schuelerImportListe = schuelerImportListe.Where(x => !existingKeys.Any(y => string.Equals(y.x, ((Lehrer) x).LokalesDifferenzierungsmerkmal))).ToArray();

                                _personsList = _personsList.Concat(schuelerImportListe).ToArray();
                            }
                            break;
                    }

                    // Counts only records actually added; on replace this is the whole file.
                    persons = schuelerImportListe.Length;
                        
                    // The whole list is saved, not just the new rows.
                    _db.SavePersonToDatabase(person, _personsList);

                    Thread.Sleep(200);
                    progress.ShowProgress(_importTopic, "Abschluss...", 100);
                    UpdateControls();
                }

                // Without a licence no customer data is fetched, and a null id is sent.
                var kunde = Config.IsLicensed ? _db.GetLizenzData() : null;
                switch (_mode)
                {
                    case PersonListeMode.Schueler:
                        Web.PostStatistics("IMPORTSCHUELER", kunde?.KundeId, $"{persons} Schüler importiert.", userPersons: persons);
                        Web.PostStatistics("IMPORTKLASSEN", kunde?.KundeId, $"{classes} Klassen importiert.", userPersons: classes);
                        break;
                    case PersonListeMode.Lehrer:
                        Web.PostStatistics("IMPORTLEHRER", kunde?.KundeId, $"{persons} Lehrer importiert.", userPersons: persons);
                        break;
                }
            }
            catch (ApplicationException ex)
            {
                // Only ApplicationException is reported here; other exceptions leave the method.
                this.ShowMessageBox(ex.Message, title: Constants.Caption);
            }
        }

        /// <summary>
        /// Rebinds the grid to the current array and puts its total length, old plus new records,
        /// into the window title.
        /// </summary>
        void UpdateControls()
        {
            // Grid befüllen
            this.ugPersons.DataSource = _personsList;
            this.ugPersons.SelectActivateFirstRow();
            // Formular aktualisieren
            switch (_mode)
            {
                case PersonListeMode.Schueler:
                    Text = $"{_personsList.Length} Schüler importiert.";
                    break;
                case PersonListeMode.Lehrer:
                    Text = $"{_personsList.Length} Lehrer importiert.";
                    break;
            }
        }

        private void UcMode_ValueChanged(object sender, EventArgs e)
        {
            // Returns when the selected mode is unchanged, so the list is not reloaded.
            if (_mode == (PersonListeMode)this.ucMode.Value)
                return;

            _mode = (PersonListeMode)this.ucMode.Value;
            switch (_mode)
            {
                case PersonListeMode.Schueler:
                    _importTopic = "Schülerimport...";
                    _personsList = _db.GetSchueler().ToArray();
                    UpdateControls();
                    // Column lookups come after UpdateControls because the band's columns are
                    // built from the bound data; the named column must exist in the Schueler type.
                    this.ugPersons.DisplayLayout.Bands[0].Columns["NamevollstmitVornamen"].SortIndicator = SortIndicator.Ascending;
                    break;
                case PersonListeMode.Lehrer:
                    _importTopic = "Lehrerimport...";
                    _personsList = _db.GetLehrer().ToArray();
                    UpdateControls();
                    // Teacher layout puts the name column first, widens it and sorts by it.
                    this.ugPersons.DisplayLayout.Bands[0].Columns["FamiliennameVornamen"].Header.VisiblePosition = 0;
                    this.ugPersons.DisplayLayout.Bands[0].Columns["FamiliennameVornamen"].Width = 250;
                    this.ugPersons.DisplayLayout.Bands[0].Columns["FamiliennameVornamen"].SortIndicator = SortIndicator.Ascending;
                    break;
            }
            
            this.ugPersons.SelectActivateFirstRow();
        }
    }
}
