using System;
using System.Windows.Forms;

namespace Client.Forms
{
    /// <summary>
    /// Fragt, wie viele Etiketten auf dem ersten Blatt frei bleiben (0 bis max).
    /// </summary>
    public partial class fEtikettenOffset : fNormetorBase
    {
        public fEtikettenOffset(int offset, int max)
        {
            InitializeComponent();
            unWert.MaxValue = Math.Max(0, max);
            unWert.Value = Math.Max(0, Math.Min(offset, max));
        }

        public int Wert { get; private set; }

        private void UbOK_Click(object sender, EventArgs e)
        {
            Wert = unWert.Value is int wert ? wert : 0;
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
