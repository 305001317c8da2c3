/*
 * Edits one Mandant project object in a dialog whose sections sit in eight expandable group boxes,
 * and saves it through IDb when OK is pressed. The constructor records, for each box, the Bottom
 * of a chosen last control. Load then calls SetupBinding and grows or shrinks each box's
 * ExpandedSize by how far that control has moved since, before calling
 * CalculateSizeAndScrolling(false). When a box raises the expand handler, every other registered
 * box is collapsed under the _inExpanding guard, and layout is recalculated with true. Four copy
 * handlers fill the Standsicherheit or Brandschutz creator properties from the model's Vertreter
 * or Verfasser properties and then call RefreshBindings; OK copies the date and check states into
 * the model as strings, saves, sets DialogResult and closes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win.Misc;

namespace Client.Forms
{
    public partial class fBaudaten : fNormetorBase
    {
        /// <summary>
        /// Per-box layout record kept in _expandableGroups. It holds the control that ends a group
        /// box's content and that control's Bottom as it stood right after InitializeComponent, so
        /// Load can measure how far the control has moved since then.
        /// </summary>
        class ExpandableGroupData
        {
            /// <summary>
            /// Snapshot of BottomControl.Bottom, taken once in the constructor and never updated.
            /// Load subtracts it from the current Bottom to get the shift in pixels.
            /// </summary>
            public int Bottom { get; set; }

            /// <summary>
            /// Last control inside the group's panel. Its current Bottom is read again in Load and
            /// compared with the snapshot.
            /// </summary>
            public Control BottomControl { get; set; }
        }

        /// <summary>
        /// Maps each of the eight expandable group boxes to its layout record. Its keys are also
        /// the set the expand handler collapses, so a box missing here is neither resized in Load
        /// nor collapsed when another box opens.
        /// </summary>
        private readonly Dictionary<UltraExpandableGroupBox, ExpandableGroupData> _expandableGroups;

        /// <summary>
        /// Persistence gateway. It is used here only by UbOK_Click, through SaveMandant.
        /// </summary>
        private readonly IDb _db;
        /// <summary>
        /// The project object the dialog edits in place. The copy buttons write into it as soon as
        /// they are clicked, before and regardless of the save done in UbOK_Click.
        /// </summary>
        private readonly Mandant _bauvorhaben;

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.TableLayoutPanel tlpMain;
        private System.Windows.Forms.FlowLayoutPanel flpButtons;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private Infragistics.Win.Misc.UltraLabel ulName;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerantwortlicher;
        private Infragistics.Win.Misc.UltraLabel ulVerantwortlicher;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utName;
        private Infragistics.Win.Misc.UltraLabel ulStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utHsNr;
        private Infragistics.Win.Misc.UltraLabel ulOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utPLZ;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utOrt;
        private Infragistics.Win.Misc.UltraLabel ulTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utFax;
        private Infragistics.Win.Misc.UltraLabel ulMail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utMail;
        private Infragistics.Win.Misc.UltraLabel ultraLabel1;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAn;
        private Infragistics.Win.Misc.UltraLabel ulAn;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utGemeinde;
        private Infragistics.Win.Misc.UltraLabel ulGemeinde;
        /// <summary>
        /// Processing date editor. UbOK_Click reads it only when its Value is non-null and stores
        /// it as a short date string.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraDateTimeEditor udtBearbeitung;
        /// <summary>
        /// First expandable box. In _expandableGroups its height correction is measured down to
        /// utVertreterEmail.
        /// </summary>
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg1;
        Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg1panel;
        private System.Windows.Forms.TableLayoutPanel tlpg1;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterPLZ;
        private Infragistics.Win.Misc.UltraLabel ulVertreterPLZOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterHausnummer;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterStrasse;
        private Infragistics.Win.Misc.UltraLabel ulVertreterStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterName;
        private Infragistics.Win.Misc.UltraLabel ulVertreterName;
        private Infragistics.Win.Misc.UltraLabel ulVertreter;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerEmail;
        private Infragistics.Win.Misc.UltraLabel ulAntragstellerEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerTelefon;
        private Infragistics.Win.Misc.UltraLabel ulAntragstellerTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerPLZ;
        private Infragistics.Win.Misc.UltraLabel ulAntragstellerPLZOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerHausnummer;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerStrasse;
        private Infragistics.Win.Misc.UltraLabel ulAntragstellerStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utAntragstellerName;
        private Infragistics.Win.Misc.UltraLabel ulAntragstellerName;
        /// <summary>
        /// Bottom control of ueg1. The difference between its Bottom at construction and at Load is
        /// added to ueg1's expanded height.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterEmail;
        private Infragistics.Win.Misc.UltraLabel ulVertreterEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVertreterTelefon;
        private Infragistics.Win.Misc.UltraLabel ulVertreterTelefon;
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg2;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg2panel;
        private System.Windows.Forms.TableLayoutPanel tlpg2;
        /// <summary>
        /// Bottom control recorded for ueg2.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVorhaben;
        private Infragistics.Win.Misc.UltraLabel labVorhaben;
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg3;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg3panel;
        private System.Windows.Forms.TableLayoutPanel tlpg3;
        /// <summary>
        /// Bottom control recorded for ueg3.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckVerwaltungsgemeinschaft;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckVerwaltungsgemeinschaft;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckGemeindeteil;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckGemeindeteil;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckStrasse;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckGemeinde;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckGemeinde;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckFlurnr;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckFlurnr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckGemarkung;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckGemarkung;
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg4;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg4panel;
        private System.Windows.Forms.TableLayoutPanel tlpg4;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserTelefon;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserPLZ;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserStrasse;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserName;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserName;
        /// <summary>
        /// This editor and the other ucVerfasserAbs check editors are turned into "J" when checked
        /// and "N" otherwise by UbOK_Click, so an unchecked box stores "N", not null.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs9;
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs6Bis8;
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs4;
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs3;
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs2Nr2;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserEmail;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserEmail;
        private Infragistics.Win.UltraWinEditors.UltraOptionSet usVerfasserBauvorlageberechtigt;
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserAbs2Nr1;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserBerechtigter;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserBerechtigter;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserBundesland;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserBundesland;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserLandNiederlassung;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserLandNiederlassung;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserBerufsbezeichnung;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserBerufsbezeichnung;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserLand;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserLand;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVerfasserArchitektennr;
        private Infragistics.Win.Misc.UltraLabel ulVerfasserArchitektennr;
        /// <summary>
        /// Serves twice: its J/N value goes to VerfasserBesitzstaendler on OK, and it is the bottom
        /// control for ueg4's height correction.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraCheckEditor ucVerfasserBesitzsstaendler;
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg5;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg5panel;
        private System.Windows.Forms.TableLayoutPanel tlpg5;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitName;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitName;
        private System.Windows.Forms.FlowLayoutPanel flpErstellerSicherheitButtons;
        private Infragistics.Win.Misc.UltraButton ubErstellerSicherheitVerfasser;
        private Infragistics.Win.Misc.UltraButton ubErstellerSicherheitVertreter;
        /// <summary>
        /// Bottom control recorded for ueg5.
        /// </summary>
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitBeruf;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitBeruf;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitLand;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitLand;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitArchitektennr;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitArchitektennr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitEmail;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitTelefon;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitPLZ;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerSicherheitStrasse;
        private Infragistics.Win.Misc.UltraLabel ulErstellerSicherheitStrasse;
        /// <summary>
        /// Its height is measured to utSachverstSicherheitBeruf. None of the copy handlers below
        /// write the SachverstSicherheit properties.
        /// </summary>
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg51;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg51panel;
        private System.Windows.Forms.TableLayoutPanel tlpg51;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitBeruf;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitBeruf;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitLand;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitLand;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitArchitektennr;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitArchitektennr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitEmail;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitTelefon;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitPLZ;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitStrasse;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstSicherheitName;
        private Infragistics.Win.Misc.UltraLabel ulSachverstSicherheitName;
        /// <summary>
        /// Its height is measured to utSachverstBrandBeruf. As with ueg51, no copy handler below
        /// targets its properties.
        /// </summary>
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg61;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg61panel;
        private System.Windows.Forms.TableLayoutPanel tplg61;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandBeruf;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandBeruf;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandLand;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandLand;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandArchitektennr;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandArchitektennr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandEmail;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandTelefon;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandPLZ;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandStrasse;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSachverstBrandName;
        private Infragistics.Win.Misc.UltraLabel ulSachverstBrandName;
        /// <summary>
        /// Its height is measured to utErstellerBrandschutzBeruf.
        /// </summary>
        private Infragistics.Win.Misc.UltraExpandableGroupBox ueg6;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel ueg6panel;
        private System.Windows.Forms.TableLayoutPanel tlpg6;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzBeruf;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzBeruf;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzLand;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzLand;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzArchitektennr;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzArchitektennr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzEmail;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzEmail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzTelefon;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzTelefon;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzPLZ;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzStrasse;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utErstellerBrandschutzName;
        private Infragistics.Win.Misc.UltraLabel ulErstellerBrandschutzName;
        private System.Windows.Forms.FlowLayoutPanel flpErstellerBrandschutzButtons;
        private Infragistics.Win.Misc.UltraButton ubErstellerBrandschutzVerfasser;
        private Infragistics.Win.Misc.UltraButton ubErstellerBrandschutzVertreter;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBaugrundstueckPLZ;
        private Infragistics.Win.Misc.UltraLabel ulBaugrundstueckOrt;

        /// <summary>
        /// InitializeComponent must run first, because the dictionary captures the designer-created
        /// boxes and controls. The Bottom snapshot is then taken from the designer layout, before
        /// Load and SetupBinding have run.
        /// </summary>
        public fBaudaten(IDb db, Mandant bauvorhaben)
        {
            InitializeComponent();
            _db = db;
            _bauvorhaben = bauvorhaben;
            // This pairing decides where each box's content is taken to end. If a control is
            // placed below the listed one, that control's movement is not counted in the height
            // correction.
            _expandableGroups = new Dictionary<UltraExpandableGroupBox, ExpandableGroupData>
            {
                {ueg1, new ExpandableGroupData {BottomControl = utVertreterEmail}},
                {ueg2, new ExpandableGroupData {BottomControl = utVorhaben}},
                {ueg3, new ExpandableGroupData {BottomControl = utBaugrundstueckVerwaltungsgemeinschaft}},
                {ueg4, new ExpandableGroupData {BottomControl = ucVerfasserBesitzsstaendler}},
                {ueg5, new ExpandableGroupData {BottomControl = utErstellerSicherheitBeruf}},
                {ueg51, new ExpandableGroupData {BottomControl = utSachverstSicherheitBeruf}},
                {ueg6, new ExpandableGroupData {BottomControl = utErstellerBrandschutzBeruf}},
                {ueg61, new ExpandableGroupData {BottomControl = utSachverstBrandBeruf}}
            };
            // Snapshot pass. For example, a control ending at 250 here is stored as 250 and
            // compared against its Bottom in Load.
            foreach (var ed in _expandableGroups.Values)
            {
                ed.Bottom = ed.BottomControl.Bottom;
            }
        }

        /// <summary>
        /// Re-entrancy flag for Ueg_ExpandedStateChanged. It is set while other boxes are being
        /// collapsed, so any ExpandedStateChanged those assignments raise into the handler returns
        /// at once instead of starting another collapse pass.
        /// </summary>
        private bool _inExpanding;
        /// <summary>
        /// Order matters. SetupBinding runs before the size correction, so any layout change it
        /// causes in the bottom controls becomes part of the measured shift.
        /// CalculateSizeAndScrolling(false) runs last, on the corrected sizes.
        /// </summary>
        private void FBaudaten_Load(object sender, EventArgs e)
        {
            SetupBinding();
            foreach (var expandableGroup in _expandableGroups)
            {
                // New height is the old ExpandedSize height minus the recorded Bottom plus the
                // current Bottom, and the width is kept. Example: height 300, recorded Bottom 250
                // and current Bottom 280 give 300 − 250 + 280 = 330; a control that moved up to
                // 230 gives 280. The snapshot is never refreshed, so running this again would add
                // the same shift a second time.
                expandableGroup.Key.ExpandedSize = new System.Drawing.Size(expandableGroup.Key.ExpandedSize.Width, expandableGroup.Key.ExpandedSize.Height - expandableGroup.Value.Bottom + expandableGroup.Value.BottomControl.Bottom);
            }

            // Called once, with false, after all boxes have been resized. The expand handler calls
            // it with true.
            CalculateSizeAndScrolling(false);
        }

        /// <summary>
        /// Accordion behaviour: the box that raised the event keeps its new state, and every other
        /// registered box is set to collapsed. If the sender was just collapsed, all boxes end up
        /// collapsed; if it was expanded, it is the only open one.
        /// </summary>
        private void Ueg_ExpandedStateChanged(object sender, EventArgs e)
        {
            // This is a nested call from one of the Expanded = false assignments below. Returning
            // here leaves the outer loop as the only one deciding states.
            if (_inExpanding)
            {
                return;
            }
            _inExpanding = true;
            // sender is compared with Equals against each key, so the box that raised the event is
            // skipped. A sender that is not among the keys leaves every box collapsed.
            foreach (var expandableGroup in _expandableGroups.Keys.Where(x => !x.Equals(sender)))
            {
                expandableGroup.Expanded = false;
            }

            // Layout is recalculated once, after all the collapses rather than once per box. The
            // flag is cleared only after that.
            CalculateSizeAndScrolling(true);
            _inExpanding = false;
        }

        /// <summary>
        /// Only the date editor and the check editors are copied into the model here; this method
        /// writes no text fields. SaveMandant then persists the model, and only when it returns
        /// does the dialog report OK and close, so an exception from SaveMandant skips both steps.
        /// </summary>
        private void UbOK_Click(object sender, EventArgs e)
        {
            // An empty editor (Value null) stores null. Otherwise the date part is formatted with
            // ToShortDateString, which follows the current culture, so the layout of the stored
            // text depends on the machine's regional settings.
            _bauvorhaben.BearbeitungsDatum = udtBearbeitung.Value != null ? udtBearbeitung.DateTime.ToShortDateString() : null;
            // Checked true gives "J"; any other state gives "N". The six lines below use the same
            // mapping.
            _bauvorhaben.VerfasserAbs2Nr1 = ucVerfasserAbs2Nr1.Checked ? "J" : "N";
            _bauvorhaben.VerfasserAbs2Nr2 = ucVerfasserAbs2Nr2.Checked ? "J" : "N";
            _bauvorhaben.VerfasserAbs3 = ucVerfasserAbs3.Checked ? "J" : "N";
            _bauvorhaben.VerfasserAbs4 = ucVerfasserAbs4.Checked ? "J" : "N";
            _bauvorhaben.VerfasserAbs6Bis8 = ucVerfasserAbs6Bis8.Checked ? "J" : "N";
            _bauvorhaben.VerfasserAbs9 = ucVerfasserAbs9.Checked ? "J" : "N";
            _bauvorhaben.VerfasserBesitzstaendler = ucVerfasserBesitzsstaendler.Checked ? "J" : "N";
            _db.SaveMandant(_bauvorhaben);
            // DialogResult is set before Close, so a caller using ShowDialog receives OK.
            this.DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        /// Copies nine Vertreter properties into the Standsicherheit creator properties, reading
        /// the model rather than the editors. Architect number, Land and Berufsbezeichnung are not
        /// part of this copy, so those creator properties keep whatever they held before.
        /// </summary>
        private void UbErstellerSicherheitVertreter_Click(object sender, EventArgs e)
        {
            _bauvorhaben.ErstellerStandsicherheitName = _bauvorhaben.VertreterName;
            _bauvorhaben.ErstellerStandsicherheitVorname = _bauvorhaben.VertreterVorname;
            _bauvorhaben.ErstellerStandsicherheitStrasse = _bauvorhaben.VertreterStrasse;
            _bauvorhaben.ErstellerStandsicherheitHausnummer = _bauvorhaben.VertreterHausnummer;
            _bauvorhaben.ErstellerStandsicherheitPLZ = _bauvorhaben.VertreterPLZ;
            _bauvorhaben.ErstellerStandsicherheitOrt = _bauvorhaben.VertreterOrt;
            _bauvorhaben.ErstellerStandsicherheitTelefon = _bauvorhaben.VertreterTelefon;
            _bauvorhaben.ErstellerStandsicherheitFax = _bauvorhaben.VertreterFax;
            _bauvorhaben.ErstellerStandsicherheitMail = _bauvorhaben.VertreterMail;
            // The editors are not written directly in this handler. RefreshBindings(this) is the
            // only step after the model change.
            RefreshBindings(this);
        }

        /// <summary>
        /// Same target as the Vertreter copy, but with twelve Verfasser properties, including
        /// ArchitektenNummer, Land and Berufsbezeichnung. Every property the Vertreter copy leaves
        /// untouched is overwritten here, and a null source value overwrites the target with null.
        /// </summary>
        private void UbErstellerSicherheitVerfasser_Click(object sender, EventArgs e)
        {
            _bauvorhaben.ErstellerStandsicherheitName = _bauvorhaben.VerfasserName;
            _bauvorhaben.ErstellerStandsicherheitVorname = _bauvorhaben.VerfasserVorname;
            _bauvorhaben.ErstellerStandsicherheitStrasse = _bauvorhaben.VerfasserStrasse;
            _bauvorhaben.ErstellerStandsicherheitHausnummer = _bauvorhaben.VerfasserHausnummer;
            _bauvorhaben.ErstellerStandsicherheitPLZ = _bauvorhaben.VerfasserPLZ;
            _bauvorhaben.ErstellerStandsicherheitOrt = _bauvorhaben.VerfasserOrt;
            _bauvorhaben.ErstellerStandsicherheitTelefon = _bauvorhaben.VerfasserTelefon;
            _bauvorhaben.ErstellerStandsicherheitFax = _bauvorhaben.VerfasserFax;
            _bauvorhaben.ErstellerStandsicherheitMail = _bauvorhaben.VerfasserMail;
            _bauvorhaben.ErstellerStandsicherheitArchitektenNummer = _bauvorhaben.VerfasserArchitektenNummer;
            _bauvorhaben.ErstellerStandsicherheitLand = _bauvorhaben.VerfasserLand;
            _bauvorhaben.ErstellerStandsicherheitBerufsbezeichnung = _bauvorhaben.VerfasserBerufsbezeichnung;
            RefreshBindings(this);
        }

        /// <summary>
        /// Brandschutz counterpart of UbErstellerSicherheitVertreter_Click. It copies the same nine
        /// Vertreter properties into the ErstellerBrandschutz properties, so the Brandschutz
        /// architect number, Land and Berufsbezeichnung keep their previous values.
        /// </summary>
        private void UbErstellerBrandschutzVertreter_Click(object sender, EventArgs e)
        {
            _bauvorhaben.ErstellerBrandschutzName = _bauvorhaben.VertreterName;
            _bauvorhaben.ErstellerBrandschutzVorname = _bauvorhaben.VertreterVorname;
            _bauvorhaben.ErstellerBrandschutzStrasse = _bauvorhaben.VertreterStrasse;
            _bauvorhaben.ErstellerBrandschutzHausnummer = _bauvorhaben.VertreterHausnummer;
            _bauvorhaben.ErstellerBrandschutzPLZ = _bauvorhaben.VertreterPLZ;
            _bauvorhaben.ErstellerBrandschutzOrt = _bauvorhaben.VertreterOrt;
            _bauvorhaben.ErstellerBrandschutzTelefon = _bauvorhaben.VertreterTelefon;
            _bauvorhaben.ErstellerBrandschutzFax = _bauvorhaben.VertreterFax;
            _bauvorhaben.ErstellerBrandschutzMail = _bauvorhaben.VertreterMail;
            RefreshBindings(this);
        }

        /// <summary>
        /// Brandschutz counterpart of the Verfasser copy, with all twelve properties. Because the
        /// source is the model, values a user has typed into Verfasser editors arrive here only if
        /// they have already reached _bauvorhaben.
        /// </summary>
        private void UbErstellerBrandschutzVerfasser_Click(object sender, EventArgs e)
        {
            _bauvorhaben.ErstellerBrandschutzName = _bauvorhaben.VerfasserName;
            _bauvorhaben.ErstellerBrandschutzVorname = _bauvorhaben.VerfasserVorname;
            _bauvorhaben.ErstellerBrandschutzStrasse = _bauvorhaben.VerfasserStrasse;
            _bauvorhaben.ErstellerBrandschutzHausnummer = _bauvorhaben.VerfasserHausnummer;
            _bauvorhaben.ErstellerBrandschutzPLZ = _bauvorhaben.VerfasserPLZ;
            _bauvorhaben.ErstellerBrandschutzOrt = _bauvorhaben.VerfasserOrt;
            _bauvorhaben.ErstellerBrandschutzTelefon = _bauvorhaben.VerfasserTelefon;
            _bauvorhaben.ErstellerBrandschutzFax = _bauvorhaben.VerfasserFax;
            _bauvorhaben.ErstellerBrandschutzMail = _bauvorhaben.VerfasserMail;
            _bauvorhaben.ErstellerBrandschutzArchitektenNummer = _bauvorhaben.VerfasserArchitektenNummer;
            _bauvorhaben.ErstellerBrandschutzLand = _bauvorhaben.VerfasserLand;
            _bauvorhaben.ErstellerBrandschutzBerufsbezeichnung = _bauvorhaben.VerfasserBerufsbezeichnung;
            // Called last, as in the other three copy handlers, after all assignments to
            // _bauvorhaben are complete.
            RefreshBindings(this);
        }
    }
}
