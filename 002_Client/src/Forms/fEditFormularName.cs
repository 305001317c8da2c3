/*
 * Asks for the name under which a form's data is saved or renamed, starting from the current name.
 * On OK the input is trimmed, rejected if empty, and, if it differs from the current name but
 * already belongs to an entry that _db.GetFormulare returns for this form id, used only after the
 * user answers Yes. Callers should read NewName only after DialogResult.OK.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Client.Extensions;
using Client.Interfaces;
using Microsoft.WindowsAPICodePack.Dialogs;

namespace Client.Forms
{
    /// <summary>
    /// Fragt den Namen, unter dem Formulardaten gespeichert oder umbenannt werden.
    /// </summary>
    public partial class fEditFormularName : fNormetorBase
    {
        private readonly string _formularId;
        private readonly string _currentName;
        private readonly IDb _db;

        public fEditFormularName(string formularId, string currentName, IDb db)
        {
            InitializeComponent();
            _formularId = formularId;
            _currentName = currentName;
            _db = db;
            // A null current name shows an empty box, and then any non-empty input counts as a
            // changed name in the duplicate check.
            utName.Text = currentName ?? string.Empty;
        }

        /// <summary>
        /// Set only on an accepted OK and stays null on cancel.
        /// </summary>
        public string NewName { get; private set; }

        private void UbOK_Click(object sender, EventArgs e)
        {
            // Trimming makes input of only spaces count as empty and keeps stored names free of
            // surrounding blanks.
            var name = utName.Text.Trim();
            if (name.Length == 0)
            {
                this.ShowMessageBox("Bitte geben Sie einen Namen ein!", icon: TaskDialogStandardIcon.Warning);
                utName.Focus();
                return;
            }

            // Ein Name, der für dieses Formular schon vergeben ist, wird nur nach Rückfrage erneut verwendet.
            if (name != _currentName && _db.GetFormulare(_formularId).Any(f => f.Name == name)
                && this.ShowMessageBox("Der Name \"" + name + "\" ist für dieses Formular bereits vergeben.", "Soll er trotzdem verwendet werden?",
                    buttons: TaskDialogStandardButtons.Yes | TaskDialogStandardButtons.No, icon: TaskDialogStandardIcon.Warning) != TaskDialogResult.Yes)
            {
                // A No answer keeps the dialog open so the user can type another name.
                utName.Focus();
                return;
            }

            NewName = name;
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
