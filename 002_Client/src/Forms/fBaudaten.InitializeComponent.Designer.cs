using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;

namespace Client.Forms
{
    partial class fBaudaten : global::Client.Forms.fNormetorBase
    {

        #region Windows Form-Generierung
        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance6 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance7 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance8 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance9 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance10 = new Infragistics.Win.Appearance();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.ueg61 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg61panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tplg61 = new System.Windows.Forms.TableLayoutPanel();
            this.utSachverstBrandBeruf = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandBeruf = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandLand = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandLand = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandArchitektennr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandArchitektennr = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstBrandTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstBrandPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstBrandStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstBrandVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstBrandName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstBrandName = new Infragistics.Win.Misc.UltraLabel();
            this.ueg6 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg6panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg6 = new System.Windows.Forms.TableLayoutPanel();
            this.utErstellerBrandschutzBeruf = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzBeruf = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzLand = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzLand = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzArchitektennr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzArchitektennr = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerBrandschutzTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerBrandschutzPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerBrandschutzStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerBrandschutzVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerBrandschutzName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerBrandschutzName = new Infragistics.Win.Misc.UltraLabel();
            this.flpErstellerBrandschutzButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubErstellerBrandschutzVerfasser = new Infragistics.Win.Misc.UltraButton();
            this.ubErstellerBrandschutzVertreter = new Infragistics.Win.Misc.UltraButton();
            this.utAn = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAn = new Infragistics.Win.Misc.UltraLabel();
            this.utGemeinde = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulGemeinde = new Infragistics.Win.Misc.UltraLabel();
            this.ultraLabel1 = new Infragistics.Win.Misc.UltraLabel();
            this.utMail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulMail = new Infragistics.Win.Misc.UltraLabel();
            this.utFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utVerantwortlicher = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerantwortlicher = new Infragistics.Win.Misc.UltraLabel();
            this.utName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulName = new Infragistics.Win.Misc.UltraLabel();
            this.flpButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.udtBearbeitung = new Infragistics.Win.UltraWinEditors.UltraDateTimeEditor();
            this.ueg1 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg1panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg1 = new System.Windows.Forms.TableLayoutPanel();
            this.utVertreterEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVertreterEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utVertreterFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVertreterTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVertreterTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utVertreterOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVertreterPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVertreterPLZOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utVertreterHausnummer = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVertreterStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVertreterStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utVertreterVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVertreterName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVertreterName = new Infragistics.Win.Misc.UltraLabel();
            this.ulVertreter = new Infragistics.Win.Misc.UltraLabel();
            this.utAntragstellerEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAntragstellerEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utAntragstellerFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utAntragstellerTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAntragstellerTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utAntragstellerOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utAntragstellerPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAntragstellerPLZOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utAntragstellerHausnummer = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utAntragstellerStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAntragstellerStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utAntragstellerVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utAntragstellerName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulAntragstellerName = new Infragistics.Win.Misc.UltraLabel();
            this.ueg2 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg2panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg2 = new System.Windows.Forms.TableLayoutPanel();
            this.utVorhaben = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.labVorhaben = new Infragistics.Win.Misc.UltraLabel();
            this.ueg3 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg3panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg3 = new System.Windows.Forms.TableLayoutPanel();
            this.utBaugrundstueckOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utBaugrundstueckPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckVerwaltungsgemeinschaft = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckVerwaltungsgemeinschaft = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckGemeindeteil = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckGemeindeteil = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utBaugrundstueckStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckGemeinde = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckGemeinde = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckFlurnr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckFlurnr = new Infragistics.Win.Misc.UltraLabel();
            this.utBaugrundstueckGemarkung = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBaugrundstueckGemarkung = new Infragistics.Win.Misc.UltraLabel();
            this.ueg4 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg4panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg4 = new System.Windows.Forms.TableLayoutPanel();
            this.utVerfasserBerechtigter = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserBerechtigter = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserBundesland = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserBundesland = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserLandNiederlassung = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserLandNiederlassung = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserBerufsbezeichnung = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserBerufsbezeichnung = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserLand = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserLand = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserArchitektennr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserArchitektennr = new Infragistics.Win.Misc.UltraLabel();
            this.ucVerfasserAbs9 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ucVerfasserAbs6Bis8 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ucVerfasserAbs4 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ucVerfasserAbs3 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ucVerfasserAbs2Nr2 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.utVerfasserEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVerfasserTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVerfasserPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVerfasserStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utVerfasserVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utVerfasserName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVerfasserName = new Infragistics.Win.Misc.UltraLabel();
            this.usVerfasserBauvorlageberechtigt = new Infragistics.Win.UltraWinEditors.UltraOptionSet();
            this.ucVerfasserAbs2Nr1 = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ucVerfasserBesitzsstaendler = new Infragistics.Win.UltraWinEditors.UltraCheckEditor();
            this.ueg5 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg5panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg5 = new System.Windows.Forms.TableLayoutPanel();
            this.utErstellerSicherheitBeruf = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitBeruf = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitLand = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitLand = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitArchitektennr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitArchitektennr = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerSicherheitTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerSicherheitPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerSicherheitStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utErstellerSicherheitVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utErstellerSicherheitName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulErstellerSicherheitName = new Infragistics.Win.Misc.UltraLabel();
            this.flpErstellerSicherheitButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubErstellerSicherheitVerfasser = new Infragistics.Win.Misc.UltraButton();
            this.ubErstellerSicherheitVertreter = new Infragistics.Win.Misc.UltraButton();
            this.ueg51 = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.ueg51panel = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.tlpg51 = new System.Windows.Forms.TableLayoutPanel();
            this.utSachverstSicherheitBeruf = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitBeruf = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitLand = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitLand = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitArchitektennr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitArchitektennr = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitEmail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitEmail = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstSicherheitTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstSicherheitPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstSicherheitStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utSachverstSicherheitVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utSachverstSicherheitName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSachverstSicherheitName = new Infragistics.Win.Misc.UltraLabel();
            this.tlpMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ueg61)).BeginInit();
            this.ueg61.SuspendLayout();
            this.ueg61panel.SuspendLayout();
            this.tplg61.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandBeruf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandLand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandArchitektennr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstBrandName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg6)).BeginInit();
            this.ueg6.SuspendLayout();
            this.ueg6panel.SuspendLayout();
            this.tlpg6.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzBeruf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzLand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzArchitektennr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerBrandschutzName)).BeginInit();
            this.flpErstellerBrandschutzButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utAn)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utGemeinde)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utMail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerantwortlicher)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utName)).BeginInit();
            this.flpButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.udtBearbeitung)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg1)).BeginInit();
            this.ueg1.SuspendLayout();
            this.ueg1panel.SuspendLayout();
            this.tlpg1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterHausnummer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVertreterName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerHausnummer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utAntragstellerName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg2)).BeginInit();
            this.ueg2.SuspendLayout();
            this.ueg2panel.SuspendLayout();
            this.tlpg2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utVorhaben)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg3)).BeginInit();
            this.ueg3.SuspendLayout();
            this.ueg3panel.SuspendLayout();
            this.tlpg3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckVerwaltungsgemeinschaft)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckGemeindeteil)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckGemeinde)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckFlurnr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBaugrundstueckGemarkung)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg4)).BeginInit();
            this.ueg4.SuspendLayout();
            this.ueg4panel.SuspendLayout();
            this.tlpg4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserBerechtigter)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserBundesland)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserLandNiederlassung)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserBerufsbezeichnung)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserLand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserArchitektennr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs6Bis8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs2Nr2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVerfasserName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.usVerfasserBauvorlageberechtigt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserAbs2Nr1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucVerfasserBesitzsstaendler)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ueg5)).BeginInit();
            this.ueg5.SuspendLayout();
            this.ueg5panel.SuspendLayout();
            this.tlpg5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitBeruf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitLand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitArchitektennr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utErstellerSicherheitName)).BeginInit();
            this.flpErstellerSicherheitButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ueg51)).BeginInit();
            this.ueg51.SuspendLayout();
            this.ueg51panel.SuspendLayout();
            this.tlpg51.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitBeruf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitLand)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitArchitektennr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSachverstSicherheitName)).BeginInit();
            this.SuspendLayout();
            // 
            // tlpMain
            // 
            this.tlpMain.ColumnCount = 5;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpMain.Controls.Add(this.ueg61, 0, 19);
            this.tlpMain.Controls.Add(this.ueg6, 0, 18);
            this.tlpMain.Controls.Add(this.utAn, 1, 10);
            this.tlpMain.Controls.Add(this.ulAn, 0, 10);
            this.tlpMain.Controls.Add(this.utGemeinde, 1, 9);
            this.tlpMain.Controls.Add(this.ulGemeinde, 0, 9);
            this.tlpMain.Controls.Add(this.ultraLabel1, 0, 7);
            this.tlpMain.Controls.Add(this.utMail, 1, 5);
            this.tlpMain.Controls.Add(this.ulMail, 0, 5);
            this.tlpMain.Controls.Add(this.utFax, 3, 4);
            this.tlpMain.Controls.Add(this.utTelefon, 1, 4);
            this.tlpMain.Controls.Add(this.ulTelefon, 0, 4);
            this.tlpMain.Controls.Add(this.utOrt, 2, 3);
            this.tlpMain.Controls.Add(this.utPLZ, 1, 3);
            this.tlpMain.Controls.Add(this.ulOrt, 0, 3);
            this.tlpMain.Controls.Add(this.utHsNr, 4, 2);
            this.tlpMain.Controls.Add(this.utStrasse, 1, 2);
            this.tlpMain.Controls.Add(this.ulStrasse, 0, 2);
            this.tlpMain.Controls.Add(this.utVerantwortlicher, 1, 1);
            this.tlpMain.Controls.Add(this.ulVerantwortlicher, 0, 1);
            this.tlpMain.Controls.Add(this.utName, 1, 0);
            this.tlpMain.Controls.Add(this.ulName, 0, 0);
            this.tlpMain.Controls.Add(this.flpButtons, 0, 20);
            this.tlpMain.Controls.Add(this.udtBearbeitung, 1, 7);
            this.tlpMain.Controls.Add(this.ueg1, 0, 12);
            this.tlpMain.Controls.Add(this.ueg2, 0, 13);
            this.tlpMain.Controls.Add(this.ueg3, 0, 14);
            this.tlpMain.Controls.Add(this.ueg4, 0, 15);
            this.tlpMain.Controls.Add(this.ueg5, 0, 16);
            this.tlpMain.Controls.Add(this.ueg51, 0, 17);
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(0, 0);
            this.tlpMain.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.Padding = new System.Windows.Forms.Padding(6);
            this.tlpMain.RowCount = 21;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tlpMain.Size = new System.Drawing.Size(536, 873);
            this.tlpMain.TabIndex = 0;
            // 
            // ueg61
            // 
            appearance1.FontData.BoldAsString = "True";
            this.ueg61.Appearance = appearance1;
            this.tlpMain.SetColumnSpan(this.ueg61, 5);
            this.ueg61.Controls.Add(this.ueg61panel);
            this.ueg61.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ueg61.Expanded = false;
            this.ueg61.ExpandedSize = new System.Drawing.Size(518, 233);
            this.ueg61.Location = new System.Drawing.Point(9, 477);
            this.ueg61.Name = "ueg61";
            this.ueg61.Size = new System.Drawing.Size(518, 21);
            this.ueg61.TabIndex = 69;
            this.ueg61.Text = "6.1 Prüfsachverständiger für Bra&ndschutz";
            this.ueg61.ExpandedStateChanged += new System.EventHandler(this.Ueg_ExpandedStateChanged);
            // 
            // ueg61panel
            // 
            this.ueg61panel.Controls.Add(this.tplg61);
            this.ueg61panel.Location = new System.Drawing.Point(-10000, -10000);
            this.ueg61panel.Name = "ueg61panel";
            this.ueg61panel.Padding = new System.Windows.Forms.Padding(3, 3, 3, 3);
            this.ueg61panel.Size = new System.Drawing.Size(512, 211);
            this.ueg61panel.TabIndex = 0;
            this.ueg61panel.Visible = false;
            // 
            // tplg61
            // 
            this.tplg61.ColumnCount = 5;
            this.tplg61.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tplg61.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tplg61.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tplg61.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tplg61.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tplg61.Controls.Add(this.utSachverstBrandBeruf, 1, 7);
            this.tplg61.Controls.Add(this.ulSachverstBrandBeruf, 0, 7);
            this.tplg61.Controls.Add(this.utSachverstBrandLand, 1, 6);
            this.tplg61.Controls.Add(this.ulSachverstBrandLand, 0, 6);
            this.tplg61.Controls.Add(this.utSachverstBrandArchitektennr, 1, 5);
            this.tplg61.Controls.Add(this.ulSachverstBrandArchitektennr, 0, 5);
            this.tplg61.Controls.Add(this.utSachverstBrandEmail, 1, 4);
            this.tplg61.Controls.Add(this.ulSachverstBrandEmail, 0, 4);
            this.tplg61.Controls.Add(this.utSachverstBrandFax, 3, 3);
            this.tplg61.Controls.Add(this.utSachverstBrandTelefon, 1, 3);
            this.tplg61.Controls.Add(this.ulSachverstBrandTelefon, 0, 3);
            this.tplg61.Controls.Add(this.utSachverstBrandOrt, 2, 2);
            this.tplg61.Controls.Add(this.utSachverstBrandPLZ, 1, 2);
            this.tplg61.Controls.Add(this.ulSachverstBrandOrt, 0, 2);
            this.tplg61.Controls.Add(this.utSachverstBrandHsNr, 4, 1);
            this.tplg61.Controls.Add(this.utSachverstBrandStrasse, 1, 1);
            this.tplg61.Controls.Add(this.ulSachverstBrandStrasse, 0, 1);
            this.tplg61.Controls.Add(this.utSachverstBrandVorname, 3, 0);
            this.tplg61.Controls.Add(this.utSachverstBrandName, 1, 0);
            this.tplg61.Controls.Add(this.ulSachverstBrandName, 0, 0);
            this.tplg61.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tplg61.Location = new System.Drawing.Point(3, 3);
            this.tplg61.Name = "tplg61";
            this.tplg61.RowCount = 9;
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tplg61.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tplg61.Size = new System.Drawing.Size(506, 205);
            this.tplg61.TabIndex = 0;
            // 
            // utSachverstBrandBeruf
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandBeruf, 4);
            this.utSachverstBrandBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandBeruf.Location = new System.Drawing.Point(146, 177);
            this.utSachverstBrandBeruf.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandBeruf.MaxLength = 255;
            this.utSachverstBrandBeruf.Name = "utSachverstBrandBeruf";
            this.utSachverstBrandBeruf.Size = new System.Drawing.Size(358, 21);
            this.utSachverstBrandBeruf.TabIndex = 90;
            // 
            // ulSachverstBrandBeruf
            // 
            appearance2.TextVAlignAsString = "Middle";
            this.ulSachverstBrandBeruf.Appearance = appearance2;
            this.ulSachverstBrandBeruf.AutoSize = true;
            this.ulSachverstBrandBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandBeruf.Location = new System.Drawing.Point(2, 177);
            this.ulSachverstBrandBeruf.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandBeruf.Name = "ulSachverstBrandBeruf";
            this.ulSachverstBrandBeruf.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandBeruf.TabIndex = 89;
            this.ulSachverstBrandBeruf.Text = "Ber&ufsbezeichnung";
            // 
            // utSachverstBrandLand
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandLand, 4);
            this.utSachverstBrandLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandLand.Location = new System.Drawing.Point(146, 152);
            this.utSachverstBrandLand.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandLand.MaxLength = 255;
            this.utSachverstBrandLand.Name = "utSachverstBrandLand";
            this.utSachverstBrandLand.Size = new System.Drawing.Size(358, 21);
            this.utSachverstBrandLand.TabIndex = 88;
            // 
            // ulSachverstBrandLand
            // 
            appearance3.TextVAlignAsString = "Middle";
            this.ulSachverstBrandLand.Appearance = appearance3;
            this.ulSachverstBrandLand.AutoSize = true;
            this.ulSachverstBrandLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandLand.Location = new System.Drawing.Point(2, 152);
            this.ulSachverstBrandLand.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandLand.Name = "ulSachverstBrandLand";
            this.ulSachverstBrandLand.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandLand.TabIndex = 87;
            this.ulSachverstBrandLand.Text = "&Land";
            // 
            // utSachverstBrandArchitektennr
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandArchitektennr, 4);
            this.utSachverstBrandArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandArchitektennr.Location = new System.Drawing.Point(146, 127);
            this.utSachverstBrandArchitektennr.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandArchitektennr.MaxLength = 255;
            this.utSachverstBrandArchitektennr.Name = "utSachverstBrandArchitektennr";
            this.utSachverstBrandArchitektennr.Size = new System.Drawing.Size(358, 21);
            this.utSachverstBrandArchitektennr.TabIndex = 86;
            // 
            // ulSachverstBrandArchitektennr
            // 
            appearance4.TextVAlignAsString = "Middle";
            this.ulSachverstBrandArchitektennr.Appearance = appearance4;
            this.ulSachverstBrandArchitektennr.AutoSize = true;
            this.ulSachverstBrandArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandArchitektennr.Location = new System.Drawing.Point(2, 127);
            this.ulSachverstBrandArchitektennr.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandArchitektennr.Name = "ulSachverstBrandArchitektennr";
            this.ulSachverstBrandArchitektennr.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandArchitektennr.TabIndex = 85;
            this.ulSachverstBrandArchitektennr.Text = "Listen-/&Architektennummer";
            // 
            // utSachverstBrandEmail
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandEmail, 4);
            this.utSachverstBrandEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandEmail.Location = new System.Drawing.Point(146, 102);
            this.utSachverstBrandEmail.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandEmail.MaxLength = 100;
            this.utSachverstBrandEmail.Name = "utSachverstBrandEmail";
            this.utSachverstBrandEmail.Size = new System.Drawing.Size(358, 21);
            this.utSachverstBrandEmail.TabIndex = 58;
            // 
            // ulSachverstBrandEmail
            // 
            appearance5.TextVAlignAsString = "Middle";
            this.ulSachverstBrandEmail.Appearance = appearance5;
            this.ulSachverstBrandEmail.AutoSize = true;
            this.ulSachverstBrandEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandEmail.Location = new System.Drawing.Point(2, 102);
            this.ulSachverstBrandEmail.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandEmail.Name = "ulSachverstBrandEmail";
            this.ulSachverstBrandEmail.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandEmail.TabIndex = 57;
            this.ulSachverstBrandEmail.Text = "&Email";
            // 
            // utSachverstBrandFax
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandFax, 2);
            this.utSachverstBrandFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandFax.Location = new System.Drawing.Point(326, 77);
            this.utSachverstBrandFax.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandFax.MaxLength = 30;
            this.utSachverstBrandFax.Name = "utSachverstBrandFax";
            this.utSachverstBrandFax.Size = new System.Drawing.Size(178, 21);
            this.utSachverstBrandFax.TabIndex = 56;
            // 
            // utSachverstBrandTelefon
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandTelefon, 2);
            this.utSachverstBrandTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandTelefon.Location = new System.Drawing.Point(146, 77);
            this.utSachverstBrandTelefon.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandTelefon.MaxLength = 30;
            this.utSachverstBrandTelefon.Name = "utSachverstBrandTelefon";
            this.utSachverstBrandTelefon.Size = new System.Drawing.Size(176, 21);
            this.utSachverstBrandTelefon.TabIndex = 55;
            // 
            // ulSachverstBrandTelefon
            // 
            appearance6.TextVAlignAsString = "Middle";
            this.ulSachverstBrandTelefon.Appearance = appearance6;
            this.ulSachverstBrandTelefon.AutoSize = true;
            this.ulSachverstBrandTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandTelefon.Location = new System.Drawing.Point(2, 77);
            this.ulSachverstBrandTelefon.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandTelefon.Name = "ulSachverstBrandTelefon";
            this.ulSachverstBrandTelefon.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandTelefon.TabIndex = 54;
            this.ulSachverstBrandTelefon.Text = "&Telefon/Fax";
            // 
            // utSachverstBrandOrt
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandOrt, 3);
            this.utSachverstBrandOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandOrt.Location = new System.Drawing.Point(254, 52);
            this.utSachverstBrandOrt.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandOrt.MaxLength = 50;
            this.utSachverstBrandOrt.Name = "utSachverstBrandOrt";
            this.utSachverstBrandOrt.Size = new System.Drawing.Size(250, 21);
            this.utSachverstBrandOrt.TabIndex = 53;
            // 
            // utSachverstBrandPLZ
            // 
            this.utSachverstBrandPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandPLZ.Location = new System.Drawing.Point(146, 52);
            this.utSachverstBrandPLZ.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandPLZ.MaxLength = 5;
            this.utSachverstBrandPLZ.Name = "utSachverstBrandPLZ";
            this.utSachverstBrandPLZ.Size = new System.Drawing.Size(104, 21);
            this.utSachverstBrandPLZ.TabIndex = 52;
            // 
            // ulSachverstBrandOrt
            // 
            appearance7.TextVAlignAsString = "Middle";
            this.ulSachverstBrandOrt.Appearance = appearance7;
            this.ulSachverstBrandOrt.AutoSize = true;
            this.ulSachverstBrandOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandOrt.Location = new System.Drawing.Point(2, 52);
            this.ulSachverstBrandOrt.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandOrt.Name = "ulSachverstBrandOrt";
            this.ulSachverstBrandOrt.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandOrt.TabIndex = 51;
            this.ulSachverstBrandOrt.Text = "PLZ/&Ort";
            // 
            // utSachverstBrandHsNr
            // 
            this.utSachverstBrandHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandHsNr.Location = new System.Drawing.Point(434, 27);
            this.utSachverstBrandHsNr.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandHsNr.MaxLength = 5;
            this.utSachverstBrandHsNr.Name = "utSachverstBrandHsNr";
            this.utSachverstBrandHsNr.Size = new System.Drawing.Size(70, 21);
            this.utSachverstBrandHsNr.TabIndex = 50;
            // 
            // utSachverstBrandStrasse
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandStrasse, 3);
            this.utSachverstBrandStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandStrasse.Location = new System.Drawing.Point(146, 27);
            this.utSachverstBrandStrasse.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandStrasse.MaxLength = 50;
            this.utSachverstBrandStrasse.Name = "utSachverstBrandStrasse";
            this.utSachverstBrandStrasse.Size = new System.Drawing.Size(284, 21);
            this.utSachverstBrandStrasse.TabIndex = 49;
            // 
            // ulSachverstBrandStrasse
            // 
            appearance8.TextVAlignAsString = "Middle";
            this.ulSachverstBrandStrasse.Appearance = appearance8;
            this.ulSachverstBrandStrasse.AutoSize = true;
            this.ulSachverstBrandStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandStrasse.Location = new System.Drawing.Point(2, 27);
            this.ulSachverstBrandStrasse.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandStrasse.Name = "ulSachverstBrandStrasse";
            this.ulSachverstBrandStrasse.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandStrasse.TabIndex = 48;
            this.ulSachverstBrandStrasse.Text = "&Straße/Hausnummer";
            // 
            // utSachverstBrandVorname
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandVorname, 2);
            this.utSachverstBrandVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandVorname.Location = new System.Drawing.Point(326, 2);
            this.utSachverstBrandVorname.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandVorname.MaxLength = 100;
            this.utSachverstBrandVorname.Name = "utSachverstBrandVorname";
            this.utSachverstBrandVorname.Size = new System.Drawing.Size(178, 21);
            this.utSachverstBrandVorname.TabIndex = 47;
            // 
            // utSachverstBrandName
            // 
            this.tplg61.SetColumnSpan(this.utSachverstBrandName, 2);
            this.utSachverstBrandName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstBrandName.Location = new System.Drawing.Point(146, 2);
            this.utSachverstBrandName.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.utSachverstBrandName.MaxLength = 100;
            this.utSachverstBrandName.Name = "utSachverstBrandName";
            this.utSachverstBrandName.Size = new System.Drawing.Size(176, 21);
            this.utSachverstBrandName.TabIndex = 46;
            // 
            // ulSachverstBrandName
            // 
            appearance9.TextVAlignAsString = "Middle";
            this.ulSachverstBrandName.Appearance = appearance9;
            this.ulSachverstBrandName.AutoSize = true;
            this.ulSachverstBrandName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstBrandName.Location = new System.Drawing.Point(2, 2);
            this.ulSachverstBrandName.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.ulSachverstBrandName.Name = "ulSachverstBrandName";
            this.ulSachverstBrandName.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstBrandName.TabIndex = 45;
            this.ulSachverstBrandName.Text = "&Name/Vorname";
            // 
            // ueg6
            // 
            appearance10.FontData.BoldAsString = "True";
            this.ueg6.Appearance = appearance10;
            this.tlpMain.SetColumnSpan(this.ueg6, 5);
            this.ueg6.Controls.Add(this.ueg6panel);
            this.InitializeBrandschutzAntragsteller();
            this.InitializeVorhabenGrundstueckVerfasser();
            this.InitializeStandsicherheit();
            this.EndInitializeComponent();
        }

        #endregion
    }
}
