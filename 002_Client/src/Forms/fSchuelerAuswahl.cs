/*
 * Dialog that offers every class from IDb.GetKlassen as a checkable item and, when OK is clicked,
 * loads the pupils of the checked classes into SelectedSchuelers and closes with DialogResult.OK.
 * If the dialog is closed any other way, SelectedSchuelers stays null.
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
    /// Wählt die Schüler nach Klassen aus.
    /// </summary>
    public partial class fSchuelerAuswahl : fNormetorBase
    {
        private readonly IDb _db;

        public fSchuelerAuswahl(IDb db)
        {
            InitializeComponent();
            _db = db;
            clbKlassen.DisplayMember = nameof(Schulklasse.KlasseSchuljahr);
            clbKlassen.Items.AddRange(_db.GetKlassen().ToArray());
        }

        public IEnumerable<Schueler> SelectedSchuelers { get; private set; }

        private void UbOK_Click(object sender, EventArgs e)
        {
            SelectedSchuelers = _db.GetSchuelerklassen(clbKlassen.CheckedItems.Cast<Schulklasse>().ToArray()).ToArray();
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
