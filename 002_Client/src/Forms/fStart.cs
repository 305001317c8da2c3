/*
 * Splash form that runs the client's startup and shows its progress. Init opens the database from
 * the constructor argument, applies and saves proxy settings, updates local form files from the
 * server, imports them into the database, checks the license, posts a start statistic and returns
 * the database. The update step reports through IProgress.ReportProgress, which maps its
 * percentages into the bar's 10–85 range. Every bar change goes through ShowProgress, which moves
 * the call to the UI thread when needed.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

using Microsoft.WindowsAPICodePack.Dialogs;
using GARRILIX.ExtensionLib;
using Client.Database;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Web = Client.Helper.Web;

namespace Client.Forms
{
    public partial class fStart : Form, GARRILIX.UpdateLib.IProgress
    {
        public fStart()
        {
            InitializeComponent();
			labVersion.Font = new Font("Microsoft Sans Serif", 12);
			labVersion.Text = "Formularsystem für Bauformulare Version " + Application.ProductVersion;
            Icon = Properties.Resources.Normetor;
            upbLogo.Image = Properties.Resources.Startseite;
        }

        /// <summary>
        /// removeDbPassword is passed straight to the Db constructor, and the returned database
        /// belongs to the caller.
        /// </summary>
        public IDb Init(bool removeDbPassword)
        {
            var updateFailed = false;

            ShowProgress(1, "Initialisierung...");
            Thread.Sleep(15);
            ShowProgress(5, "Datenbank-Aktualisierung...");
            IDb db = new Db(removeDbPassword);
            var netConfig = db.GetNetworkConfig();
            Web.SetProxySettings(netConfig);

            // The proxy file is written only when it is missing, so an existing file is never
            // overwritten here.
            var proxySettingsPath = System.IO.Path.Combine(Config.CommonDataDirectory, "ProxySettings.xml");
            if (!System.IO.File.Exists(proxySettingsPath))
                FileManager.SaveProxySettings(netConfig, proxySettingsPath);

            ShowProgress(10, "Formular-Aktualisierung, bitte warten...");
            // Passing this as the progress sink lets the update drive the bar through
            // ReportProgress. A failure shows an error, and the run continues with the local
            // files.
            if (!Web.UpdateLocalFiles(this))
            {
                this.ShowMessageBox("Der Welrero-Server konnte nicht erreicht werden!", "Es wurde keine Aktualisierung durchgeführt.", Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                updateFailed = true;
            }

            ShowProgress(85, "Datenbank-Aktualisierung...");
            // The import runs even after a failed update, using whatever files FileManager reads
            // locally.
            db.ImportServerData(FileManager.GetGruppen(), FileManager.GetFormulare(), FileManager.GetFeldAliase(), FileManager.GetPakete(), FileManager.GetFormularPaket(), FileManager.GetFormularHistorie(), FileManager.GetFelder());

            var lizenzData = db.GetLizenzData();
            var kundeId = lizenzData?.KundeId;

            // This is read before SetLicenseValidOnNetworkError below, so it holds the flag stored
            // by the previous start.
            bool networkError = db.IsLicenseValidOnNetworkError();
            var licenseOnNetworkError = false;
            Config.IsLicensed = lizenzData != null;
            if (Config.IsLicensed)
            {
                ShowProgress(90, "Lizenz prüfen...");
                // When the update failed, the online check is skipped and treated like a network
                // error.
                if (!updateFailed)
                {
                    switch (Web.CheckLicense(kundeId.Value, lizenzData.LizenzKey, db.GetMandanten()?.Select(x => x.Mail).ToArray(), out var lastCheckDate))
                    {
                        case Web.StartupResult.FullLicense:
                            db.UpdateLastLizenzCheckDate(lastCheckDate);
                            licenseOnNetworkError = false;
                            break;
                        case Web.StartupResult.NoLicense:
                            Config.IsLicensed = false;
                            db.DeleteLizenzData();
                            kundeId = null;
                            licenseOnNetworkError = false;
                            break;
                        case Web.StartupResult.NetworkError:
                            licenseOnNetworkError = true;
                            break;
                    }
                }
                else
                {
                    licenseOnNetworkError = true;
                }

                db.SetLicenseValidOnNetworkError(licenseOnNetworkError);

                var lastDate = db.GetLastLizenzCheckDate();
                var daysAllowedWithoutLicenseCheck = 30;

                // Example: last check 40 days ago, network error now, no flag at the previous
                // start. The stored date is cleared, lastDate becomes null and the deletion below
                // is skipped.
                if (db.IsLicenseValidOnNetworkError())
                {
                    if (!networkError && lastDate.HasValue)
                    {
                        if ((DateTime.Now - lastDate.Value).TotalDays > daysAllowedWithoutLicenseCheck)
                        {
                            db.UpdateLastLizenzCheckDate(null);
                            lastDate = db.GetLastLizenzCheckDate();
                        }
                    }
                }

                // Example: last check 31 days ago with the date not cleared above. The user sees
                // the message, and the license data and kundeId are removed.
                if (lastDate.HasValue)
                {
                    if ((DateTime.Now - lastDate.Value).TotalDays > daysAllowedWithoutLicenseCheck)
                    {
                        this.ShowMessageBox("Es konnte seit mehr als 30 Tagen kein Kontakt zum Welrero-Server hergestellt werden!", "Die Lizenz wird aus dem Formularsystem-Client gelöscht und muss erneut freigeschaltet werden.", Constants.Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                        Config.IsLicensed = false;
                        db.DeleteLizenzData();
                        kundeId = null;
                    }
                }
            }

            ShowProgress(100, "Fertig.");
            Thread.Sleep(300);
            // The statistic carries the client version, the entry assembly's linker time and
            // whether the update ran.
            Web.PostStatistics("START", kundeId, "Client-Version: " + Application.ProductVersion + " vom " + Assembly.GetEntryAssembly().GetLinkerTime(TimeZoneInfo.Local).ToDateTimeString() + ", " + (updateFailed ? "ohne Aktualisierung" : "OK"));

            return db;
        }

	    /// <summary>
	    /// Calls from other threads are re-invoked synchronously on the UI thread, so the caller
	    /// waits until the bar is set.
	    /// </summary>
	    private void ShowProgress(int i, string message)
	    {
            if (InvokeRequired)
            {
                Invoke(new Action<int, string>(ShowProgress), i, message);
                return;
            }

            pb.Value = i;
            pb.Text = message;
            // Refresh repaints at once, because the UI thread may be busy inside Init and not
            // painting.
            pb.Refresh();
        }

        /// <summary>
        /// Maps 0–100 into 10–85: p = percent/100*75+10. For example, 50 gives 47.5, truncated to
        /// 47, and 100 gives 85.
        /// </summary>
        public void ReportProgress(int percent, string message)
        {
            //10 % musste bereits zuvor verbraucht werden
            var p = (int)(((double)percent / 100) * 75 + 10);

            ShowProgress(p, message);
        }
    }
}
