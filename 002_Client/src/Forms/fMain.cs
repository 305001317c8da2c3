using System;
using System.Windows.Forms;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win.UltraWinToolbars;
using Microsoft.WindowsAPICodePack.Dialogs;
using Resources = Client.Properties.Resources;

namespace Client.Forms
{
    /// <summary>
    /// Das Hauptfenster: eine Symbolleiste mit je einem Werkzeug für die Fenster und die Einstellungen des Programms.
    /// </summary>
    public partial class fMain : fNormetorBase
    {
        private readonly IDb _db;
        private readonly Form _splashScreen;
        private readonly string _toOpen;

        public fMain(IDb db, Form splashScreen, string toOpen)
        {
            InitializeComponent();
            Icon = Resources.Normetor;
            upbLogo.Image = Resources.Startseite;
            _db = db;
            _splashScreen = splashScreen;
            _toOpen = toOpen;
            EinstellungenAnzeigen();
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            // Der Startbildschirm hat seine Arbeit getan, sobald das Hauptfenster steht.
            if (_splashScreen != null && !_splashScreen.IsDisposed)
            {
                if (_splashScreen.InvokeRequired)
                    _splashScreen.BeginInvoke((Action)_splashScreen.Close);
                else
                    _splashScreen.Close();
            }
            Activate();
        }

        /// <summary>
        /// Zeigt den Stand der Einstellungen in den Werkzeugen und das aktive Bauvorhaben.
        /// </summary>
        private void EinstellungenAnzeigen()
        {
            utm.Tools["Autofill"].SharedProps.Caption = _db.IsAutofillActive() ? "Autofill an" : "Autofill aus";
            utm.Tools["Speichern"].SharedProps.Caption = _db.GetSaveFormSetting() == SaveForm.Database ? "Speichern in Datenbank" : "Speichern in Datei";
            utm.Tools["Lizenz"].SharedProps.Enabled = !Config.IsLicensed;
            var mandant = _db.GetAktivenMandant();
            ulBauvorhaben.Text = string.IsNullOrEmpty(mandant.Key) ? "Kein Bauvorhaben ausgewählt" : "Bauvorhaben: " + mandant.Name;
        }

        private void Utm_ToolClick(object sender, ToolClickEventArgs e)
        {
            switch (e.Tool.Key)
            {
                case "Proxy":
                    using (var f = new fProxy(_db))
                        f.ShowDialog(this);
                    break;
                case "Lizenz":
                    using (var f = new fRegisterLicense(_db))
                        f.ShowDialog(this);
                    break;
                case "Programminformation":
                    using (var f = new fAboutBox(_db))
                        f.ShowDialog(this);
                    break;
                case "Autofill":
                    _db.SetAutofillActive(!_db.IsAutofillActive());
                    break;
                case "AutofillLoeschen":
                    if (this.ShowMessageBox("Sollen alle Autofill-Vorschläge gelöscht werden?", null, Constants.Caption, TaskDialogStandardButtons.Yes | TaskDialogStandardButtons.No, TaskDialogStandardIcon.Warning) == TaskDialogResult.Yes)
                        _db.DeleteAllAutofillVorschlaege();
                    break;
                case "Speichern":
                    _db.SetSaveFormSetting(_db.GetSaveFormSetting() == SaveForm.Database ? SaveForm.File : SaveForm.Database);
                    break;
                case "Optimieren":
                    Cursor = Cursors.WaitCursor;
                    _db.OptimizeDatabase();
                    Cursor = Cursors.Default;
                    this.ShowMessageBox("Die Datenbank wurde optimiert.", null, Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Information);
                    break;
            }
            EinstellungenAnzeigen();
        }
    }
}
