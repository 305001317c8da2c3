// Stand-in für Microsoft.WindowsAPICodePack.Dialogs: der TaskDialog als modales WinForms-Fenster mit Symbol, Anweisung, Text, Standardschaltflächen und Befehlslinks.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.WindowsAPICodePack.Dialogs
{
    public enum TaskDialogResult { None = 0, Ok = 1, Cancel = 2, Retry = 4, Yes = 6, No = 7, Close = 8, CustomButtonClicked = 9 }

    [Flags]
    public enum TaskDialogStandardButtons { None = 0, Ok = 1, Yes = 2, No = 4, Cancel = 8, Retry = 16, Close = 32 }

    public enum TaskDialogStandardIcon { None, Warning, Error, Information, Shield }

    public enum TaskDialogStartupLocation { CenterScreen, CenterOwner }

    /// <summary>Befehlslink: großer Knopf mit Titel und Beschreibung ("Titel\nBeschreibung").</summary>
    public class TaskDialogCommandLink
    {
        public TaskDialogCommandLink() { }
        public TaskDialogCommandLink(string name, string text)
        {
            Name = name;
            Text = text;
        }
        public string Name { get; set; }
        public string Text { get; set; }
        public bool Default { get; set; }
        public event EventHandler Click;
        internal void OnClick() => Click?.Invoke(this, EventArgs.Empty);
    }

    public class TaskDialogControlCollection : List<TaskDialogCommandLink> { }

    /// <summary>Modaler Dialog; Show() gibt die gedrückte Schaltfläche zurück, Close(result) beendet ihn mit diesem Ergebnis.</summary>
    public class TaskDialog : IDisposable
    {
        private Form _form;
        private TaskDialogResult _result = TaskDialogResult.None;

        public IntPtr OwnerWindowHandle { get; set; }
        public TaskDialogStartupLocation StartupLocation { get; set; }
        public string Caption { get; set; }
        public string InstructionText { get; set; }
        public string Text { get; set; }
        public TaskDialogStandardButtons StandardButtons { get; set; }
        public TaskDialogStandardIcon Icon { get; set; }
        public bool Cancelable { get; set; }
        public TaskDialogControlCollection Controls { get; } = new TaskDialogControlCollection();

        public TaskDialogResult Show()
        {
            // Unlike the library, which shows the native Windows task dialog, this builds an
            // auto-sized WinForms form, and command links become plain left-aligned buttons.
            using (_form = new Form
            {
                Text = Caption ?? "",
                FormBorderStyle = FormBorderStyle.FixedDialog,
                MinimizeBox = false,
                MaximizeBox = false,
                ShowInTaskbar = false,
                AutoSize = true,
                AutoSizeMode = AutoSizeMode.GrowAndShrink,
                ControlBox = Cancelable || StandardButtons == TaskDialogStandardButtons.None || (StandardButtons & (TaskDialogStandardButtons.Cancel | TaskDialogStandardButtons.Ok)) != 0,
            })
            {
                var layout = new TableLayoutPanel { ColumnCount = 2, AutoSize = true, Padding = new Padding(10), Dock = DockStyle.Fill };
                var image = IconImage();
                if (image != null) layout.Controls.Add(new PictureBox { Image = image, Size = image.Size, Margin = new Padding(0, 0, 10, 0) }, 0, 0);
                var texte = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false };
                if (!string.IsNullOrEmpty(InstructionText))
                    texte.Controls.Add(new Label { Text = InstructionText, AutoSize = true, MaximumSize = new Size(420, 0), Font = new Font(SystemFonts.MessageBoxFont.FontFamily, 11f, FontStyle.Bold), ForeColor = Color.Navy });
                if (!string.IsNullOrEmpty(Text))
                    texte.Controls.Add(new Label { Text = Text, AutoSize = true, MaximumSize = new Size(420, 0), Margin = new Padding(3, 8, 3, 3) });
                foreach (var link in Controls)
                {
                    var b = new Button { Text = link.Text, AutoSize = true, MinimumSize = new Size(400, 0), TextAlign = ContentAlignment.MiddleLeft, Margin = new Padding(3, 6, 3, 0) };
                    b.Click += (s, e) => link.OnClick();
                    texte.Controls.Add(b);
                    if (link.Default) _form.AcceptButton = b;
                }
                layout.Controls.Add(texte, 1, 0);
                var knoepfe = new FlowLayoutPanel { FlowDirection = FlowDirection.RightToLeft, AutoSize = true, Dock = DockStyle.Fill, Margin = new Padding(0, 10, 0, 0) };
                Knopf(knoepfe, TaskDialogStandardButtons.Cancel, TaskDialogResult.Cancel, "Abbrechen");
                Knopf(knoepfe, TaskDialogStandardButtons.No, TaskDialogResult.No, "&Nein");
                Knopf(knoepfe, TaskDialogStandardButtons.Yes, TaskDialogResult.Yes, "&Ja");
                Knopf(knoepfe, TaskDialogStandardButtons.Ok, TaskDialogResult.Ok, "OK");
                Knopf(knoepfe, TaskDialogStandardButtons.Retry, TaskDialogResult.Retry, "&Wiederholen");
                Knopf(knoepfe, TaskDialogStandardButtons.Close, TaskDialogResult.Close, "&Schließen");
                layout.Controls.Add(knoepfe, 0, 1);
                layout.SetColumnSpan(knoepfe, 2);
                _form.Controls.Add(layout);

                // StartupLocation is ignored. The form centres on the owner only when the handle
                // belongs to a WinForms control in this process; otherwise it centres on the
                // screen with no owner. The library honours StartupLocation and accepts any window
                // handle.
                var owner = OwnerWindowHandle != IntPtr.Zero ? Control.FromHandle(OwnerWindowHandle) : null;
                _form.StartPosition = owner != null ? FormStartPosition.CenterParent : FormStartPosition.CenterScreen;
                _form.FormClosing += (s, e) =>
                {
                    if (_result == TaskDialogResult.None) _result = Cancelable || (StandardButtons & TaskDialogStandardButtons.Cancel) != 0 ? TaskDialogResult.Cancel : TaskDialogResult.Close;
                };
                _form.ShowDialog(owner);
            }
            _form = null;
            return _result;
        }

        private void Knopf(FlowLayoutPanel panel, TaskDialogStandardButtons flag, TaskDialogResult result, string text)
        {
            if ((StandardButtons & flag) == 0 && !(flag == TaskDialogStandardButtons.Ok && StandardButtons == TaskDialogStandardButtons.None && Controls.Count == 0)) return;
            var b = new Button { Text = text, Name = result.ToString(), MinimumSize = new Size(80, 0), AutoSize = true };
            b.Click += (s, e) => Close(result);
            panel.Controls.Add(b);
            if (result == TaskDialogResult.Cancel) _form.CancelButton = b;
            if (_form.AcceptButton == null && result != TaskDialogResult.Cancel) _form.AcceptButton = b;
        }

        private Image IconImage()
        {
            switch (Icon)
            {
                case TaskDialogStandardIcon.Warning: return SystemIcons.Warning.ToBitmap();
                case TaskDialogStandardIcon.Error: return SystemIcons.Error.ToBitmap();
                case TaskDialogStandardIcon.Information: return SystemIcons.Information.ToBitmap();
                case TaskDialogStandardIcon.Shield: return SystemIcons.Shield.ToBitmap();
                default: return null;
            }
        }

        /// <summary>Schließt den angezeigten Dialog mit dem Ergebnis.</summary>
        public void Close(TaskDialogResult result)
        {
            _result = result;
            _form?.Close();
        }

        public void Dispose() => _form?.Dispose();
    }
}
