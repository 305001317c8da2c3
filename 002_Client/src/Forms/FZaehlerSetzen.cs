/*
 * Lets the user set the next counter value of one form for the client (Mandant) that is currently
 * active. The constructor loads the stored counter into the numeric editor, and the OK handler
 * reads it again, asks for confirmation when the new value is lower, and writes it through IDb
 * only when it actually changed. The OK button has no DialogResult of its own, so the handler
 * closes the dialog by setting DialogResult. The Cancel button closes it through the DialogResult
 * set in the designer.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using Client.Interfaces;
using Client.Objects;
using Client.Extensions;

namespace Client.Forms
{
    public partial class fZaehlerSetzen : fNormetorBase
    {
        private readonly IDb _db;
        private readonly string _formularId;
        private readonly string _mandantId;

        public fZaehlerSetzen(IDb db, string formularId, string formularAlias, string formularName)
        {
            InitializeComponent();
            // The designer caption ends with a space, so this gives e.g. "Zählerwert für Formular
            // A1 (Rechnung)".
            Text += $"{formularAlias} ({formularName})";

            _db = db;
            _formularId = formularId;

            // Den aktuell gebuchten Mandant holen. Den brauchen wir weiter unten im Code.
            _mandantId = _db.GetAktivenMandant().Key;

            // Pre-filling the stored value means pressing OK without an edit counts as no change.
            unWert.Value = _db.GetFormularZaehler(_mandantId, _formularId);
        }

        [SuppressMessage("ReSharper", "PossibleLossOfFraction")]
        private void UbOK_Click(object sender, EventArgs e)
        {
            // wir benötigen den aktuell gebuchten Mandanten
            if (string.IsNullOrEmpty(_mandantId))
            {
                this.ShowMessageBox("Es wurde kein Mandant ausgewählt!",
                    "Formularzähler werden pro Mandant gespeichert. Bitte wählen Sie einen Mandanten aus und versuchen Sie es dann erneut.",
                    Constants.Caption,
                    Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Ok,
                    Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardIcon.Information);
                DialogResult = DialogResult.Cancel;
                return;
            }

            int newFormularZaehler = (int)unWert.Value;

            // The counter is read again at click time, so the comparison uses the value stored now
            // and not the one loaded when the dialog opened.
            int formularZaehler = _db.GetFormularZaehler(_mandantId, _formularId);

            // Example: stored 10, entered 7. No closes the dialog without saving. Cancel leaves
            // the dialog open so the value can be edited. Yes, or any other result, falls through
            // and saves 7.
            if (newFormularZaehler < formularZaehler)
            {
                switch (this.ShowMessageBox("Der neue Zählerwert ist kleiner als der zuletzt gespeicherte Wert. Wollen Sie den Zählerwert wirklich auf diesen Wert setzen?",
                        "Es können doppelte Zählerwerte im Protokoll auftreten.", Constants.Caption,
                        Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Yes |
                        Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.No |
                        Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Cancel,
                        Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardIcon.Warning))
                {
                    case Microsoft.WindowsAPICodePack.Dialogs.TaskDialogResult.No:
                        DialogResult = DialogResult.Cancel;
                        return;
                    case Microsoft.WindowsAPICodePack.Dialogs.TaskDialogResult.Cancel:
                        return;
                    case Microsoft.WindowsAPICodePack.Dialogs.TaskDialogResult.Yes:
                    default:
                        break;
                }
            }

            // Der neue Formularzähler entspricht dem Alten; Kein Handlungsbedarf
            if (newFormularZaehler == formularZaehler)
            {
                // An unchanged value closes with Cancel, so callers see OK only after a write.
                DialogResult = DialogResult.Cancel;
                return;
            }

            _db.SetFormularZaehler(_mandantId, _formularId, newFormularZaehler);
            DialogResult = DialogResult.OK;
        }
    }
}
