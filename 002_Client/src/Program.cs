/*
 * Starts the WinForms client as a single-instance application built on the VisualBasic application
 * base. OnInitialize first asks a ProcessInfo, created with a global name in client mode, whether
 * the client may launch; if not, it shows an update notice and cancels startup. Otherwise the
 * splash form initialises the database, and that result plus an optional -open path are passed to
 * the main form. On shutdown the ProcessInfo is finished and disposed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic.ApplicationServices;
using SyncProcess;
using Client.Forms;
using Microsoft.WindowsAPICodePack.Dialogs;


namespace Client
{
    class Program : WindowsFormsApplicationBase
    {
        /// <summary>
        /// Created in OnInitialize; disposed there when launching is refused, otherwise finished
        /// and disposed in OnShutdown.
        /// </summary>
        private ProcessInfo _pInfo;


        [STAThread]
        internal static void Main(string[] args)
        {
            // Has to run before any window exists, which is why it comes before Program is
            // constructed.
            Application.SetCompatibleTextRenderingDefault(false);
            Program p = new Program();
            p.Run(args);
        }

        internal Program()
        {
            // A later launch is handed to OnStartupNextInstance in the running process instead of
            // opening a second copy.
            IsSingleInstance = true;
            EnableVisualStyles = true;
        }

        protected override void OnCreateSplashScreen()
        {
            SplashScreen = new fStart();
        }

        protected override void OnCreateMainForm()
        {
            // Arguments are lower-cased here, so "-open" matches in any case; the path after it is
            // taken unchanged from the command line below.
            List<string> args = Environment.GetCommandLineArgs().Skip(1).Select(x => x.ToLower()).ToList();
            // The list is already lower-cased, so only a case-insensitive comparison can match
            // this mixed-case literal.
            var removeDbPassword =
                args.Any(x => x.Equals("-removeDbPassword", StringComparison.OrdinalIgnoreCase));
            var db = ((fStart) SplashScreen).Init(removeDbPassword);
            var open = args.IndexOf("-open");
            string toOpen = null;
            // A value must follow -open; if it is the last argument, toOpen stays null. Example:
            // for "a -OPEN C:\X.pdf", open is 1 and Count is 3, so element 2 is taken.
            if (open >= 0 && open < args.Count - 1)
            {
                // Index positions line up because both sequences skip only the first entry.
                toOpen = Environment.GetCommandLineArgs().Skip(1).ElementAt(open + 1);
            }
            MainForm = new fMain(db, SplashScreen, toOpen);
        }

        protected override void OnStartupNextInstance(StartupNextInstanceEventArgs e)
        {
            base.OnStartupNextInstance(e);

            // Raises the existing window when another launch is attempted.
            e.BringToForeground = true;
        }

        protected override bool OnInitialize(System.Collections.ObjectModel.ReadOnlyCollection<string> commandLineArgs)
        {
            _pInfo = new ProcessInfo("Global\\MaißFormularClientBau", ProcessInfoMode.Client);
            if (_pInfo.TryLaunchClient())
            {
                return base.OnInitialize(commandLineArgs);
            }

            using (TaskDialog tdialog = new TaskDialog())
            {
                tdialog.StartupLocation = TaskDialogStartupLocation.CenterScreen;
                tdialog.Caption = "Update wird ausgeführt";
                tdialog.InstructionText = "Das Welrero-Formularsystem für Bauformulare wird gerade aktualisiert.";
                tdialog.Text = "Bitte versuchen Sie später noch einmal, das Welrero-Formularsystem für Bauformulare zu starten.";
                tdialog.StandardButtons = TaskDialogStandardButtons.Ok;
                tdialog.Icon = TaskDialogStandardIcon.Information;

                tdialog.Show();
            }

            // Returning false ends startup, so the ProcessInfo is released here.
            _pInfo.Dispose();

            return false;
        }

        protected override void OnShutdown()
        {
            base.OnShutdown();

            // FinishClient runs after the base shutdown and before Dispose.
            _pInfo.FinishClient();
            _pInfo.Dispose();
        }
    }
}
