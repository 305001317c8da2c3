/*
 * Lets the user activate a license by entering a customer number and a license code. The OK
 * handler checks the code locally, then asks the server to issue the license. Only on a positive
 * answer does it store the data through the injected database, mark the configuration as licensed
 * and send the mail addresses of the loaded Mandanten to the server. Every failure shows a warning
 * and leaves the dialog open, while Cancel closes it with DialogResult.Cancel.
 */
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Normetor.FormularClient;
using System;
using System.Linq;
using System.Windows.Forms;

namespace Client.Forms
{
    public partial class fRegisterLicense : fNormetorBase
    {
        /// <summary>
        /// Database supplied by the caller; it is used only after the server has accepted the
        /// license.
        /// </summary>
        private readonly IDb _db;

        /// <summary>
        /// Konstruktor
        /// </summary>
        public fRegisterLicense(IDb db)
        {
            InitializeComponent();

            _db = db;
        }

        /// <summary>
        /// Der Abbrechen-Button wurde gedrückt
        /// </summary>
        private void UbAbbrechen_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// Der OK-Button wurde gedrückt
        /// </summary>
        private void UbOk_Click(object sender, EventArgs e)
        {
            LicenseKey licenseInfo = null;
            // An exception from the local check is swallowed, so it is treated like a null result
            // and reported as an invalid key.
            try
            {
                licenseInfo = LicenseKey.CheckLicense(umLizenz.Text);
            }
            catch { }

            if (licenseInfo == null)
            {
                this.ShowMessageBox("Der eingegebene Lizenzschlüssel ist ungültig!", "Bitte überprüfen Sie Ihre Eingabe und versuchen Sie es erneut.",
                                    Constants.Caption, Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Ok,
                                    Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardIcon.Warning);
                umLizenz.Focus();
                return;
            }

            try
            {
                // An empty or non-numeric customer number makes int.Parse throw, which lands in
                // the catch below and shows the transfer-failure message rather than an input
                // error.
                var number = int.Parse(umKunde.Text);

                var registerResponse = Web.IssueLicense(number, umLizenz.Text);
                if (registerResponse.Result)
                {
                    // The license data is written before the flag is set, so if this call throws,
                    // Config.IsLicensed keeps its old value.
                    _db.UpdateLizenzData(number, registerResponse.CustomerName, umLizenz.Text, registerResponse.Ende, registerResponse.PaketIds);
                    Config.IsLicensed = true;
                    var mandanten = _db.GetMandanten();
                    // If GetMandanten returns null, null is passed instead of an address array.
                    Web.TransferEmail(number, mandanten?.Select(x => x.Mail).ToArray());
                    DialogResult = DialogResult.OK;
                    Close();
                }
                else
                {
                    this.ShowMessageBox("Die eingegebenen Lizenzdaten sind ungültig oder sie wurden bereits auf einem anderen Computer verwendet!", "Bitte überprüfen Sie Ihre Eingaben, geben Sie die Lizenz frei, falls sie bereits an einem anderen Computer aktiviert wurde und versuchen Sie es dann erneut.",
                                        Constants.Caption, Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Ok,
                                        Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardIcon.Warning);
                }
            }
            catch
            {
                this.ShowMessageBox("Die Lizenzdaten konnten nicht an den Server übertragen werden!", "Bitte versuchen Sie es später erneut.",
                                    Constants.Caption, Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardButtons.Ok,
                                    Microsoft.WindowsAPICodePack.Dialogs.TaskDialogStandardIcon.Warning);
            }
        }
    }
}
