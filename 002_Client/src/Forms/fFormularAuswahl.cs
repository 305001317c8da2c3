/*
 * Lets the user pick a form and open it. Selecting a group on the left fills the forms grid with
 * that group's forms; a non-blank search text replaces that list with search results and disables
 * the groups grid until the text is blank again. The selected form row is mirrored into
 * SelectedFormular, which every button handler reads. Opening a form is handed to the owning
 * fMain, together with persons preselected by the caller or picked in a sub-dialog; those persons
 * are cleared after each opening. The constructor lays out the forms grid before it loads the
 * groups and selects the start group.
 */
using Client.Extensions;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win.UltraWinGrid;
using Normetor.FormularTypes;
using System;
using System.Collections.Generic;
using System.Linq;
using Winforms = System.Windows.Forms;

namespace Client.Forms
{
    public partial class fFormularAuswahl : fNormetorBase
    {
        private readonly IDb _db;
        /// <summary>
        /// Persons to prefill when a form is opened. They are set to null after every opening, so
        /// the caller's preselection applies to the first form opened only.
        /// </summary>
        private IEnumerable<dynamic> _selectedPersons;

        /// <summary>
        /// Bound object of the selected forms row, or null when no row is selected.
        /// </summary>
        public ServerFormular SelectedFormular { get; private set; }

        /// <summary>
        /// Dialog Fenster zur Anzeige der Formularauswahl
        /// </summary>
        /// <param name="selectedSchuelers">Personen welche bei der Formularauswahl vorbelegt werden sollen.</param>
        /// <param name="startGruppeId">Gruppe, die beim Öffnen ausgewählt wird.</param>
        public fFormularAuswahl(IDb db, IEnumerable<dynamic> selectedSchuelers = null, int startGruppeId = -1)
          
        {
            InitializeComponent();

            _db = db;

            _selectedPersons = selectedSchuelers;

            InitializeFormulareGrid();
            InitializeGruppenGrid(startGruppeId);

            // Button unsichtbar machen
            ubPersonsAuswahl.Visible = false;
        }

