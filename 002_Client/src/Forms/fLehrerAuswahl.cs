/*
 * Lists every teacher from db.GetLehrer as a checklist labelled by FamiliennameVornamen. On OK it
 * copies the checked teachers into SelectedLehrers and closes with DialogResult.OK.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Client.Interfaces;
using Client.Objects;

namespace Client.Forms
{
    /// <summary>
    /// Wählt Lehrer aus.
    /// </summary>
    public partial class fLehrerAuswahl : fNormetorBase
    {
        public fLehrerAuswahl(IDb db)
        {
            InitializeComponent();
            clbLehrer.DisplayMember = nameof(Lehrer.FamiliennameVornamen);
            clbLehrer.Items.AddRange(db.GetLehrer().ToArray());
        }

        public IEnumerable<Lehrer> SelectedLehrers { get; private set; }

        private void UbOK_Click(object sender, EventArgs e)
        {
            // ToArray copies the live CheckedItems collection; the property stays null on cancel.
            SelectedLehrers = clbLehrer.CheckedItems.Cast<Lehrer>().ToArray();
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
