using System;
using System.Collections.Generic;
using Infragistics.Win;
using Infragistics.Win.UltraWinEditors;
using System.Drawing;
using System.Windows.Forms;

namespace Client.Forms
{
    /// <summary>
    /// <b><u><i>Baudaten</i></u></b><br />
    /// ---------------------------
    /// </summary>
	public partial class fBaudaten : fNormetorBase
	{
        #region Methods

        /// <summary>
        /// Lays out the plan author, proof creator and inspector fields; collapsed group panels
        /// start hidden at -10000,-10000.
        /// </summary>
        private void InitializeStandsicherheit()
        {
            Infragistics.Win.Appearance appearance78 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance79 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance80 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance81 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance82 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance83 = new Infragistics.Win.Appearance();
            Infragistics.Win.ValueListItem valueListItem1 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.ValueListItem valueListItem2 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.Appearance appearance84 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance85 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance86 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance87 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance88 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance89 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance90 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance91 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance92 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance93 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance94 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance95 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance96 = new Infragistics.Win.Appearance();
            this.utVerfasserArchitektennr.MaxLength = 255;
            this.utVerfasserArchitektennr.Name = "utVerfasserArchitektennr";
            this.utVerfasserArchitektennr.Size = new System.Drawing.Size(358, 21);
            this.utVerfasserArchitektennr.TabIndex = 85;
            // 
            // ulVerfasserArchitektennr
            // 
            appearance78.TextVAlignAsString = "Middle";
            this.ulVerfasserArchitektennr.Appearance = appearance78;
            this.ulVerfasserArchitektennr.AutoSize = true;
            this.ulVerfasserArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserArchitektennr.Location = new System.Drawing.Point(2, 211);
            this.ulVerfasserArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserArchitektennr.Name = "ulVerfasserArchitektennr";
            this.ulVerfasserArchitektennr.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserArchitektennr.TabIndex = 84;
            this.ulVerfasserArchitektennr.Text = "Listen-/&Architektennummer";
            // 
            // ucVerfasserAbs9
            // 
            this.ucVerfasserAbs9.AutoSize = true;
            this.ucVerfasserAbs9.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs9.Location = new System.Drawing.Point(435, 189);
            this.ucVerfasserAbs9.Name = "ucVerfasserAbs9";
            this.ucVerfasserAbs9.Size = new System.Drawing.Size(68, 17);
            this.ucVerfasserAbs9.TabIndex = 83;
            this.ucVerfasserAbs9.Text = "Abs. &9";
            this.ucVerfasserAbs9.UseMnemonics = true;
            // 
            // ucVerfasserAbs6Bis8
            // 
            this.ucVerfasserAbs6Bis8.AutoSize = true;
            this.tlpg4.SetColumnSpan(this.ucVerfasserAbs6Bis8, 2);
            this.ucVerfasserAbs6Bis8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs6Bis8.Location = new System.Drawing.Point(255, 189);
            this.ucVerfasserAbs6Bis8.Name = "ucVerfasserAbs6Bis8";
            this.ucVerfasserAbs6Bis8.Size = new System.Drawing.Size(174, 17);
            this.ucVerfasserAbs6Bis8.TabIndex = 82;
            this.ucVerfasserAbs6Bis8.Text = "Abs. &6 - 8";
            this.ucVerfasserAbs6Bis8.UseMnemonics = true;
            // 
            // ucVerfasserAbs4
            // 
            this.ucVerfasserAbs4.AutoSize = true;
            this.ucVerfasserAbs4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs4.Location = new System.Drawing.Point(147, 189);
            this.ucVerfasserAbs4.Name = "ucVerfasserAbs4";
            this.ucVerfasserAbs4.Size = new System.Drawing.Size(102, 17);
            this.ucVerfasserAbs4.TabIndex = 81;
            this.ucVerfasserAbs4.Text = "Abs. &4";
            this.ucVerfasserAbs4.UseMnemonics = true;
            // 
            // ucVerfasserAbs3
            // 
            this.ucVerfasserAbs3.AutoSize = true;
            this.ucVerfasserAbs3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs3.Location = new System.Drawing.Point(435, 166);
            this.ucVerfasserAbs3.Name = "ucVerfasserAbs3";
            this.ucVerfasserAbs3.Size = new System.Drawing.Size(68, 17);
            this.ucVerfasserAbs3.TabIndex = 80;
            this.ucVerfasserAbs3.Text = "Abs. &3";
            this.ucVerfasserAbs3.UseMnemonics = true;
            // 
            // ucVerfasserAbs2Nr2
            // 
            this.ucVerfasserAbs2Nr2.AutoSize = true;
            this.tlpg4.SetColumnSpan(this.ucVerfasserAbs2Nr2, 2);
            this.ucVerfasserAbs2Nr2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs2Nr2.Location = new System.Drawing.Point(255, 166);
            this.ucVerfasserAbs2Nr2.Name = "ucVerfasserAbs2Nr2";
            this.ucVerfasserAbs2Nr2.Size = new System.Drawing.Size(174, 17);
            this.ucVerfasserAbs2Nr2.TabIndex = 79;
            this.ucVerfasserAbs2Nr2.Text = "Abs. 2 Nr. &2";
            this.ucVerfasserAbs2Nr2.UseMnemonics = true;
            // 
            // utVerfasserEmail
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserEmail, 4);
            this.utVerfasserEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserEmail.Location = new System.Drawing.Point(146, 102);
            this.utVerfasserEmail.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserEmail.MaxLength = 50;
            this.utVerfasserEmail.Name = "utVerfasserEmail";
            this.utVerfasserEmail.Size = new System.Drawing.Size(358, 21);
            this.utVerfasserEmail.TabIndex = 76;
            // 
            // ulVerfasserEmail
            // 
            appearance79.TextVAlignAsString = "Middle";
            this.ulVerfasserEmail.Appearance = appearance79;
            this.ulVerfasserEmail.AutoSize = true;
            this.ulVerfasserEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserEmail.Location = new System.Drawing.Point(2, 102);
            this.ulVerfasserEmail.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserEmail.Name = "ulVerfasserEmail";
            this.ulVerfasserEmail.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserEmail.TabIndex = 58;
            this.ulVerfasserEmail.Text = "&Email";
            // 
            // utVerfasserFax
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserFax, 2);
            this.utVerfasserFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserFax.Location = new System.Drawing.Point(326, 77);
            this.utVerfasserFax.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserFax.MaxLength = 30;
            this.utVerfasserFax.Name = "utVerfasserFax";
            this.utVerfasserFax.Size = new System.Drawing.Size(178, 21);
            this.utVerfasserFax.TabIndex = 56;
            // 
            // utVerfasserTelefon
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserTelefon, 2);
            this.utVerfasserTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserTelefon.Location = new System.Drawing.Point(146, 77);
            this.utVerfasserTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserTelefon.MaxLength = 30;
            this.utVerfasserTelefon.Name = "utVerfasserTelefon";
            this.utVerfasserTelefon.Size = new System.Drawing.Size(176, 21);
            this.utVerfasserTelefon.TabIndex = 55;
            // 
            // ulVerfasserTelefon
            // 
            appearance80.TextVAlignAsString = "Middle";
            this.ulVerfasserTelefon.Appearance = appearance80;
            this.ulVerfasserTelefon.AutoSize = true;
            this.ulVerfasserTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserTelefon.Location = new System.Drawing.Point(2, 77);
            this.ulVerfasserTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserTelefon.Name = "ulVerfasserTelefon";
            this.ulVerfasserTelefon.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserTelefon.TabIndex = 54;
            this.ulVerfasserTelefon.Text = "&Telefon/Fax";
            // 
            // utVerfasserOrt
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserOrt, 3);
            this.utVerfasserOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserOrt.Location = new System.Drawing.Point(254, 52);
            this.utVerfasserOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserOrt.MaxLength = 50;
            this.utVerfasserOrt.Name = "utVerfasserOrt";
            this.utVerfasserOrt.Size = new System.Drawing.Size(250, 21);
            this.utVerfasserOrt.TabIndex = 52;
            // 
            // utVerfasserPLZ
            // 
            this.utVerfasserPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserPLZ.Location = new System.Drawing.Point(146, 52);
            this.utVerfasserPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserPLZ.MaxLength = 5;
            this.utVerfasserPLZ.Name = "utVerfasserPLZ";
            this.utVerfasserPLZ.Size = new System.Drawing.Size(104, 21);
            this.utVerfasserPLZ.TabIndex = 51;
            // 
            // ulVerfasserOrt
            // 
            appearance81.TextVAlignAsString = "Middle";
            this.ulVerfasserOrt.Appearance = appearance81;
            this.ulVerfasserOrt.AutoSize = true;
            this.ulVerfasserOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserOrt.Location = new System.Drawing.Point(2, 52);
            this.ulVerfasserOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserOrt.Name = "ulVerfasserOrt";
            this.ulVerfasserOrt.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserOrt.TabIndex = 50;
            this.ulVerfasserOrt.Text = "PLZ/&Ort";
            // 
            // utVerfasserHsNr
            // 
            this.utVerfasserHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserHsNr.Location = new System.Drawing.Point(434, 27);
            this.utVerfasserHsNr.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserHsNr.MaxLength = 5;
            this.utVerfasserHsNr.Name = "utVerfasserHsNr";
            this.utVerfasserHsNr.Size = new System.Drawing.Size(70, 21);
            this.utVerfasserHsNr.TabIndex = 49;
            // 
            // utVerfasserStrasse
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserStrasse, 3);
            this.utVerfasserStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserStrasse.Location = new System.Drawing.Point(146, 27);
            this.utVerfasserStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserStrasse.MaxLength = 50;
            this.utVerfasserStrasse.Name = "utVerfasserStrasse";
            this.utVerfasserStrasse.Size = new System.Drawing.Size(284, 21);
            this.utVerfasserStrasse.TabIndex = 48;
            // 
            // ulVerfasserStrasse
            // 
            appearance82.TextVAlignAsString = "Middle";
            this.ulVerfasserStrasse.Appearance = appearance82;
            this.ulVerfasserStrasse.AutoSize = true;
            this.ulVerfasserStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserStrasse.Location = new System.Drawing.Point(2, 27);
            this.ulVerfasserStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserStrasse.Name = "ulVerfasserStrasse";
            this.ulVerfasserStrasse.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserStrasse.TabIndex = 47;
            this.ulVerfasserStrasse.Text = "&Straße/Hausnummer";
            // 
            // utVerfasserVorname
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserVorname, 2);
            this.utVerfasserVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserVorname.Location = new System.Drawing.Point(326, 2);
            this.utVerfasserVorname.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserVorname.MaxLength = 100;
            this.utVerfasserVorname.Name = "utVerfasserVorname";
            this.utVerfasserVorname.Size = new System.Drawing.Size(178, 21);
            this.utVerfasserVorname.TabIndex = 46;
            // 
            // utVerfasserName
            // 
            this.tlpg4.SetColumnSpan(this.utVerfasserName, 2);
            this.utVerfasserName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerfasserName.Location = new System.Drawing.Point(146, 2);
            this.utVerfasserName.Margin = new System.Windows.Forms.Padding(2);
            this.utVerfasserName.MaxLength = 100;
            this.utVerfasserName.Name = "utVerfasserName";
            this.utVerfasserName.Size = new System.Drawing.Size(176, 21);
            this.utVerfasserName.TabIndex = 45;
            // 
            // ulVerfasserName
            // 
            appearance83.TextVAlignAsString = "Middle";
            this.ulVerfasserName.Appearance = appearance83;
            this.ulVerfasserName.AutoSize = true;
            this.ulVerfasserName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerfasserName.Location = new System.Drawing.Point(2, 2);
            this.ulVerfasserName.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerfasserName.Name = "ulVerfasserName";
            this.ulVerfasserName.Size = new System.Drawing.Size(140, 21);
            this.ulVerfasserName.TabIndex = 44;
            this.ulVerfasserName.Text = "&Name/Vorname";
            // 
            // usVerfasserBauvorlageberechtigt
            // 
            this.usVerfasserBauvorlageberechtigt.BorderStyle = Infragistics.Win.UIElementBorderStyle.None;
            this.tlpg4.SetColumnSpan(this.usVerfasserBauvorlageberechtigt, 4);
            this.usVerfasserBauvorlageberechtigt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.usVerfasserBauvorlageberechtigt.ItemOrigin = new System.Drawing.Point(0, 2);
            valueListItem1.DataValue = "J";
            valueListItem1.DisplayText = "&bauvorlageberechtigt nach Art. 61 BayBO";
            valueListItem2.DataValue = "N";
            valueListItem2.DisplayText = "&keine Bauvorlageberechtigung";
            this.usVerfasserBauvorlageberechtigt.Items.AddRange(new Infragistics.Win.ValueListItem[] {
            valueListItem1,
            valueListItem2});
            this.usVerfasserBauvorlageberechtigt.Location = new System.Drawing.Point(147, 128);
            this.usVerfasserBauvorlageberechtigt.Name = "usVerfasserBauvorlageberechtigt";
            this.usVerfasserBauvorlageberechtigt.Size = new System.Drawing.Size(356, 32);
            this.usVerfasserBauvorlageberechtigt.TabIndex = 77;
            this.usVerfasserBauvorlageberechtigt.UseFlatMode = Infragistics.Win.DefaultableBoolean.True;
            this.usVerfasserBauvorlageberechtigt.UseMnemonics = true;
            // 
            // ucVerfasserAbs2Nr1
            // 
            this.ucVerfasserAbs2Nr1.AutoSize = true;
            this.ucVerfasserAbs2Nr1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserAbs2Nr1.Location = new System.Drawing.Point(147, 166);
            this.ucVerfasserAbs2Nr1.Name = "ucVerfasserAbs2Nr1";
            this.ucVerfasserAbs2Nr1.Size = new System.Drawing.Size(102, 17);
            this.ucVerfasserAbs2Nr1.TabIndex = 78;
            this.ucVerfasserAbs2Nr1.Text = "Abs. 2 Nr. &1";
            this.ucVerfasserAbs2Nr1.UseMnemonics = true;
            // 
            // ucVerfasserBesitzsstaendler
            // 
            this.ucVerfasserBesitzsstaendler.AutoSize = true;
            this.tlpg4.SetColumnSpan(this.ucVerfasserBesitzsstaendler, 4);
            this.ucVerfasserBesitzsstaendler.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucVerfasserBesitzsstaendler.Location = new System.Drawing.Point(147, 368);
            this.ucVerfasserBesitzsstaendler.Name = "ucVerfasserBesitzsstaendler";
            this.ucVerfasserBesitzsstaendler.Size = new System.Drawing.Size(356, 31);
            this.ucVerfasserBesitzsstaendler.TabIndex = 97;
            this.ucVerfasserBesitzsstaendler.Text = "sog. \"Besitzsst&ändler\" (Art. 61 Abs. 5 BayBO in der bis zum 31.07.2009 geltenden Fassung)";
            this.ucVerfasserBesitzsstaendler.UseMnemonics = true;
            // 
            // ueg5
            // 
            appearance84.FontData.BoldAsString = "True";
            this.ueg5.Appearance = appearance84;
            this.tlpMain.SetColumnSpan(this.ueg5, 5);
            this.ueg5.Controls.Add(this.ueg5panel);
            this.ueg5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ueg5.Expanded = false;
            this.ueg5.ExpandedSize = new System.Drawing.Size(518, 260);
            this.ueg5.Location = new System.Drawing.Point(9, 396);
            this.ueg5.Name = "ueg5";
            this.ueg5.Size = new System.Drawing.Size(518, 21);
            this.ueg5.TabIndex = 66;
            this.ueg5.Text = "&5. Ersteller des Standsicherheitsnachweises";
            this.ueg5.ExpandedStateChanged += Ueg_ExpandedStateChanged;
            this.ueg5panel.Controls.Add(this.tlpg5);
            this.ueg5panel.Location = new System.Drawing.Point(-10000, -10000);
            this.ueg5panel.Name = "ueg5panel";
            this.ueg5panel.Padding = new System.Windows.Forms.Padding(3);
            this.ueg5panel.Size = new System.Drawing.Size(512, 278);
            this.ueg5panel.TabIndex = 0;
            this.ueg5panel.Visible = false;
            this.tlpg5.ColumnCount = 5;
            this.tlpg5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpg5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg5.Controls.Add(this.utErstellerSicherheitBeruf, 1, 8);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitBeruf, 0, 8);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitLand, 1, 7);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitLand, 0, 7);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitArchitektennr, 1, 6);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitArchitektennr, 0, 6);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitEmail, 1, 5);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitEmail, 0, 5);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitFax, 3, 4);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitTelefon, 1, 4);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitTelefon, 0, 4);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitOrt, 2, 3);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitPLZ, 1, 3);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitOrt, 0, 3);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitHsNr, 4, 2);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitStrasse, 1, 2);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitStrasse, 0, 2);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitVorname, 3, 1);
            this.tlpg5.Controls.Add(this.utErstellerSicherheitName, 1, 1);
            this.tlpg5.Controls.Add(this.ulErstellerSicherheitName, 0, 1);
            this.tlpg5.Controls.Add(this.flpErstellerSicherheitButtons, 0, 0);
            this.tlpg5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpg5.Location = new System.Drawing.Point(3, 3);
            this.tlpg5.Name = "tlpg5";
            this.tlpg5.RowCount = 10;
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg5.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpg5.Size = new System.Drawing.Size(506, 272);
            this.tlpg5.TabIndex = 0;
            // 
            // utErstellerSicherheitBeruf
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitBeruf, 4);
            this.utErstellerSicherheitBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitBeruf.Location = new System.Drawing.Point(146, 205);
            this.utErstellerSicherheitBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitBeruf.MaxLength = 255;
            this.utErstellerSicherheitBeruf.Name = "utErstellerSicherheitBeruf";
            this.utErstellerSicherheitBeruf.Size = new System.Drawing.Size(358, 21);
            this.utErstellerSicherheitBeruf.TabIndex = 90;
            // 
            // ulErstellerSicherheitBeruf
            // 
            appearance85.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitBeruf.Appearance = appearance85;
            this.ulErstellerSicherheitBeruf.AutoSize = true;
            this.ulErstellerSicherheitBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitBeruf.Location = new System.Drawing.Point(2, 205);
            this.ulErstellerSicherheitBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitBeruf.Name = "ulErstellerSicherheitBeruf";
            this.ulErstellerSicherheitBeruf.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitBeruf.TabIndex = 89;
            this.ulErstellerSicherheitBeruf.Text = "Ber&ufsbezeichnung";
            // 
            // utErstellerSicherheitLand
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitLand, 4);
            this.utErstellerSicherheitLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitLand.Location = new System.Drawing.Point(146, 180);
            this.utErstellerSicherheitLand.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitLand.MaxLength = 255;
            this.utErstellerSicherheitLand.Name = "utErstellerSicherheitLand";
            this.utErstellerSicherheitLand.Size = new System.Drawing.Size(358, 21);
            this.utErstellerSicherheitLand.TabIndex = 88;
            // 
            // ulErstellerSicherheitLand
            // 
            appearance86.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitLand.Appearance = appearance86;
            this.ulErstellerSicherheitLand.AutoSize = true;
            this.ulErstellerSicherheitLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitLand.Location = new System.Drawing.Point(2, 180);
            this.ulErstellerSicherheitLand.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitLand.Name = "ulErstellerSicherheitLand";
            this.ulErstellerSicherheitLand.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitLand.TabIndex = 87;
            this.ulErstellerSicherheitLand.Text = "&Land";
            // 
            // utErstellerSicherheitArchitektennr
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitArchitektennr, 4);
            this.utErstellerSicherheitArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitArchitektennr.Location = new System.Drawing.Point(146, 155);
            this.utErstellerSicherheitArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitArchitektennr.MaxLength = 255;
            this.utErstellerSicherheitArchitektennr.Name = "utErstellerSicherheitArchitektennr";
            this.utErstellerSicherheitArchitektennr.Size = new System.Drawing.Size(358, 21);
            this.utErstellerSicherheitArchitektennr.TabIndex = 86;
            // 
            // ulErstellerSicherheitArchitektennr
            // 
            appearance87.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitArchitektennr.Appearance = appearance87;
            this.ulErstellerSicherheitArchitektennr.AutoSize = true;
            this.ulErstellerSicherheitArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitArchitektennr.Location = new System.Drawing.Point(2, 155);
            this.ulErstellerSicherheitArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitArchitektennr.Name = "ulErstellerSicherheitArchitektennr";
            this.ulErstellerSicherheitArchitektennr.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitArchitektennr.TabIndex = 85;
            this.ulErstellerSicherheitArchitektennr.Text = "Listen-/&Architektennummer";
            // 
            // utErstellerSicherheitEmail
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitEmail, 4);
            this.utErstellerSicherheitEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitEmail.Location = new System.Drawing.Point(146, 130);
            this.utErstellerSicherheitEmail.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitEmail.MaxLength = 100;
            this.utErstellerSicherheitEmail.Name = "utErstellerSicherheitEmail";
            this.utErstellerSicherheitEmail.Size = new System.Drawing.Size(358, 21);
            this.utErstellerSicherheitEmail.TabIndex = 58;
            // 
            // ulErstellerSicherheitEmail
            // 
            appearance88.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitEmail.Appearance = appearance88;
            this.ulErstellerSicherheitEmail.AutoSize = true;
            this.ulErstellerSicherheitEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitEmail.Location = new System.Drawing.Point(2, 130);
            this.ulErstellerSicherheitEmail.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitEmail.Name = "ulErstellerSicherheitEmail";
            this.ulErstellerSicherheitEmail.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitEmail.TabIndex = 57;
            this.ulErstellerSicherheitEmail.Text = "&Email";
            // 
            // utErstellerSicherheitFax
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitFax, 2);
            this.utErstellerSicherheitFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitFax.Location = new System.Drawing.Point(326, 105);
            this.utErstellerSicherheitFax.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitFax.MaxLength = 30;
            this.utErstellerSicherheitFax.Name = "utErstellerSicherheitFax";
            this.utErstellerSicherheitFax.Size = new System.Drawing.Size(178, 21);
            this.utErstellerSicherheitFax.TabIndex = 56;
            // 
            // utErstellerSicherheitTelefon
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitTelefon, 2);
            this.utErstellerSicherheitTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitTelefon.Location = new System.Drawing.Point(146, 105);
            this.utErstellerSicherheitTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitTelefon.MaxLength = 30;
            this.utErstellerSicherheitTelefon.Name = "utErstellerSicherheitTelefon";
            this.utErstellerSicherheitTelefon.Size = new System.Drawing.Size(176, 21);
            this.utErstellerSicherheitTelefon.TabIndex = 55;
            // 
            // ulErstellerSicherheitTelefon
            // 
            appearance89.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitTelefon.Appearance = appearance89;
            this.ulErstellerSicherheitTelefon.AutoSize = true;
            this.ulErstellerSicherheitTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitTelefon.Location = new System.Drawing.Point(2, 105);
            this.ulErstellerSicherheitTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitTelefon.Name = "ulErstellerSicherheitTelefon";
            this.ulErstellerSicherheitTelefon.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitTelefon.TabIndex = 54;
            this.ulErstellerSicherheitTelefon.Text = "&Telefon/Fax";
            // 
            // utErstellerSicherheitOrt
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitOrt, 3);
            this.utErstellerSicherheitOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitOrt.Location = new System.Drawing.Point(254, 80);
            this.utErstellerSicherheitOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitOrt.MaxLength = 50;
            this.utErstellerSicherheitOrt.Name = "utErstellerSicherheitOrt";
            this.utErstellerSicherheitOrt.Size = new System.Drawing.Size(250, 21);
            this.utErstellerSicherheitOrt.TabIndex = 53;
            // 
            // utErstellerSicherheitPLZ
            // 
            this.utErstellerSicherheitPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitPLZ.Location = new System.Drawing.Point(146, 80);
            this.utErstellerSicherheitPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitPLZ.MaxLength = 5;
            this.utErstellerSicherheitPLZ.Name = "utErstellerSicherheitPLZ";
            this.utErstellerSicherheitPLZ.Size = new System.Drawing.Size(104, 21);
            this.utErstellerSicherheitPLZ.TabIndex = 52;
            // 
            // ulErstellerSicherheitOrt
            // 
            appearance90.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitOrt.Appearance = appearance90;
            this.ulErstellerSicherheitOrt.AutoSize = true;
            this.ulErstellerSicherheitOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitOrt.Location = new System.Drawing.Point(2, 80);
            this.ulErstellerSicherheitOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitOrt.Name = "ulErstellerSicherheitOrt";
            this.ulErstellerSicherheitOrt.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitOrt.TabIndex = 51;
            this.ulErstellerSicherheitOrt.Text = "PLZ/&Ort";
            // 
            // utErstellerSicherheitHsNr
            // 
            this.utErstellerSicherheitHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitHsNr.Location = new System.Drawing.Point(434, 55);
            this.utErstellerSicherheitHsNr.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitHsNr.MaxLength = 5;
            this.utErstellerSicherheitHsNr.Name = "utErstellerSicherheitHsNr";
            this.utErstellerSicherheitHsNr.Size = new System.Drawing.Size(70, 21);
            this.utErstellerSicherheitHsNr.TabIndex = 50;
            // 
            // utErstellerSicherheitStrasse
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitStrasse, 3);
            this.utErstellerSicherheitStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitStrasse.Location = new System.Drawing.Point(146, 55);
            this.utErstellerSicherheitStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitStrasse.MaxLength = 50;
            this.utErstellerSicherheitStrasse.Name = "utErstellerSicherheitStrasse";
            this.utErstellerSicherheitStrasse.Size = new System.Drawing.Size(284, 21);
            this.utErstellerSicherheitStrasse.TabIndex = 49;
            // 
            // ulErstellerSicherheitStrasse
            // 
            appearance91.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitStrasse.Appearance = appearance91;
            this.ulErstellerSicherheitStrasse.AutoSize = true;
            this.ulErstellerSicherheitStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitStrasse.Location = new System.Drawing.Point(2, 55);
            this.ulErstellerSicherheitStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitStrasse.Name = "ulErstellerSicherheitStrasse";
            this.ulErstellerSicherheitStrasse.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitStrasse.TabIndex = 48;
            this.ulErstellerSicherheitStrasse.Text = "&Straße/Hausnummer";
            // 
            // utErstellerSicherheitVorname
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitVorname, 2);
            this.utErstellerSicherheitVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitVorname.Location = new System.Drawing.Point(326, 30);
            this.utErstellerSicherheitVorname.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitVorname.MaxLength = 100;
            this.utErstellerSicherheitVorname.Name = "utErstellerSicherheitVorname";
            this.utErstellerSicherheitVorname.Size = new System.Drawing.Size(178, 21);
            this.utErstellerSicherheitVorname.TabIndex = 47;
            // 
            // utErstellerSicherheitName
            // 
            this.tlpg5.SetColumnSpan(this.utErstellerSicherheitName, 2);
            this.utErstellerSicherheitName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerSicherheitName.Location = new System.Drawing.Point(146, 30);
            this.utErstellerSicherheitName.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerSicherheitName.MaxLength = 100;
            this.utErstellerSicherheitName.Name = "utErstellerSicherheitName";
            this.utErstellerSicherheitName.Size = new System.Drawing.Size(176, 21);
            this.utErstellerSicherheitName.TabIndex = 46;
            // 
            // ulErstellerSicherheitName
            // 
            appearance92.TextVAlignAsString = "Middle";
            this.ulErstellerSicherheitName.Appearance = appearance92;
            this.ulErstellerSicherheitName.AutoSize = true;
            this.ulErstellerSicherheitName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerSicherheitName.Location = new System.Drawing.Point(2, 30);
            this.ulErstellerSicherheitName.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerSicherheitName.Name = "ulErstellerSicherheitName";
            this.ulErstellerSicherheitName.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerSicherheitName.TabIndex = 45;
            this.ulErstellerSicherheitName.Text = "&Name/Vorname";
            // 
            // flpErstellerSicherheitButtons
            // 
            this.flpErstellerSicherheitButtons.AutoSize = true;
            this.tlpg5.SetColumnSpan(this.flpErstellerSicherheitButtons, 5);
            this.flpErstellerSicherheitButtons.Controls.Add(this.ubErstellerSicherheitVerfasser);
            this.flpErstellerSicherheitButtons.Controls.Add(this.ubErstellerSicherheitVertreter);
            this.flpErstellerSicherheitButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpErstellerSicherheitButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpErstellerSicherheitButtons.Location = new System.Drawing.Point(0, 0);
            this.flpErstellerSicherheitButtons.Margin = new System.Windows.Forms.Padding(0);
            this.flpErstellerSicherheitButtons.Name = "flpErstellerSicherheitButtons";
            this.flpErstellerSicherheitButtons.Size = new System.Drawing.Size(506, 28);
            this.flpErstellerSicherheitButtons.TabIndex = 0;
            // 
            // ubErstellerSicherheitVerfasser
            // 
            this.ubErstellerSicherheitVerfasser.Location = new System.Drawing.Point(399, 2);
            this.ubErstellerSicherheitVerfasser.Margin = new System.Windows.Forms.Padding(2);
            this.ubErstellerSicherheitVerfasser.Name = "ubErstellerSicherheitVerfasser";
            this.ubErstellerSicherheitVerfasser.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ubErstellerSicherheitVerfasser.Size = new System.Drawing.Size(105, 24);
            this.ubErstellerSicherheitVerfasser.TabIndex = 0;
            this.ubErstellerSicherheitVerfasser.Text = "Ent&wurfsverfasser";
            this.ubErstellerSicherheitVerfasser.Click += new System.EventHandler(this.UbErstellerSicherheitVerfasser_Click);
            // 
            // ubErstellerSicherheitVertreter
            // 
            this.ubErstellerSicherheitVertreter.Location = new System.Drawing.Point(271, 2);
            this.ubErstellerSicherheitVertreter.Margin = new System.Windows.Forms.Padding(2);
            this.ubErstellerSicherheitVertreter.Name = "ubErstellerSicherheitVertreter";
            this.ubErstellerSicherheitVertreter.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ubErstellerSicherheitVertreter.Size = new System.Drawing.Size(124, 24);
            this.ubErstellerSicherheitVertreter.TabIndex = 1;
            this.ubErstellerSicherheitVertreter.Text = "&Vertreter des Bauherrn";
            this.ubErstellerSicherheitVertreter.Click += new System.EventHandler(this.UbErstellerSicherheitVertreter_Click);
            // 
            // ueg51
            // 
            appearance93.FontData.BoldAsString = "True";
            this.ueg51.Appearance = appearance93;
            this.tlpMain.SetColumnSpan(this.ueg51, 5);
            this.ueg51.Controls.Add(this.ueg51panel);
            this.ueg51.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ueg51.Expanded = false;
            this.ueg51.ExpandedSize = new System.Drawing.Size(518, 233);
            this.ueg51.Location = new System.Drawing.Point(9, 423);
            this.ueg51.Name = "ueg51";
            this.ueg51.Size = new System.Drawing.Size(518, 21);
            this.ueg51.TabIndex = 67;
            this.ueg51.Text = "5.1 &Prüfsachverständiger für Standsicherheit";
            this.ueg51.ExpandedStateChanged += Ueg_ExpandedStateChanged;

            this.ueg51panel.Controls.Add(this.tlpg51);
            this.ueg51panel.Location = new System.Drawing.Point(-10000, -10000);
            this.ueg51panel.Name = "ueg51panel";
            this.ueg51panel.Padding = new System.Windows.Forms.Padding(3);
            this.ueg51panel.Size = new System.Drawing.Size(512, 278);
            this.ueg51panel.TabIndex = 0;
            this.ueg51panel.Visible = false;
            this.tlpg51.ColumnCount = 5;
            this.tlpg51.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpg51.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg51.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg51.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg51.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg51.Controls.Add(this.utSachverstSicherheitBeruf, 1, 7);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitBeruf, 0, 7);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitLand, 1, 6);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitLand, 0, 6);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitArchitektennr, 1, 5);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitArchitektennr, 0, 5);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitEmail, 1, 4);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitEmail, 0, 4);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitFax, 3, 3);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitTelefon, 1, 3);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitTelefon, 0, 3);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitOrt, 2, 2);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitPLZ, 1, 2);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitOrt, 0, 2);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitHsNr, 4, 1);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitStrasse, 1, 1);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitStrasse, 0, 1);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitVorname, 3, 0);
            this.tlpg51.Controls.Add(this.utSachverstSicherheitName, 1, 0);
            this.tlpg51.Controls.Add(this.ulSachverstSicherheitName, 0, 0);
            this.tlpg51.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpg51.Location = new System.Drawing.Point(3, 3);
            this.tlpg51.Name = "tlpg51";
            this.tlpg51.RowCount = 9;
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpg51.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tlpg51.Size = new System.Drawing.Size(506, 272);
            this.tlpg51.TabIndex = 0;
            // 
            // utSachverstSicherheitBeruf
            // 
            this.tlpg51.SetColumnSpan(this.utSachverstSicherheitBeruf, 4);
            this.utSachverstSicherheitBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstSicherheitBeruf.Location = new System.Drawing.Point(146, 177);
            this.utSachverstSicherheitBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.utSachverstSicherheitBeruf.MaxLength = 255;
            this.utSachverstSicherheitBeruf.Name = "utSachverstSicherheitBeruf";
            this.utSachverstSicherheitBeruf.Size = new System.Drawing.Size(358, 21);
            this.utSachverstSicherheitBeruf.TabIndex = 90;
            // 
            // ulSachverstSicherheitBeruf
            // 
            appearance94.TextVAlignAsString = "Middle";
            this.ulSachverstSicherheitBeruf.Appearance = appearance94;
            this.ulSachverstSicherheitBeruf.AutoSize = true;
            this.ulSachverstSicherheitBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstSicherheitBeruf.Location = new System.Drawing.Point(2, 177);
            this.ulSachverstSicherheitBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.ulSachverstSicherheitBeruf.Name = "ulSachverstSicherheitBeruf";
            this.ulSachverstSicherheitBeruf.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstSicherheitBeruf.TabIndex = 89;
            this.ulSachverstSicherheitBeruf.Text = "Ber&ufsbezeichnung";
            // 
            // utSachverstSicherheitLand
            // 
            this.tlpg51.SetColumnSpan(this.utSachverstSicherheitLand, 4);
            this.utSachverstSicherheitLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstSicherheitLand.Location = new System.Drawing.Point(146, 152);
            this.utSachverstSicherheitLand.Margin = new System.Windows.Forms.Padding(2);
            this.utSachverstSicherheitLand.MaxLength = 255;
            this.utSachverstSicherheitLand.Name = "utSachverstSicherheitLand";
            this.utSachverstSicherheitLand.Size = new System.Drawing.Size(358, 21);
            this.utSachverstSicherheitLand.TabIndex = 88;
            // 
            // ulSachverstSicherheitLand
            // 
            appearance95.TextVAlignAsString = "Middle";
            this.ulSachverstSicherheitLand.Appearance = appearance95;
            this.ulSachverstSicherheitLand.AutoSize = true;
            this.ulSachverstSicherheitLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstSicherheitLand.Location = new System.Drawing.Point(2, 152);
            this.ulSachverstSicherheitLand.Margin = new System.Windows.Forms.Padding(2);
            this.ulSachverstSicherheitLand.Name = "ulSachverstSicherheitLand";
            this.ulSachverstSicherheitLand.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstSicherheitLand.TabIndex = 87;
            this.ulSachverstSicherheitLand.Text = "&Land";
            // 
            // utSachverstSicherheitArchitektennr
            // 
            this.tlpg51.SetColumnSpan(this.utSachverstSicherheitArchitektennr, 4);
            this.utSachverstSicherheitArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstSicherheitArchitektennr.Location = new System.Drawing.Point(146, 127);
            this.utSachverstSicherheitArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.utSachverstSicherheitArchitektennr.MaxLength = 255;
            this.utSachverstSicherheitArchitektennr.Name = "utSachverstSicherheitArchitektennr";
            this.utSachverstSicherheitArchitektennr.Size = new System.Drawing.Size(358, 21);
            this.utSachverstSicherheitArchitektennr.TabIndex = 86;
            // 
            // ulSachverstSicherheitArchitektennr
            // 
            appearance96.TextVAlignAsString = "Middle";
            this.ulSachverstSicherheitArchitektennr.Appearance = appearance96;
            this.ulSachverstSicherheitArchitektennr.AutoSize = true;
            this.ulSachverstSicherheitArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSachverstSicherheitArchitektennr.Location = new System.Drawing.Point(2, 127);
            this.ulSachverstSicherheitArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.ulSachverstSicherheitArchitektennr.Name = "ulSachverstSicherheitArchitektennr";
            this.ulSachverstSicherheitArchitektennr.Size = new System.Drawing.Size(140, 21);
            this.ulSachverstSicherheitArchitektennr.TabIndex = 85;
            this.ulSachverstSicherheitArchitektennr.Text = "Listen-/&Architektennummer";
            // 
            // utSachverstSicherheitEmail
            // 
            this.tlpg51.SetColumnSpan(this.utSachverstSicherheitEmail, 4);
            this.utSachverstSicherheitEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSachverstSicherheitEmail.Location = new System.Drawing.Point(146, 102);
            this.utSachverstSicherheitEmail.Margin = new System.Windows.Forms.Padding(2);
            this.utSachverstSicherheitEmail.MaxLength = 100;
        }
        #endregion Methods
	}
}
