/*
 * The main window links a toolbar to the program's dialogs and settings, and every dialog receives
 * the same IDb. The constructor stores the database, the splash screen and an optional file path,
 * then fills the tool captions. OnShown closes the splash screen and, if a path was given, loads
 * that file. Every tool click runs its action and then refreshes the captions, so switched
 * settings show their new state at once. Previews go through ShowDocumentPreview, which keeps at
 * most one fDocumentPreview in _preview, and closing the main window disposes it.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win.UltraWinToolbars;
using Microsoft.WindowsAPICodePack.Dialogs;
using Newtonsoft.Json;
using Normetor.FormularTypes;
using Resources = Client.Properties.Resources;

namespace Client.Forms
{
    /// <summary>
    /// Das Hauptfenster: eine Symbolleiste mit je einem Werkzeug für die Fenster und die Einstellungen des Programms.
    /// </summary>
    public partial class fMain : fNormetorBase
    {
        private readonly IDb _db;
        /// <summary>
        /// May be null; it is closed once, in OnShown, and may belong to another UI thread.
        /// </summary>
        private readonly Form _splashScreen;
        /// <summary>
        /// Path of a .formular file to load after the window appears; null means nothing to open.
        /// </summary>
        private readonly string _toOpen;
        /// <summary>
        /// Created on first use; a null or disposed value means no preview exists and the next call
        /// builds one.
        /// </summary>
        private fDocumentPreview _preview;

        public fMain(IDb db, Form splashScreen, string toOpen)
        {
            InitializeComponent();
            Icon = Resources.Normetor;
            upbLogo.Image = Resources.Startseite;
            _db = db;
            _splashScreen = splashScreen;
            _toOpen = toOpen;
            // Fills the captions before the first display, so the toolbar shows the current
            // settings from the start.
            EinstellungenAnzeigen();
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            // Der Startbildschirm hat seine Arbeit getan, sobald das Hauptfenster steht.
            if (_splashScreen != null && !_splashScreen.IsDisposed)
            {
                // InvokeRequired is true when the splash screen's handle lives on another thread;
                // BeginInvoke then posts Close to that thread without waiting for it.
                if (_splashScreen.InvokeRequired)
                    _splashScreen.BeginInvoke((Action)_splashScreen.Close);
                else
                    _splashScreen.Close();
            }
            // Brings the main window to the front once the splash screen is gone.
            Activate();
            // The file is loaded only now, so its preview or error message appears over the
            // visible main window.
            if (_toOpen != null)
                DateiOeffnen(_toOpen);
        }

        private void FMain_FormClosed(object sender, FormClosedEventArgs e)
        {
            VorschauSchliessen();
        }

        /// <summary>
        /// Schließt die Vorschau für immer; sie schließt sich nur verborgen wirklich.
        /// </summary>
        private void VorschauSchliessen()
        {
            if (_preview != null && !_preview.IsDisposed)
            {
                _preview.Hide();
                _preview.Close();
                // After Dispose, IsDisposed is true, so ShowDocumentPreview creates a new instance
                // on its next call.
                _preview.Dispose();
            }
        }

        /// <summary>
        /// Öffnet das Formular in der einen Vorschau des Programms; gelingt das nicht, erscheint errorMessage.
        /// </summary>
        public void ShowDocumentPreview(IWin32Window owner, ServerFormular formular, IEnumerable<object> persons, fDocumentPreview.Mode mode, bool readOnly = false,
            byte[] savedData = null, string errorMessage = "Das Formular konnte nicht geladen werden!", ServerFormular formularFrom = null)
        {
            // Unter Mono erscheint eine verborgene Vorschau nach dem Wechsel ihres Besitzers nicht wieder:
            // eine geschlossene Vorschau weicht darum einer neuen.
            if (_preview != null && !_preview.Visible)
                VorschauSchliessen();
            // A still visible preview is reused, and OpenDocument loads the new form into it.
            if (_preview == null || _preview.IsDisposed)
                _preview = new fDocumentPreview(_db);
            // A false result means loading failed; the message is owned by the caller's form, or
            // by the main window if owner is not a Form.
            if (!_preview.OpenDocument(owner, formular, persons, mode, readOnly, savedData, formularFrom))
                (owner as Form ?? this).ShowMessageBox(errorMessage, null, Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
        }

        /// <summary>
        /// Öffnet eine gespeicherte Formulardatei (.formular) mit ihren Daten in der Vorschau.
        /// </summary>
        private void DateiOeffnen(string datei)
        {
            FormularDataFile daten = null;
            try
            {
                // Any failure while reading or parsing, such as a missing file or invalid JSON,
                // leaves daten null.
                daten = JsonConvert.DeserializeObject<FormularDataFile>(File.ReadAllText(datei));
            }
            catch (Exception)
            {
                // Fehlende oder fremde Dateien melden wir unten.
            }
            // A null result, a missing FormularId and an unknown id all end in the same message
            // below.
            var formular = daten?.FormularId == null ? null : _db.GetFormularById(daten.FormularId);
            if (formular == null)
            {
                this.ShowMessageBox("Die Datei " + datei + " konnte nicht geöffnet werden!", "Sie ist keine Formulardatei oder ihr Formular ist nicht vorhanden.",
                    Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                return;
            }
            // Opens in Schueler mode with no persons and passes the stored bytes, so the preview
            // shows the saved input.
            ShowDocumentPreview(this, formular, null, fDocumentPreview.Mode.Schueler, savedData: daten.Data,
                errorMessage: $"Das Formular {formular.Alias} ({formular.Name}) konnte nicht geladen werden!");
        }

        /// <summary>
        /// Zeigt den Stand der Einstellungen in den Werkzeugen und das aktive Bauvorhaben.
        /// </summary>
        private void EinstellungenAnzeigen()
        {
            utm.Tools["Autofill"].SharedProps.Caption = _db.IsAutofillActive() ? "Autofill an" : "Autofill aus";
            utm.Tools["Speichern"].SharedProps.Caption = _db.GetSaveFormSetting() == SaveForm.Database ? "Speichern in Datenbank" : "Speichern in Datei";
            // Once the program is licensed, the license tool is disabled.
            utm.Tools["Lizenz"].SharedProps.Enabled = !Config.IsLicensed;
            var mandant = _db.GetAktivenMandant();
            // A null or empty Key means no active project is set.
            ulBauvorhaben.Text = string.IsNullOrEmpty(mandant.Key) ? "Kein Bauvorhaben ausgewählt" : "Bauvorhaben: " + mandant.Name;
        }

        private void Utm_ToolClick(object sender, ToolClickEventArgs e)
        {
            switch (e.Tool.Key)
            {
                case "Formularauswahl":
                    using (var f = new fFormularAuswahl(_db))
                        f.ShowDialog(this);
                    break;
                case "Bonusformulare":
                    // A numeric group such as "7" selects group 7; anything unparsable yields -1.
                    using (var f = new fFormularAuswahl(_db, null, int.TryParse(Config.BonusformularGruppe, out var gruppe) ? gruppe : -1))
                        f.ShowDialog(this);
                    break;
                case "GespeicherteFormulare":
                    using (var f = new fGespeicherteFormulare(null, _db))
                    {
                        // A preview opens only when the dialog returns OK with a selection; its
                        // FormularType is used as the form id.
                        if (f.ShowDialog(this) == DialogResult.OK && f.SelectedFormular != null)
                        {
                            var formular = _db.GetFormularById(f.SelectedFormular.FormularType);
                            if (formular == null)
                                this.ShowMessageBox("Das Formular der gespeicherten Daten ist nicht vorhanden!", null, Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                            else
                                ShowDocumentPreview(this, formular, null, fDocumentPreview.Mode.Schueler, savedData: f.SelectedFormular.Data,
                                    errorMessage: $"Das Formular {formular.Alias} ({formular.Name}) konnte nicht geladen werden!");
                        }
                    }
                    break;
                case "Neuigkeiten":
                    using (var f = new fFormularHistorie(_db, null))
                        f.ShowDialog(this);
                    break;
                case "BauvorhabenVerwalten":
                    using (var f = new fMandantenListe(_db, false))
                        f.ShowDialog(this);
                    break;
                case "BauvorhabenWechseln":
                    using (var f = new fMandantenListe(_db, true))
                        f.ShowDialog(this);
                    break;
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
                    // Writes the opposite of the current state; the caption follows through
                    // EinstellungenAnzeigen at the end.
                    _db.SetAutofillActive(!_db.IsAutofillActive());
                    break;
                case "AutofillLoeschen":
                    if (this.ShowMessageBox("Sollen alle Autofill-Vorschläge gelöscht werden?", null, Constants.Caption, TaskDialogStandardButtons.Yes | TaskDialogStandardButtons.No, TaskDialogStandardIcon.Warning) == TaskDialogResult.Yes)
                        _db.DeleteAllAutofillVorschlaege();
                    break;
                case "Speichern":
                    // Database switches to File, and any other value switches to Database.
                    _db.SetSaveFormSetting(_db.GetSaveFormSetting() == SaveForm.Database ? SaveForm.File : SaveForm.Database);
                    break;
                case "Optimieren":
                    // The optimization runs synchronously on the UI thread, so the wait cursor is
                    // the only sign of progress until it returns.
                    Cursor = Cursors.WaitCursor;
                    _db.OptimizeDatabase();
                    Cursor = Cursors.Default;
                    this.ShowMessageBox("Die Datenbank wurde optimiert.", null, Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Information);
                    break;
            }
            // Runs after every tool, including the dialogs, because changing the project, for
            // example, alters the text in ulBauvorhaben.
            EinstellungenAnzeigen();
        }
    }
}
