/*
 * Shows a read-only history grid, either for one form or, when no form is passed, for all forms.
 * In the all-forms mode the constructor reads the stored last-viewed timestamp before the grid is
 * bound, because InitializeRow compares each row against it to bold newer entries. InitializeGrid
 * records the newest loaded timestamp, and FormClosed saves it as the next marker. In single-form
 * mode the form-name column is hidden and no setting is read or written.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;

namespace Client.Forms
{
    public partial class fFormularHistorie : fNormetorBase
    {
        readonly IDb _db;
        readonly Normetor.FormularTypes.ServerFormular _formular;
        readonly int _formulartypColWidth;
        /// <summary>
        /// Only set in the all-forms mode. It is DateTime.MinValue when the setting is missing or
        /// not a long, which makes every row bold.
        /// </summary>
        readonly DateTime _lastHistoryDate;
        /// <summary>
        /// Holds the newest Zeit among the loaded rows, or DateTime.MinValue when there are none.
        /// </summary>
        DateTime _newHistoryDate;

        public Formular SelectedFormular { get; private set; }

        public fFormularHistorie( IDb db, Normetor.FormularTypes.ServerFormular formular )
        {
            InitializeComponent();

            _db = db;
            _formular = formular;
            // Taken from the designer width before the all-forms mode widens the form by 1.6. For
            // example, 615 gives 369, which the column keeps after widening.
            _formulartypColWidth = (int)( Width * 0.60 );

            if ( _formular == null )
            {
                long temp;
                // The setting holds DateTime.ToBinary text, matching the value written in
                // FormClosed.
                _lastHistoryDate = long.TryParse( _db.GetSetting( SystemSetting.LastHistoryDate ), out temp ) ? DateTime.FromBinary( temp ) : DateTime.MinValue;
            }

            InitializeGrid( _formular == null );

            if ( _formular == null )
            {
                Width = (int)( Width * 1.6 );
                ulFormularListe.Visible = false;
            }
            else
                ulFormularListe.Text = "Formularhistorie für das Formular " + _formular.FormularId + " (" + _formular.Name + ")";
        }

        void fFormularHistorie_FormClosed( object sender, FormClosedEventArgs e )
        {
            // With no history rows, this stores DateTime.MinValue.
            if ( _formular == null )
                _db.SaveSetting( SystemSetting.LastHistoryDate, _newHistoryDate.ToBinary().ToString() );
        }

        void ugFormulare_InitializeRow( object sender, InitializeRowEventArgs e )
        {
            if ( _formular == null )
            {
                DateTime dateTime = (DateTime)e.Row.Cells[ "Zeit" ].Value;
                // The comparison is strict, so a row stamped exactly at the saved time stays
                // normal.
                e.Row.Appearance.FontData.Bold = dateTime > _lastHistoryDate ? DefaultableBoolean.True : DefaultableBoolean.False;
            }
        }

        void InitializeGrid(bool displayFormNameColumn)
        {
            var data = _db.GetFormularHistorie( _formular?.FormularId );
            if ( _formular == null )
                _newHistoryDate = data.Any() ? data.Max( x => x.Zeit ) : DateTime.MinValue;

            ugFormulare.DataSource = data;

            var valueList = new ValueList();
            // Lets the FormularId column display "id (name)" while keeping the id as its value.
            valueList.ValueListItems.AddRange( _db.GetHistorieFormularNames().Select( x=>new ValueListItem(x.FormularId, x.FormularId+" ("+x.Name+")") ).ToArray() );

            foreach ( UltraGridColumn column in ugFormulare.DisplayLayout.Bands[ 0 ].Columns )
            {
                switch ( column.Key )
                {
                    case "FormularId":
                    column.Header.Caption = "Formular";
                    column.Width = _formulartypColWidth;
                    column.Hidden = !displayFormNameColumn;
                    column.Header.VisiblePosition = 0;
                    column.ValueList = valueList;
                    break;
                    case "Zeit":
                    column.Width = 150;
                    column.Format = "dd.MM.yyyy  HH:mm";
                    column.Header.Caption = "Zeitstempel";
                    column.Header.VisiblePosition = 1;
                    break;
                    case "Text":
                    column.Width = 200;
                    column.Header.VisiblePosition = 2;
                    break;
                    default:
                    column.Hidden = true;
                    break;
                }
            }
            
            // The true argument sorts descending, so the newest entry is the first row and the one
            // selected next.
            ugFormulare.DisplayLayout.Bands[ 0 ].SortedColumns.Add( ugFormulare.DisplayLayout.Bands[ 0 ].Columns[ "Zeit" ], true );

            ugFormulare.SelectActivateFirstRow();
        }
    }
}
