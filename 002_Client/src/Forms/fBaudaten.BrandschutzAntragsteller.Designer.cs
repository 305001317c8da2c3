
namespace Client.Forms
{
    public partial class fBaudaten: fNormetorBase
    {
        private void InitializeBrandschutzAntragsteller()
        {
            this.ueg6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ueg6.Expanded = false;
            this.ueg6.ExpandedSize = new System.Drawing.Size(518, 260);
            this.ueg6.Location = new System.Drawing.Point(9, 450);
            this.ueg6.Name = "ueg6";
            this.ueg6.Size = new System.Drawing.Size(518, 21);
            this.ueg6.TabIndex = 68;
            this.ueg6.Text = "&6. Ersteller des Brandschutznachweises";
            this.ueg6.ExpandedStateChanged += new System.EventHandler(this.Ueg_ExpandedStateChanged);
            // 
            // ueg6panel
            // 
            this.ueg6panel.Controls.Add(this.tlpg6);
            this.ueg6panel.Location = new System.Drawing.Point(-10000, -10000);
            this.ueg6panel.Name = "ueg6panel";
            this.ueg6panel.Padding = new System.Windows.Forms.Padding(3);
            this.ueg6panel.Size = new System.Drawing.Size(512, 278);
            this.ueg6panel.TabIndex = 0;
            this.ueg6panel.Visible = false;
            // 
            // tlpg6
            // 
            this.tlpg6.ColumnCount = 5;
            this.tlpg6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpg6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzBeruf, 1, 8);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzBeruf, 0, 8);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzLand, 1, 7);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzLand, 0, 7);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzArchitektennr, 1, 6);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzArchitektennr, 0, 6);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzEmail, 1, 5);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzEmail, 0, 5);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzFax, 3, 4);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzTelefon, 1, 4);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzTelefon, 0, 4);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzOrt, 2, 3);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzPLZ, 1, 3);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzOrt, 0, 3);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzHsNr, 4, 2);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzStrasse, 1, 2);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzStrasse, 0, 2);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzVorname, 3, 1);
            this.tlpg6.Controls.Add(this.utErstellerBrandschutzName, 1, 1);
            this.tlpg6.Controls.Add(this.ulErstellerBrandschutzName, 0, 1);
            this.tlpg6.Controls.Add(this.flpErstellerBrandschutzButtons, 0, 0);
            this.tlpg6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpg6.Location = new System.Drawing.Point(3, 3);
            this.tlpg6.Name = "tlpg6";
            this.tlpg6.RowCount = 10;
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpg6.Size = new System.Drawing.Size(506, 272);
            this.tlpg6.TabIndex = 0;
            // 
            // utErstellerBrandschutzBeruf
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzBeruf, 4);
            this.utErstellerBrandschutzBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzBeruf.Location = new System.Drawing.Point(146, 205);
            this.utErstellerBrandschutzBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzBeruf.MaxLength = 255;
            this.utErstellerBrandschutzBeruf.Name = "utErstellerBrandschutzBeruf";
            this.utErstellerBrandschutzBeruf.Size = new System.Drawing.Size(358, 21);
            this.utErstellerBrandschutzBeruf.TabIndex = 90;
            // 
            // ulErstellerBrandschutzBeruf
            // 
            this.ulErstellerBrandschutzBeruf.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzBeruf.AutoSize = true;
            this.ulErstellerBrandschutzBeruf.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzBeruf.Location = new System.Drawing.Point(2, 205);
            this.ulErstellerBrandschutzBeruf.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzBeruf.Name = "ulErstellerBrandschutzBeruf";
            this.ulErstellerBrandschutzBeruf.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzBeruf.TabIndex = 89;
            this.ulErstellerBrandschutzBeruf.Text = "Ber&ufsbezeichnung";
            // 
            // utErstellerBrandschutzLand
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzLand, 4);
            this.utErstellerBrandschutzLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzLand.Location = new System.Drawing.Point(146, 180);
            this.utErstellerBrandschutzLand.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzLand.MaxLength = 255;
            this.utErstellerBrandschutzLand.Name = "utErstellerBrandschutzLand";
            this.utErstellerBrandschutzLand.Size = new System.Drawing.Size(358, 21);
            this.utErstellerBrandschutzLand.TabIndex = 88;
            // 
            // ulErstellerBrandschutzLand
            // 
            this.ulErstellerBrandschutzLand.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzLand.AutoSize = true;
            this.ulErstellerBrandschutzLand.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzLand.Location = new System.Drawing.Point(2, 180);
            this.ulErstellerBrandschutzLand.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzLand.Name = "ulErstellerBrandschutzLand";
            this.ulErstellerBrandschutzLand.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzLand.TabIndex = 87;
            this.ulErstellerBrandschutzLand.Text = "&Land";
            // 
            // utErstellerBrandschutzArchitektennr
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzArchitektennr, 4);
            this.utErstellerBrandschutzArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzArchitektennr.Location = new System.Drawing.Point(146, 155);
            this.utErstellerBrandschutzArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzArchitektennr.MaxLength = 255;
            this.utErstellerBrandschutzArchitektennr.Name = "utErstellerBrandschutzArchitektennr";
            this.utErstellerBrandschutzArchitektennr.Size = new System.Drawing.Size(358, 21);
            this.utErstellerBrandschutzArchitektennr.TabIndex = 86;
            // 
            // ulErstellerBrandschutzArchitektennr
            // 
            this.ulErstellerBrandschutzArchitektennr.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzArchitektennr.AutoSize = true;
            this.ulErstellerBrandschutzArchitektennr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzArchitektennr.Location = new System.Drawing.Point(2, 155);
            this.ulErstellerBrandschutzArchitektennr.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzArchitektennr.Name = "ulErstellerBrandschutzArchitektennr";
            this.ulErstellerBrandschutzArchitektennr.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzArchitektennr.TabIndex = 85;
            this.ulErstellerBrandschutzArchitektennr.Text = "Listen-/&Architektennummer";
            // 
            // utErstellerBrandschutzEmail
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzEmail, 4);
            this.utErstellerBrandschutzEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzEmail.Location = new System.Drawing.Point(146, 130);
            this.utErstellerBrandschutzEmail.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzEmail.MaxLength = 100;
            this.utErstellerBrandschutzEmail.Name = "utErstellerBrandschutzEmail";
            this.utErstellerBrandschutzEmail.Size = new System.Drawing.Size(358, 21);
            this.utErstellerBrandschutzEmail.TabIndex = 58;
            // 
            // ulErstellerBrandschutzEmail
            // 
            this.ulErstellerBrandschutzEmail.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzEmail.AutoSize = true;
            this.ulErstellerBrandschutzEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzEmail.Location = new System.Drawing.Point(2, 130);
            this.ulErstellerBrandschutzEmail.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzEmail.Name = "ulErstellerBrandschutzEmail";
            this.ulErstellerBrandschutzEmail.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzEmail.TabIndex = 57;
            this.ulErstellerBrandschutzEmail.Text = "&Email";
            // 
            // utErstellerBrandschutzFax
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzFax, 2);
            this.utErstellerBrandschutzFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzFax.Location = new System.Drawing.Point(326, 105);
            this.utErstellerBrandschutzFax.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzFax.MaxLength = 30;
            this.utErstellerBrandschutzFax.Name = "utErstellerBrandschutzFax";
            this.utErstellerBrandschutzFax.Size = new System.Drawing.Size(178, 21);
            this.utErstellerBrandschutzFax.TabIndex = 56;
            // 
            // utErstellerBrandschutzTelefon
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzTelefon, 2);
            this.utErstellerBrandschutzTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzTelefon.Location = new System.Drawing.Point(146, 105);
            this.utErstellerBrandschutzTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzTelefon.MaxLength = 30;
            this.utErstellerBrandschutzTelefon.Name = "utErstellerBrandschutzTelefon";
            this.utErstellerBrandschutzTelefon.Size = new System.Drawing.Size(176, 21);
            this.utErstellerBrandschutzTelefon.TabIndex = 55;
            // 
            // ulErstellerBrandschutzTelefon
            // 
            this.ulErstellerBrandschutzTelefon.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzTelefon.AutoSize = true;
            this.ulErstellerBrandschutzTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzTelefon.Location = new System.Drawing.Point(2, 105);
            this.ulErstellerBrandschutzTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzTelefon.Name = "ulErstellerBrandschutzTelefon";
            this.ulErstellerBrandschutzTelefon.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzTelefon.TabIndex = 54;
            this.ulErstellerBrandschutzTelefon.Text = "&Telefon/Fax";
            // 
            // utErstellerBrandschutzOrt
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzOrt, 3);
            this.utErstellerBrandschutzOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzOrt.Location = new System.Drawing.Point(254, 80);
            this.utErstellerBrandschutzOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzOrt.MaxLength = 50;
            this.utErstellerBrandschutzOrt.Name = "utErstellerBrandschutzOrt";
            this.utErstellerBrandschutzOrt.Size = new System.Drawing.Size(250, 21);
            this.utErstellerBrandschutzOrt.TabIndex = 53;
            // 
            // utErstellerBrandschutzPLZ
            // 
            this.utErstellerBrandschutzPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzPLZ.Location = new System.Drawing.Point(146, 80);
            this.utErstellerBrandschutzPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzPLZ.MaxLength = 5;
            this.utErstellerBrandschutzPLZ.Name = "utErstellerBrandschutzPLZ";
            this.utErstellerBrandschutzPLZ.Size = new System.Drawing.Size(104, 21);
            this.utErstellerBrandschutzPLZ.TabIndex = 52;
            // 
            // ulErstellerBrandschutzOrt
            // 
            this.ulErstellerBrandschutzOrt.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzOrt.AutoSize = true;
            this.ulErstellerBrandschutzOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzOrt.Location = new System.Drawing.Point(2, 80);
            this.ulErstellerBrandschutzOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzOrt.Name = "ulErstellerBrandschutzOrt";
            this.ulErstellerBrandschutzOrt.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzOrt.TabIndex = 51;
            this.ulErstellerBrandschutzOrt.Text = "PLZ/&Ort";
            // 
            // utErstellerBrandschutzHsNr
            // 
            this.utErstellerBrandschutzHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzHsNr.Location = new System.Drawing.Point(434, 55);
            this.utErstellerBrandschutzHsNr.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzHsNr.MaxLength = 5;
            this.utErstellerBrandschutzHsNr.Name = "utErstellerBrandschutzHsNr";
            this.utErstellerBrandschutzHsNr.Size = new System.Drawing.Size(70, 21);
            this.utErstellerBrandschutzHsNr.TabIndex = 50;
            // 
            // utErstellerBrandschutzStrasse
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzStrasse, 3);
            this.utErstellerBrandschutzStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzStrasse.Location = new System.Drawing.Point(146, 55);
            this.utErstellerBrandschutzStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzStrasse.MaxLength = 50;
            this.utErstellerBrandschutzStrasse.Name = "utErstellerBrandschutzStrasse";
            this.utErstellerBrandschutzStrasse.Size = new System.Drawing.Size(284, 21);
            this.utErstellerBrandschutzStrasse.TabIndex = 49;
            // 
            // ulErstellerBrandschutzStrasse
            // 
            this.ulErstellerBrandschutzStrasse.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzStrasse.AutoSize = true;
            this.ulErstellerBrandschutzStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzStrasse.Location = new System.Drawing.Point(2, 55);
            this.ulErstellerBrandschutzStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzStrasse.Name = "ulErstellerBrandschutzStrasse";
            this.ulErstellerBrandschutzStrasse.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzStrasse.TabIndex = 48;
            this.ulErstellerBrandschutzStrasse.Text = "&Straße/Hausnummer";
            // 
            // utErstellerBrandschutzVorname
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzVorname, 2);
            this.utErstellerBrandschutzVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzVorname.Location = new System.Drawing.Point(326, 30);
            this.utErstellerBrandschutzVorname.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzVorname.MaxLength = 100;
            this.utErstellerBrandschutzVorname.Name = "utErstellerBrandschutzVorname";
            this.utErstellerBrandschutzVorname.Size = new System.Drawing.Size(178, 21);
            this.utErstellerBrandschutzVorname.TabIndex = 47;
            // 
            // utErstellerBrandschutzName
            // 
            this.tlpg6.SetColumnSpan(this.utErstellerBrandschutzName, 2);
            this.utErstellerBrandschutzName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utErstellerBrandschutzName.Location = new System.Drawing.Point(146, 30);
            this.utErstellerBrandschutzName.Margin = new System.Windows.Forms.Padding(2);
            this.utErstellerBrandschutzName.MaxLength = 100;
            this.utErstellerBrandschutzName.Name = "utErstellerBrandschutzName";
            this.utErstellerBrandschutzName.Size = new System.Drawing.Size(176, 21);
            this.utErstellerBrandschutzName.TabIndex = 46;
            // 
            // ulErstellerBrandschutzName
            // 
            this.ulErstellerBrandschutzName.Appearance.TextVAlignAsString = "Middle";
            this.ulErstellerBrandschutzName.AutoSize = true;
            this.ulErstellerBrandschutzName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulErstellerBrandschutzName.Location = new System.Drawing.Point(2, 30);
            this.ulErstellerBrandschutzName.Margin = new System.Windows.Forms.Padding(2);
            this.ulErstellerBrandschutzName.Name = "ulErstellerBrandschutzName";
            this.ulErstellerBrandschutzName.Size = new System.Drawing.Size(140, 21);
            this.ulErstellerBrandschutzName.TabIndex = 45;
            this.ulErstellerBrandschutzName.Text = "&Name/Vorname";
            // 
            // flpErstellerBrandschutzButtons
            // 
            this.flpErstellerBrandschutzButtons.AutoSize = true;
            this.tlpg6.SetColumnSpan(this.flpErstellerBrandschutzButtons, 5);
            this.flpErstellerBrandschutzButtons.Controls.Add(this.ubErstellerBrandschutzVerfasser);
            this.flpErstellerBrandschutzButtons.Controls.Add(this.ubErstellerBrandschutzVertreter);
            this.flpErstellerBrandschutzButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpErstellerBrandschutzButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpErstellerBrandschutzButtons.Location = new System.Drawing.Point(0, 0);
            this.flpErstellerBrandschutzButtons.Margin = new System.Windows.Forms.Padding(0);
            this.flpErstellerBrandschutzButtons.Name = "flpErstellerBrandschutzButtons";
            this.flpErstellerBrandschutzButtons.Size = new System.Drawing.Size(506, 28);
            this.flpErstellerBrandschutzButtons.TabIndex = 0;
            // 
            // ubErstellerBrandschutzVerfasser
            // 
            this.ubErstellerBrandschutzVerfasser.Location = new System.Drawing.Point(399, 2);
            this.ubErstellerBrandschutzVerfasser.Margin = new System.Windows.Forms.Padding(2);
            this.ubErstellerBrandschutzVerfasser.Name = "ubErstellerBrandschutzVerfasser";
            this.ubErstellerBrandschutzVerfasser.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ubErstellerBrandschutzVerfasser.Size = new System.Drawing.Size(105, 24);
            this.ubErstellerBrandschutzVerfasser.TabIndex = 0;
            this.ubErstellerBrandschutzVerfasser.Text = "Ent&wurfsverfasser";
            this.ubErstellerBrandschutzVerfasser.Click += new System.EventHandler(this.UbErstellerBrandschutzVerfasser_Click);
            // 
            // ubErstellerBrandschutzVertreter
            // 
            this.ubErstellerBrandschutzVertreter.Location = new System.Drawing.Point(271, 2);
            this.ubErstellerBrandschutzVertreter.Margin = new System.Windows.Forms.Padding(2);
            this.ubErstellerBrandschutzVertreter.Name = "ubErstellerBrandschutzVertreter";
            this.ubErstellerBrandschutzVertreter.RightToLeft = System.Windows.Forms.RightToLeft.Yes;
            this.ubErstellerBrandschutzVertreter.Size = new System.Drawing.Size(124, 24);
            this.ubErstellerBrandschutzVertreter.TabIndex = 1;
            this.ubErstellerBrandschutzVertreter.Text = "&Vertreter des Bauherrn";
            this.ubErstellerBrandschutzVertreter.Click += new System.EventHandler(this.UbErstellerBrandschutzVertreter_Click);
            // 
            // utAn
            // 
            this.utAn.AcceptsReturn = true;
            this.tlpMain.SetColumnSpan(this.utAn, 4);
            this.utAn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utAn.Location = new System.Drawing.Point(155, 222);
            this.utAn.Margin = new System.Windows.Forms.Padding(2);
            this.utAn.MaxLength = 4000;
            this.utAn.Multiline = true;
            this.utAn.Name = "utAn";
            this.utAn.Size = new System.Drawing.Size(373, 55);
            this.utAn.TabIndex = 20;
            // 
            // ulAn
            // 
            this.ulAn.Appearance.TextVAlignAsString = "Top";
            this.ulAn.AutoSize = true;
            this.ulAn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulAn.Location = new System.Drawing.Point(8, 226);
            this.ulAn.Margin = new System.Windows.Forms.Padding(2, 6, 2, 2);
            this.ulAn.Name = "ulAn";
            this.ulAn.Size = new System.Drawing.Size(143, 51);
            this.ulAn.TabIndex = 19;
            this.ulAn.Text = "&An (untere Bauaufsichts-/\nAbgrabungsbehörde)";
            // 
            // utGemeinde
            // 
            this.tlpMain.SetColumnSpan(this.utGemeinde, 4);
            this.utGemeinde.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utGemeinde.Location = new System.Drawing.Point(155, 197);
            this.utGemeinde.Margin = new System.Windows.Forms.Padding(2);
            this.utGemeinde.MaxLength = 100;
            this.utGemeinde.Name = "utGemeinde";
            this.utGemeinde.Size = new System.Drawing.Size(373, 21);
            this.utGemeinde.TabIndex = 18;
            // 
            // ulGemeinde
            // 
            this.ulGemeinde.Appearance.TextVAlignAsString = "Middle";
            this.ulGemeinde.AutoSize = true;
            this.ulGemeinde.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulGemeinde.Location = new System.Drawing.Point(8, 197);
            this.ulGemeinde.Margin = new System.Windows.Forms.Padding(2);
            this.ulGemeinde.Name = "ulGemeinde";
            this.ulGemeinde.Size = new System.Drawing.Size(143, 21);
            this.ulGemeinde.TabIndex = 17;
            this.ulGemeinde.Text = "&Über die Gemeinde";
            // 
            // ultraLabel1
            // 
            this.ultraLabel1.Appearance.FontData.BoldAsString = "True";
            this.ultraLabel1.Appearance.TextVAlignAsString = "Middle";
            this.ultraLabel1.AutoSize = true;
            this.ultraLabel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ultraLabel1.Location = new System.Drawing.Point(8, 164);
            this.ultraLabel1.Margin = new System.Windows.Forms.Padding(2);
            this.ultraLabel1.Name = "ultraLabel1";
            this.ultraLabel1.Size = new System.Drawing.Size(143, 23);
            this.ultraLabel1.TabIndex = 15;
            this.ultraLabel1.Text = "&Bearbeitungsdatum";
            // 
            // utMail
            // 
            this.tlpMain.SetColumnSpan(this.utMail, 4);
            this.utMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utMail.Location = new System.Drawing.Point(155, 133);
            this.utMail.Margin = new System.Windows.Forms.Padding(2);
            this.utMail.MaxLength = 100;
            this.utMail.Name = "utMail";
            this.utMail.Size = new System.Drawing.Size(373, 21);
            this.utMail.TabIndex = 14;
            // 
            // ulMail
            // 
            this.ulMail.Appearance.TextVAlignAsString = "Middle";
            this.ulMail.AutoSize = true;
            this.ulMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulMail.Location = new System.Drawing.Point(8, 133);
            this.ulMail.Margin = new System.Windows.Forms.Padding(2);
            this.ulMail.Name = "ulMail";
            this.ulMail.Size = new System.Drawing.Size(143, 21);
            this.ulMail.TabIndex = 13;
            this.ulMail.Text = "&Email";
            // 
            // utFax
            // 
            this.tlpMain.SetColumnSpan(this.utFax, 2);
            this.utFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utFax.Location = new System.Drawing.Point(343, 108);
            this.utFax.Margin = new System.Windows.Forms.Padding(2);
            this.utFax.MaxLength = 30;
            this.utFax.Name = "utFax";
            this.utFax.Size = new System.Drawing.Size(185, 21);
            this.utFax.TabIndex = 12;
            // 
            // utTelefon
            // 
            this.tlpMain.SetColumnSpan(this.utTelefon, 2);
            this.utTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utTelefon.Location = new System.Drawing.Point(155, 108);
            this.utTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utTelefon.MaxLength = 30;
            this.utTelefon.Name = "utTelefon";
            this.utTelefon.Size = new System.Drawing.Size(184, 21);
            this.utTelefon.TabIndex = 11;
            // 
            // ulTelefon
            // 
            this.ulTelefon.Appearance.TextVAlignAsString = "Middle";
            this.ulTelefon.AutoSize = true;
            this.ulTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulTelefon.Location = new System.Drawing.Point(8, 108);
            this.ulTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulTelefon.Name = "ulTelefon";
            this.ulTelefon.Size = new System.Drawing.Size(143, 21);
            this.ulTelefon.TabIndex = 10;
            this.ulTelefon.Text = "&Telefon/Fax";
            // 
            // utOrt
            // 
            this.tlpMain.SetColumnSpan(this.utOrt, 3);
            this.utOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utOrt.Location = new System.Drawing.Point(268, 83);
            this.utOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utOrt.MaxLength = 50;
            this.utOrt.Name = "utOrt";
            this.utOrt.Size = new System.Drawing.Size(260, 21);
            this.utOrt.TabIndex = 9;
            // 
            // utPLZ
            // 
            this.utPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utPLZ.Location = new System.Drawing.Point(155, 83);
            this.utPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utPLZ.MaxLength = 5;
            this.utPLZ.Name = "utPLZ";
            this.utPLZ.Size = new System.Drawing.Size(109, 21);
            this.utPLZ.TabIndex = 8;
            // 
            // ulOrt
            // 
            this.ulOrt.Appearance.TextVAlignAsString = "Middle";
            this.ulOrt.AutoSize = true;
            this.ulOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulOrt.Location = new System.Drawing.Point(8, 83);
            this.ulOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulOrt.Name = "ulOrt";
            this.ulOrt.Size = new System.Drawing.Size(143, 21);
            this.ulOrt.TabIndex = 7;
            this.ulOrt.Text = "PLZ/&Ort";
            // 
            // utHsNr
            // 
            this.utHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utHsNr.Location = new System.Drawing.Point(456, 58);
            this.utHsNr.Margin = new System.Windows.Forms.Padding(2);
            this.utHsNr.MaxLength = 5;
            this.utHsNr.Name = "utHsNr";
            this.utHsNr.Size = new System.Drawing.Size(72, 21);
            this.utHsNr.TabIndex = 6;
            // 
            // utStrasse
            // 
            this.tlpMain.SetColumnSpan(this.utStrasse, 3);
            this.utStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utStrasse.Location = new System.Drawing.Point(155, 58);
            this.utStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.utStrasse.MaxLength = 50;
            this.utStrasse.Name = "utStrasse";
            this.utStrasse.Size = new System.Drawing.Size(297, 21);
            this.utStrasse.TabIndex = 5;
            // 
            // ulStrasse
            // 
            this.ulStrasse.Appearance.TextVAlignAsString = "Middle";
            this.ulStrasse.AutoSize = true;
            this.ulStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulStrasse.Location = new System.Drawing.Point(8, 58);
            this.ulStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.ulStrasse.Name = "ulStrasse";
            this.ulStrasse.Size = new System.Drawing.Size(143, 21);
            this.ulStrasse.TabIndex = 4;
            this.ulStrasse.Text = "&Straße/Hausnummer";
            // 
            // utVerantwortlicher
            // 
            this.tlpMain.SetColumnSpan(this.utVerantwortlicher, 4);
            this.utVerantwortlicher.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVerantwortlicher.Location = new System.Drawing.Point(155, 33);
            this.utVerantwortlicher.Margin = new System.Windows.Forms.Padding(2);
            this.utVerantwortlicher.MaxLength = 100;
            this.utVerantwortlicher.Name = "utVerantwortlicher";
            this.utVerantwortlicher.Size = new System.Drawing.Size(373, 21);
            this.utVerantwortlicher.TabIndex = 3;
            // 
            // ulVerantwortlicher
            // 
            this.ulVerantwortlicher.Appearance.TextVAlignAsString = "Middle";
            this.ulVerantwortlicher.AutoSize = true;
            this.ulVerantwortlicher.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVerantwortlicher.Location = new System.Drawing.Point(8, 33);
            this.ulVerantwortlicher.Margin = new System.Windows.Forms.Padding(2);
            this.ulVerantwortlicher.Name = "ulVerantwortlicher";
            this.ulVerantwortlicher.Size = new System.Drawing.Size(143, 21);
            this.ulVerantwortlicher.TabIndex = 2;
            this.ulVerantwortlicher.Text = "Name des &Verantwortlichen";
            // 
            // utName
            // 
            this.tlpMain.SetColumnSpan(this.utName, 4);
            this.utName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utName.Location = new System.Drawing.Point(155, 8);
            this.utName.Margin = new System.Windows.Forms.Padding(2);
            this.utName.MaxLength = 100;
            this.utName.Name = "utName";
            this.utName.Size = new System.Drawing.Size(373, 21);
            this.utName.TabIndex = 1;
            // 
            // ulName
            // 
            this.ulName.Appearance.TextVAlignAsString = "Middle";
            this.ulName.AutoSize = true;
            this.ulName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulName.Location = new System.Drawing.Point(8, 8);
            this.ulName.Margin = new System.Windows.Forms.Padding(2);
            this.ulName.Name = "ulName";
            this.ulName.Size = new System.Drawing.Size(143, 21);
            this.ulName.TabIndex = 0;
            this.ulName.Text = "Firnen&name / Bezeichnung";
            // 
            // flpButtons
            // 
            this.flpButtons.AutoSize = true;
            this.flpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpMain.SetColumnSpan(this.flpButtons, 5);
            this.flpButtons.Controls.Add(this.ubOK);
            this.flpButtons.Controls.Add(this.ubCancel);
            this.flpButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpButtons.Location = new System.Drawing.Point(6, 511);
            this.flpButtons.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.flpButtons.Name = "flpButtons";
            this.flpButtons.Size = new System.Drawing.Size(524, 356);
            this.flpButtons.TabIndex = 39;
            // 
            // ubOK
            // 
            this.ubOK.Location = new System.Drawing.Point(432, 2);
            this.ubOK.Margin = new System.Windows.Forms.Padding(2);
            this.ubOK.Name = "ubOK";
            this.ubOK.Size = new System.Drawing.Size(90, 21);
            this.ubOK.TabIndex = 1;
            this.ubOK.Text = "OK";
            this.ubOK.Click += new System.EventHandler(this.UbOK_Click);
            // 
            // ubCancel
            // 
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.Location = new System.Drawing.Point(338, 2);
            this.ubCancel.Margin = new System.Windows.Forms.Padding(2);
            this.ubCancel.Name = "ubCancel";
            this.ubCancel.Size = new System.Drawing.Size(90, 21);
            this.ubCancel.TabIndex = 0;
            this.ubCancel.Text = "Abbrechen";
            // 
            // udtBearbeitung
            // 
            this.udtBearbeitung.Dock = System.Windows.Forms.DockStyle.Fill;
            this.udtBearbeitung.Location = new System.Drawing.Point(156, 165);
            this.udtBearbeitung.Name = "udtBearbeitung";
            this.udtBearbeitung.Size = new System.Drawing.Size(107, 21);
            this.udtBearbeitung.TabIndex = 16;
            this.udtBearbeitung.Value = null;
            // 
            // ueg1
            // 
            this.ueg1.Appearance.FontData.BoldAsString = "True";
            this.ueg1.Controls.Add(this.ueg1panel);
            this.tlpMain.SetColumnSpan(this.ueg1, 5);
            this.ueg1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ueg1.Expanded = false;
            this.ueg1.ExpandedSize = new System.Drawing.Size(518, 307);
            this.ueg1.Location = new System.Drawing.Point(9, 288);
            this.ueg1.Name = "ueg1";
            this.ueg1.Size = new System.Drawing.Size(518, 21);
            this.ueg1.TabIndex = 21;
            this.ueg1.Text = "&1. Antragsteller / Bauherr";
            this.ueg1.ExpandedStateChanged += new System.EventHandler(this.Ueg_ExpandedStateChanged);
            // 
            // ueg1panel
            // 
            this.ueg1panel.Controls.Add(this.tlpg1);
            this.ueg1panel.Location = new System.Drawing.Point(-10000, -10000);
            this.ueg1panel.Name = "ueg1panel";
            this.ueg1panel.Padding = new System.Windows.Forms.Padding(3);
            this.ueg1panel.Size = new System.Drawing.Size(194, 0);
            this.ueg1panel.TabIndex = 0;
            this.ueg1panel.Visible = false;
            // 
            // tlpg1
            // 
            this.tlpg1.ColumnCount = 5;
            this.tlpg1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpg1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpg1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpg1.Controls.Add(this.utVertreterEmail, 1, 11);
            this.tlpg1.Controls.Add(this.ulVertreterEmail, 0, 11);
            this.tlpg1.Controls.Add(this.utVertreterFax, 3, 10);
            this.tlpg1.Controls.Add(this.utVertreterTelefon, 1, 10);
            this.tlpg1.Controls.Add(this.ulVertreterTelefon, 0, 10);
            this.tlpg1.Controls.Add(this.utVertreterOrt, 2, 9);
            this.tlpg1.Controls.Add(this.utVertreterPLZ, 1, 9);
            this.tlpg1.Controls.Add(this.ulVertreterPLZOrt, 0, 9);
            this.tlpg1.Controls.Add(this.utVertreterHausnummer, 4, 8);
            this.tlpg1.Controls.Add(this.utVertreterStrasse, 1, 8);
            this.tlpg1.Controls.Add(this.ulVertreterStrasse, 0, 8);
            this.tlpg1.Controls.Add(this.utVertreterVorname, 3, 7);
            this.tlpg1.Controls.Add(this.utVertreterName, 1, 7);
            this.tlpg1.Controls.Add(this.ulVertreterName, 0, 7);
            this.tlpg1.Controls.Add(this.ulVertreter, 0, 6);
            this.tlpg1.Controls.Add(this.utAntragstellerEmail, 1, 4);
            this.tlpg1.Controls.Add(this.ulAntragstellerEmail, 0, 4);
            this.tlpg1.Controls.Add(this.utAntragstellerFax, 3, 3);
            this.tlpg1.Controls.Add(this.utAntragstellerTelefon, 1, 3);
            this.tlpg1.Controls.Add(this.ulAntragstellerTelefon, 0, 3);
            this.tlpg1.Controls.Add(this.utAntragstellerOrt, 2, 2);
            this.tlpg1.Controls.Add(this.utAntragstellerPLZ, 1, 2);
            this.tlpg1.Controls.Add(this.ulAntragstellerPLZOrt, 0, 2);
            this.tlpg1.Controls.Add(this.utAntragstellerHausnummer, 4, 1);
            this.tlpg1.Controls.Add(this.utAntragstellerStrasse, 1, 1);
            this.tlpg1.Controls.Add(this.ulAntragstellerStrasse, 0, 1);
            this.tlpg1.Controls.Add(this.utAntragstellerVorname, 3, 0);
            this.tlpg1.Controls.Add(this.utAntragstellerName, 1, 0);
            this.tlpg1.Controls.Add(this.ulAntragstellerName, 0, 0);
            this.tlpg1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpg1.Location = new System.Drawing.Point(3, 3);
            this.tlpg1.Name = "tlpg1";
            this.tlpg1.RowCount = 13;
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpg1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tlpg1.Size = new System.Drawing.Size(188, 0);
            this.tlpg1.TabIndex = 0;
            // 
            // utVertreterEmail
            // 
            this.tlpg1.SetColumnSpan(this.utVertreterEmail, 4);
            this.utVertreterEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterEmail.Location = new System.Drawing.Point(115, 264);
            this.utVertreterEmail.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterEmail.MaxLength = 50;
            this.utVertreterEmail.Name = "utVertreterEmail";
            this.utVertreterEmail.Size = new System.Drawing.Size(71, 21);
            this.utVertreterEmail.TabIndex = 75;
            // 
            // ulVertreterEmail
            // 
            this.ulVertreterEmail.Appearance.TextVAlignAsString = "Middle";
            this.ulVertreterEmail.AutoSize = true;
            this.ulVertreterEmail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVertreterEmail.Location = new System.Drawing.Point(2, 264);
            this.ulVertreterEmail.Margin = new System.Windows.Forms.Padding(2);
            this.ulVertreterEmail.Name = "ulVertreterEmail";
            this.ulVertreterEmail.Size = new System.Drawing.Size(109, 21);
            this.ulVertreterEmail.TabIndex = 74;
            this.ulVertreterEmail.Text = "&Email";
            // 
            // utVertreterFax
            // 
            this.tlpg1.SetColumnSpan(this.utVertreterFax, 2);
            this.utVertreterFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterFax.Location = new System.Drawing.Point(152, 239);
            this.utVertreterFax.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterFax.MaxLength = 30;
            this.utVertreterFax.Name = "utVertreterFax";
            this.utVertreterFax.Size = new System.Drawing.Size(34, 21);
            this.utVertreterFax.TabIndex = 73;
            // 
            // utVertreterTelefon
            // 
            this.tlpg1.SetColumnSpan(this.utVertreterTelefon, 2);
            this.utVertreterTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterTelefon.Location = new System.Drawing.Point(115, 239);
            this.utVertreterTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterTelefon.MaxLength = 30;
            this.utVertreterTelefon.Name = "utVertreterTelefon";
            this.utVertreterTelefon.Size = new System.Drawing.Size(33, 21);
            this.utVertreterTelefon.TabIndex = 71;
            // 
            // ulVertreterTelefon
            // 
            this.ulVertreterTelefon.Appearance.TextVAlignAsString = "Middle";
            this.ulVertreterTelefon.AutoSize = true;
            this.ulVertreterTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVertreterTelefon.Location = new System.Drawing.Point(2, 239);
            this.ulVertreterTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulVertreterTelefon.Name = "ulVertreterTelefon";
            this.ulVertreterTelefon.Size = new System.Drawing.Size(109, 21);
            this.ulVertreterTelefon.TabIndex = 70;
            this.ulVertreterTelefon.Text = "&Telefon/Fax";
            // 
            // utVertreterOrt
            // 
            this.tlpg1.SetColumnSpan(this.utVertreterOrt, 3);
            this.utVertreterOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterOrt.Location = new System.Drawing.Point(137, 214);
            this.utVertreterOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterOrt.MaxLength = 50;
            this.utVertreterOrt.Name = "utVertreterOrt";
            this.utVertreterOrt.Size = new System.Drawing.Size(49, 21);
            this.utVertreterOrt.TabIndex = 69;
            // 
            // utVertreterPLZ
            // 
            this.utVertreterPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterPLZ.Location = new System.Drawing.Point(115, 214);
            this.utVertreterPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterPLZ.MaxLength = 5;
            this.utVertreterPLZ.Name = "utVertreterPLZ";
            this.utVertreterPLZ.Size = new System.Drawing.Size(18, 21);
            this.utVertreterPLZ.TabIndex = 68;
            // 
            // ulVertreterPLZOrt
            // 
            this.ulVertreterPLZOrt.Appearance.TextVAlignAsString = "Middle";
            this.ulVertreterPLZOrt.AutoSize = true;
            this.ulVertreterPLZOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVertreterPLZOrt.Location = new System.Drawing.Point(2, 214);
            this.ulVertreterPLZOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulVertreterPLZOrt.Name = "ulVertreterPLZOrt";
            this.ulVertreterPLZOrt.Size = new System.Drawing.Size(109, 21);
            this.ulVertreterPLZOrt.TabIndex = 67;
            this.ulVertreterPLZOrt.Text = "PLZ/&Ort";
            // 
            // utVertreterHausnummer
            // 
            this.utVertreterHausnummer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVertreterHausnummer.Location = new System.Drawing.Point(174, 189);
            this.utVertreterHausnummer.Margin = new System.Windows.Forms.Padding(2);
            this.utVertreterHausnummer.MaxLength = 5;
            this.utVertreterHausnummer.Name = "utVertreterHausnummer";
        }
    }
}
