using System.Windows.Forms;

namespace Client.Forms
{
    /// <summary>
    /// Nicht-modales Fenster, das den Fortschritt einer längeren Arbeit zeigt.
    /// </summary>
    public partial class fProgress : fNormetorBase
    {
        public fProgress()
        {
            InitializeComponent();
        }

        public void ShowProgress(string topic, string text, int percent)
        {
            Text = topic;
            ulText.Text = text;
            pb.Value = percent;
            pb.Text = text;
            Refresh();
            Application.DoEvents();
        }
    }
}
