/*
 * Shows saved Formular records from IDb in a grid and lets the user rename, delete or pick one.
 * The constructor's ServerFormular decides the scope: its FormularId, or null when absent, is
 * passed to GetFormulare on every reload. With null, the type column is shown, the form is widened
 * and the header label is hidden. Each rename or delete ends in ReloadData, which rebinds the
 * grid, activates a row and resets the button states. OK stores the active row in SelectedFormular
 * and closes with DialogResult.OK.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Client.Extensions;
using Client.Interfaces;
using Infragistics.Win.UltraWinGrid;
using Client.Objects;
using Normetor.FormularTypes;
using Microsoft.WindowsAPICodePack.Dialogs;

namespace Client.Forms
{
    public partial class fGespeicherteFormulare : fNormetorBase
    {
        private readonly IDb _db;
        private readonly ServerFormular _formular;

        /// <summary>
        /// Width for the type column, fixed at 60% of the form's designed width; a 500-pixel form
        /// gives 300.
        /// </summary>
        private readonly int _formulartypColWidth;

        public Formular SelectedFormular { get; private set; }

        public fGespeicherteFormulare(ServerFormular formular, IDb db)
        {
            InitializeComponent();

            _db = db;
            _formular = formular;

            // Must run before the 1.6 widening below, so the column is sized from the unwidened
            // form.
            _formulartypColWidth = (int)(Width * 0.6);

            // InitializeGrid loads data through _db and _formular, so both must be assigned first.
            InitializeGrid(formular == null);

            if (formular == null)
            {
                Width = (int)(Width * 1.6);
                ubOK.Text = "Zum Formular";
                ubCancel.Text = "Schließen";

                ulFormularListe.Visible = false;
            }
            else
            {
                ulFormularListe.Text = "Gespeicherte Formulare des Typs " + _formular.Alias + " (" + _formular.Name +
                                       ")";
            }
        }

        private void UbRename_Click(object sender, EventArgs e)
        {
            var formular = GetSelectedRow();

            if (formular == null)
                return;

            using (var editor = new fEditFormularName(formular.FormularType, formular.Name, _db))
            {
                if (editor.ShowDialog() == DialogResult.OK)
                {
                    _db.RenameFormular(formular.FormularId, editor.NewName);
                    // Passing the id reactivates the renamed row after the rebind instead of
                    // jumping to the first row.
                    ReloadData(formular.FormularId);
                }
            }
        }

        private void UbDelete_Click(object sender, EventArgs e)
        {
            if (ugFormulare.Selected.Rows.Count == 0)
            {
                this.ShowMessageBox("Bitte wählen Sie mindestens ein Formular aus!",
                    buttons: TaskDialogStandardButtons.Ok, icon: TaskDialogStandardIcon.Information);
                return;
            }

            var text = ugFormulare.Selected.Rows.Count == 1
                ? "Wollen Sie das markierte Formular wirklich löschen?"
                : string.Format("Wollen Sie die markierten {0} Formulare wirklich löschen?",
                    ugFormulare.Selected.Rows.Count);

            if (this.ShowMessageBox(text, buttons: TaskDialogStandardButtons.Yes | TaskDialogStandardButtons.No) ==
                TaskDialogResult.Yes)
            {
                // Acts on every selected row, not just the active one; rows that are not Formular
                // objects are skipped.
                foreach (UltraGridRow row in ugFormulare.Selected.Rows)
                {
                    var formular = row.ListObject as Formular;
                    if (formular != null)
                        _db.DeleteFormular(formular.FormularId);
                }

                // Without an id the first remaining row becomes active, and the buttons are
                // disabled if none is left.
                ReloadData();
            }
        }

        private void UbCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void UbOK_Click(object sender, EventArgs e)
        {
            var formular = GetSelectedRow();

            if (formular == null)
                return;

            SelectedFormular = formular;

            DialogResult = DialogResult.OK;
            Close();
        }

        private void UgFormulare_DoubleClickRow(object sender, DoubleClickRowEventArgs e)
        {
            // Routes the double-click through OK so it gets the same null check and dialog result.
            ubOK.PerformClick();
        }

        private void UgFormulare_KeyDown(object sender, KeyEventArgs e)
        {
            // Uses the Delete button's handler, so the key gets the same selection check and
            // confirmation.
            if (e.KeyCode == Keys.Delete)
                ubDelete.PerformClick();
        }

        private void InitializeGrid(bool displayFormNameColumn)
        {
            ReloadData();

            foreach (var column in ugFormulare.DisplayLayout.Bands[0].Columns)
            {
                switch (column.Key)
                {
                    case "FormularBezeichnung":
                        column.Header.Caption = "Formulartyp";
                        column.Width = _formulartypColWidth;
                        // The type column is visible only when the dialog was opened with no
                        // ServerFormular.
                        column.Hidden = !displayFormNameColumn;
                        break;
                    case "Name":
                        column.Width = 350;
                        break;
                    case "Datum":
                        column.Width = 60;
                        column.Format = "dd.MM.yyyy  HH:mm";
                        break;
                    default:
                        // Every other bound property of Formular stays out of view.
                        column.Hidden = true;
                        break;
                }
            }

            // Sorts ascending by type, then by name; the false argument means not descending.
            ugFormulare.DisplayLayout.Bands[0].SortedColumns.Add(ugFormulare.DisplayLayout.Bands[0].Columns["FormularBezeichnung"],
                false);
            ugFormulare.DisplayLayout.Bands[0].SortedColumns.Add(ugFormulare.DisplayLayout.Bands[0].Columns["Name"], false);
            // Selection is reset because the new sort may have moved the row chosen during
            // ReloadData.
            ugFormulare.SelectActivateFirstRow();
        }

        /// <summary>
        /// Any id of zero or below, including the default -1, activates the first row instead.
        /// </summary>
        private void ReloadData(int formularId = -1)
        {
            IEnumerable<Formular> formulare = _db.GetFormulare(_formular?.FormularId);
            ugFormulare.DataSource = formulare;

            if (formularId > 0)
                ugFormulare.SelectActivateRow<Formular>("FormularId", formularId);
            else
                ugFormulare.SelectActivateFirstRow();

            EnableButtons();
        }

        private Formular GetSelectedRow()
        {
            // ActiveRow is null when the grid is empty; the user is told and callers stop on the
            // null result.
            var formular = ugFormulare.ActiveRow?.ListObject as Formular;

            if (formular == null)
                this.ShowMessageBox("Bitte wählen Sie ein Formular aus!",
                    buttons: TaskDialogStandardButtons.Ok, icon: TaskDialogStandardIcon.Information);

            return formular;
        }

        private void EnableButtons()
        {
            // Needs both rows and an active row; an empty grid leaves Rename, Delete and OK
            // disabled.
            bool somethingSelected = ugFormulare.Rows.Count > 0 && ugFormulare.ActiveRow != null;
            ubRename.Enabled = somethingSelected;
            ubDelete.Enabled = somethingSelected;

            ubOK.Enabled = somethingSelected;
        }
    }
}
