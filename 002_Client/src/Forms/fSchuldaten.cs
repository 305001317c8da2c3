/*
 * Edits one Mandant in a dialog. The constructor binds it to the designer's BindingSource so the
 * editors write into it, and OK passes it to IDb.SaveMandant. The three image-path editors share
 * one file-picker handler, and Load sizes the window to fit the button row.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Client.Interfaces;
using Client.Objects;

namespace Client.Forms
{
    public partial class fSchuldaten : fNormetorBase
    {
        private readonly Mandant _schule;
        private readonly IDb _db;

        public fSchuldaten(IDb db, Mandant schule)
        {
            InitializeComponent();

            _db = db;
            _schule = schule;

            binding.DataSource = _schule;
            // A null or empty Key marks a new record and picks the caption.
            Text = !string.IsNullOrEmpty(_schule.Key) ? "Schule bearbeiten" : "Neue Schule";
        }

        private void FSchuldaten_Load(object sender, EventArgs e)
        {
            // Gets the OK button's bottom in form coordinates, adding the scroll offset so the
            // result does not change while scrolled.
            var tPos = flpButtons.PointToScreen(new Point(0, ubOK.Bottom + VerticalScroll.Value));
            tPos = PointToClient(tPos);
            var h = tPos.Y + SystemInformation.CaptionHeight - Padding.Top - flpButtons.Margin.Top;
            AutoScrollMinSize = new Size(0, h);
            MaximumSize = new Size(MaximumSize.Width, h + Size.Height - ClientSize.Height);
            // Clamped to the screen's working area, so taller content scrolls instead.
            Height = Math.Min(MaximumSize.Height, Screen.FromControl(this).WorkingArea.Height);
            Top = Math.Max(Top, 0);
        }

        private void UbOK_Click(object sender, EventArgs e)
        {
            _db.SaveMandant(_schule);

            DialogResult = DialogResult.OK;
            Close();
        }

        private void UtGrafik_EditorButtonClick(object sender, Infragistics.Win.UltraWinEditors.EditorButtonEventArgs e)
        {
            if (sender is Infragistics.Win.UltraWinEditors.UltraTextEditor control)
            {
                var p = (string) control.Value;
                if (!string.IsNullOrWhiteSpace(p))
                {
                    ofd.InitialDirectory = System.IO.Path.GetDirectoryName(p);
                    ofd.FileName = System.IO.Path.GetFileName(p);
                }

                // Tag holds the field label, for example "Logo: Bilddatei auswählen".
                ofd.Title = (string) control.Tag + ": Bilddatei auswählen";

                if (ofd.ShowDialog(this) == DialogResult.OK)
                {
                    control.Value = ofd.FileName;
                }
            }
        }

        private void UtGrafik_KeyUp(object sender, KeyEventArgs e)
        {
            if (!e.Control)
            {
                return;
            }

            // Ctrl+S opens the same picker, and the null event args are never read.
            if (e.KeyCode == Keys.S)
            {
                UtGrafik_EditorButtonClick(sender, null);
            }
        }
    }
}