        /// <summary>
        /// Fills the forms grid with the first selected group's forms, sorted by name, or with an
        /// empty list if no group is selected. The search timer also calls this directly with null
        /// arguments, so it must not use e.
        /// </summary>
        private void UgGruppen_AfterSelectChange(object sender, AfterSelectChangeEventArgs e)
        {
            IEnumerable<ServerFormular> formulare;

            if (ugGruppen.Selected.Rows.Count > 0)
            {
                var gruppe = (Gruppe)ugGruppen.Selected.Rows[0].ListObject;

                formulare = _db.GetFormulareByGruppe(gruppe.GruppeId).OrderBy(x => x.Name).ToArray();
            }
            else
                formulare = new List<ServerFormular>();

            ugFormulare.DataSource = formulare;

            ugFormulare.SelectActivateFirstRow();
        }
        /// <summary>
        /// Keeps SelectedFormular, the description label, the counter protocol button and the
        /// person button's caption in step with the forms selection. For example, a form whose
        /// SchulFormularTypId equals FormularType.Lehrer gets the caption "&amp;Lehrerauswahl".
        /// </summary>
        private void UgFormulare_AfterSelectChange(object sender, AfterSelectChangeEventArgs e)
        {
            if (ugFormulare.Selected.Rows.Count > 0)
            {
                SelectedFormular = (ServerFormular)ugFormulare.Selected.Rows[0].ListObject;

                ulBeschreibungText.Text = SelectedFormular.Beschreibung;

                ubZaehlerProtokoll.Visible = SelectedFormular.Zaehler;

                ubPersonsAuswahl.Text = SelectedFormular.SchulFormularTypId.Equals((int)FormularType.Lehrer) ? "&Lehrerauswahl" : "&Schülerauswahl";
            }
            else
            {
                SelectedFormular = null;

                ulBeschreibungText.Text = string.Empty;

                ubZaehlerProtokoll.Hide();
            }
        }
        /// <summary>
        /// Accept button, also triggered by double-click. With no form selected it only shows a
        /// message and focuses the grid.
        /// </summary>
        private void UbFormular_Click(object sender, EventArgs e)
        {
            if (SelectedFormular == null)
            {
                this.ShowMessageBox("Bitte wählen Sie ein Formular aus!");

                ugFormulare.Focus();
            }
            else
            {
                var person = _selectedPersons?.FirstOrDefault();

                // Only the first preselected person is checked. A Schueler with a Lehrer form, or
                // a Lehrer with a Schueler form, opens the form without persons; any other
                // combination, or no persons at all, passes through unchanged.
                if ((person is Schueler && SelectedFormular.SchulFormularTypId.Equals((int)FormularType.Lehrer)) || 
                    (person is Lehrer && SelectedFormular.SchulFormularTypId.Equals((int)FormularType.Schueler)))
                {
                    _selectedPersons = null;
                }

                OpenFormular(SelectedFormular, _selectedPersons);

                _selectedPersons = null;
            }
        }
        /// <summary>
        /// Lets the user pick persons first. The dialog type follows the form type, and the form
        /// opens only if that dialog returns OK. The constructor hides this button.
        /// </summary>
        private void UbPersonsAuswahl_Click(object sender, EventArgs e)
        {
            if (SelectedFormular == null)
            {
                this.ShowMessageBox("Bitte wählen Sie ein Formular aus!");

                ugFormulare.Focus();
            }
            else
            {
                if (SelectedFormular.SchulFormularTypId.Equals((int)FormularType.Lehrer))
                {
                    using (var fLehrerAuswahl = new fLehrerAuswahl(_db))
                    {
                        if (fLehrerAuswahl.ShowDialog() == Winforms.DialogResult.OK)
                        {
                            _selectedPersons = fLehrerAuswahl.SelectedLehrers;

                            OpenFormular(SelectedFormular, _selectedPersons);

                            _selectedPersons = null;
                        }
                    }
                }
                else
                {
                    using (var fSchuelerAuswahl = new fSchuelerAuswahl(_db))
                    {
                        if (fSchuelerAuswahl.ShowDialog() == Winforms.DialogResult.OK)
                        {
                            _selectedPersons = fSchuelerAuswahl.SelectedSchuelers;

                            OpenFormular(SelectedFormular, _selectedPersons);

                            _selectedPersons = null;
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Has no null check of its own. Its visibility follows the Zaehler flag of the selected
        /// form, and it is hidden when no form is selected.
        /// </summary>
        private void UbZaehlerProtokoll_Click(object sender, EventArgs e)
        {
            using (var fZaehlerProtokoll = new fZaehlerProtokoll(_db, SelectedFormular))
                fZaehlerProtokoll.ShowDialog(this);
        }
        private void UbHistorie_Click(object sender, EventArgs e)
        {
            if (SelectedFormular == null)
            {
                this.ShowMessageBox("Bitte wählen Sie ein Formular aus!");

                ugFormulare.Focus();
            }
            else
            {
                using (var fFormularHistorie = new fFormularHistorie(_db, SelectedFormular))
                    fFormularHistorie.ShowDialog(this);
            }
        }
        private void UgFormulare_DoubleClickCell(object sender, DoubleClickCellEventArgs e)
        {
            ubFormular.PerformClick();
        }
        /// <summary>
        /// Starts the timer only if it is not already running, so later keystrokes do not push the
        /// search back. Typing at 0 ms and 200 ms leads to one search at about 300 ms, using
        /// whatever the text is then.
        /// </summary>
        private void UtSuche_ValueChanged(object sender, EventArgs e)
        {
            if (!timerSuche.Enabled)
                timerSuche.Start();
        }
        /// <summary>
        /// Stopping first means each burst of typing leads to a single search.
        /// </summary>
        private void TimerSuche_Tick(object sender, EventArgs e)
        {
            timerSuche.Stop();

            if (!string.IsNullOrWhiteSpace(utSuche.Text))
            {
                var formulare = _db.GetFormulareBySuchstring(utSuche.Text);

                ugFormulare.DataSource = formulare;

                ugFormulare.SelectActivateFirstRow();

                // The groups grid is disabled so a group selection cannot replace the search
                // results.
                ugGruppen.Enabled = false;
            }
            else
            {
                ugGruppen.Enabled = true;

                // A blank search brings back the list for the selected group.
                UgGruppen_AfterSelectChange(ugGruppen, null);
            }
        }

        /// <summary>
        /// Binds all groups, hides their id and shows the names as "Gruppe". A startGruppeId of 0
        /// or more selects the row with that GruppeId; the default of -1 selects the first row.
        /// </summary>
        private void InitializeGruppenGrid(int startGruppeId)
        {
            ugGruppen.DataSource = _db.GetGruppen();

            ugGruppen.DisplayLayout.Bands[0].Columns["GruppeId"].Hidden = true;

            ugGruppen.DisplayLayout.Bands[0].Columns["Name"].Header.Caption = "Gruppe";
            ugGruppen.DisplayLayout.Bands[0].Columns["Name"].SortIndicator = SortIndicator.Ascending;

            if (startGruppeId >= 0)
                ugGruppen.SelectActivateRow<Gruppe>("GruppeId", startGruppeId);
            else
                ugGruppen.SelectActivateFirstRow();
        }
        /// <summary>
        /// Binds an empty ServerFormular list so the band has its columns before any data arrives,
        /// then sets which columns are shown and in what order.
        /// </summary>
        private void InitializeFormulareGrid()
        {
            var formulare = new List<ServerFormular>();

            ugFormulare.DataSource = formulare;

            foreach (var column in ugFormulare.DisplayLayout.Bands[0].Columns)
            {
                switch (column.Key)
                {
                    case "FormularId":
                    case "FormularTypId":
                    case "GruppeId":
                    case "Beschreibung":
                    case "Zaehler":
                        column.Hidden = true;
                        break;
                    case "Alias":
                        column.Header.Caption = "Nummer";
                        // Widths are fractions of the grid's width at construction. For 440 px
                        // this gives Alias 110, Name 220, Version 66 and Sortierung 44.
                        column.Width = (int)(0.25 * ugFormulare.Width);
                        column.Header.VisiblePosition = 0;
                        break;
                    case "Name":
                        column.Width = (int)(0.5 * ugFormulare.Width);
                        column.Header.VisiblePosition = 1;
                        break;
                    case "Version":
                        column.Width = (int)(0.15 * ugFormulare.Width);
                        column.Header.VisiblePosition = 2;
                        break;
                    case "SchulFormularTypId":
                        column.Hidden = true;
                        break;
                    case "Sortierung":
                        column.Width = (int)(0.1 * ugFormulare.Width);
                        column.Header.VisiblePosition = 4;
                        break;
                }
            }

            // The second argument is "descending", so false sorts ascending: by Sortierung first,
            // then by Alias.
            ugFormulare.DisplayLayout.Bands[0].SortedColumns.Add("Sortierung", false);
            ugFormulare.DisplayLayout.Bands[0].SortedColumns.Add("Alias", false);
        }

        /// <summary>
        /// Hands the form to the owner, which must be an fMain. The preview mode comes from the
        /// SelectedFormular property rather than the parameter; every caller here passes that same
        /// object.
        /// </summary>
        private void OpenFormular(ServerFormular formular, IEnumerable<dynamic> selectedPersons)
        {
            ((fMain)Owner).ShowDocumentPreview(this,
                                               formular,
                                               selectedPersons,
                                               SelectedFormular.SchulFormularTypId.Equals((int)FormularType.Lehrer) ? fDocumentPreview.Mode.Lehrer : fDocumentPreview.Mode.Schueler,
                                               errorMessage: $"Das Formular {formular.Alias} ({formular.Name}) konnte nicht geladen werden!");
        }
    }
}
