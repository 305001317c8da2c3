namespace Client.Forms
{
    partial class fSchuldaten
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinEditors.EditorButton editorButton1 = new Infragistics.Win.UltraWinEditors.EditorButton("Suche");
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance6 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance7 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance8 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance9 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance10 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance12 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance13 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance14 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance15 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance16 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance17 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance18 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance19 = new Infragistics.Win.Appearance();
            Infragistics.Win.ValueListItem valueListItem1 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.ValueListItem valueListItem2 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.UltraWinEditors.EditorButton editorButton2 = new Infragistics.Win.UltraWinEditors.EditorButton("Suche");
            Infragistics.Win.UltraWinEditors.EditorButton editorButton3 = new Infragistics.Win.UltraWinEditors.EditorButton("Suche");
            this.tpSchuldaten = new System.Windows.Forms.TableLayoutPanel();
            this.ulUnterschrift = new Infragistics.Win.Misc.UltraLabel();
            this.utSiegel = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.binding = new System.Windows.Forms.BindingSource(this.components);
            this.ulSiegel = new Infragistics.Win.Misc.UltraLabel();
            this.ulLogo = new Infragistics.Win.Misc.UltraLabel();
            this.ulGraphiken = new Infragistics.Win.Misc.UltraLabel();
            this.utFunktion = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulFunktion = new Infragistics.Win.Misc.UltraLabel();
            this.utNachname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulNachname = new Infragistics.Win.Misc.UltraLabel();
            this.utVorname = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulVorname = new Infragistics.Win.Misc.UltraLabel();
            this.utTitel = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulTitel = new Infragistics.Win.Misc.UltraLabel();
            this.ulSchulleiter = new Infragistics.Win.Misc.UltraLabel();
            this.ulAnrede = new Infragistics.Win.Misc.UltraLabel();
            this.utWeb = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulWeb = new Infragistics.Win.Misc.UltraLabel();
            this.utMail = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulMail = new Infragistics.Win.Misc.UltraLabel();
            this.utFax = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulFax = new Infragistics.Win.Misc.UltraLabel();
            this.utTelefon = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulTelefon = new Infragistics.Win.Misc.UltraLabel();
            this.utOrt = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utPLZ = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulOrt = new Infragistics.Win.Misc.UltraLabel();
            this.utHsNr = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utStrasse = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulStrasse = new Infragistics.Win.Misc.UltraLabel();
            this.utSchulnummer = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulSchulnummer = new Infragistics.Win.Misc.UltraLabel();
            this.utBezeichnung = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulName = new Infragistics.Win.Misc.UltraLabel();
            this.utName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ulBezeichnung = new Infragistics.Win.Misc.UltraLabel();
            this.flpButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.ucAnrede = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
            this.utLogo = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.utUnterschrift = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ofd = new System.Windows.Forms.OpenFileDialog();
            this.tpSchuldaten.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utSiegel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.binding)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utFunktion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utNachname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVorname)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utTitel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utWeb)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utMail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utFax)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utTelefon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utOrt)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utPLZ)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utHsNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utStrasse)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSchulnummer)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBezeichnung)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utName)).BeginInit();
            this.flpButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ucAnrede)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utUnterschrift)).BeginInit();
            this.SuspendLayout();
            // 
            // tpSchuldaten
            // 
            this.tpSchuldaten.AutoSize = true;
            this.tpSchuldaten.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tpSchuldaten.ColumnCount = 4;
            this.tpSchuldaten.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tpSchuldaten.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tpSchuldaten.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tpSchuldaten.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tpSchuldaten.Controls.Add(this.ulUnterschrift, 0, 22);
            this.tpSchuldaten.Controls.Add(this.utSiegel, 1, 21);
            this.tpSchuldaten.Controls.Add(this.ulSiegel, 0, 21);
            this.tpSchuldaten.Controls.Add(this.ulLogo, 0, 20);
            this.tpSchuldaten.Controls.Add(this.ulGraphiken, 0, 19);
            this.tpSchuldaten.Controls.Add(this.utFunktion, 1, 17);
            this.tpSchuldaten.Controls.Add(this.ulFunktion, 0, 17);
            this.tpSchuldaten.Controls.Add(this.utNachname, 1, 16);
            this.tpSchuldaten.Controls.Add(this.ulNachname, 0, 16);
            this.tpSchuldaten.Controls.Add(this.utVorname, 1, 15);
            this.tpSchuldaten.Controls.Add(this.ulVorname, 0, 15);
            this.tpSchuldaten.Controls.Add(this.utTitel, 1, 14);
            this.tpSchuldaten.Controls.Add(this.ulTitel, 0, 14);
            this.tpSchuldaten.Controls.Add(this.ulSchulleiter, 0, 12);
            this.tpSchuldaten.Controls.Add(this.ulAnrede, 0, 13);
            this.tpSchuldaten.Controls.Add(this.utWeb, 1, 10);
            this.tpSchuldaten.Controls.Add(this.ulWeb, 0, 10);
            this.tpSchuldaten.Controls.Add(this.utMail, 1, 9);
            this.tpSchuldaten.Controls.Add(this.ulMail, 0, 9);
            this.tpSchuldaten.Controls.Add(this.utFax, 1, 8);
            this.tpSchuldaten.Controls.Add(this.ulFax, 0, 8);
            this.tpSchuldaten.Controls.Add(this.utTelefon, 1, 7);
            this.tpSchuldaten.Controls.Add(this.ulTelefon, 0, 7);
            this.tpSchuldaten.Controls.Add(this.utOrt, 2, 5);
            this.tpSchuldaten.Controls.Add(this.utPLZ, 1, 5);
            this.tpSchuldaten.Controls.Add(this.ulOrt, 0, 5);
            this.tpSchuldaten.Controls.Add(this.utHsNr, 3, 4);
            this.tpSchuldaten.Controls.Add(this.utStrasse, 1, 4);
            this.tpSchuldaten.Controls.Add(this.ulStrasse, 0, 4);
            this.tpSchuldaten.Controls.Add(this.utSchulnummer, 1, 2);
            this.tpSchuldaten.Controls.Add(this.ulSchulnummer, 0, 2);
            this.tpSchuldaten.Controls.Add(this.utBezeichnung, 1, 1);
            this.tpSchuldaten.Controls.Add(this.ulName, 0, 0);
            this.tpSchuldaten.Controls.Add(this.utName, 1, 0);
            this.tpSchuldaten.Controls.Add(this.ulBezeichnung, 0, 1);
            this.tpSchuldaten.Controls.Add(this.flpButtons, 0, 23);
            this.tpSchuldaten.Controls.Add(this.ucAnrede, 1, 13);
            this.tpSchuldaten.Controls.Add(this.utLogo, 1, 20);
            this.tpSchuldaten.Controls.Add(this.utUnterschrift, 1, 22);
            this.tpSchuldaten.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tpSchuldaten.Location = new System.Drawing.Point(0, 0);
            this.tpSchuldaten.Margin = new System.Windows.Forms.Padding(2);
            this.tpSchuldaten.Name = "tpSchuldaten";
            this.tpSchuldaten.Padding = new System.Windows.Forms.Padding(6);
            this.tpSchuldaten.RowCount = 24;
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 6F));
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tpSchuldaten.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tpSchuldaten.Size = new System.Drawing.Size(417, 532);
            this.tpSchuldaten.TabIndex = 0;
            // 
            // ulUnterschrift
            // 
            appearance1.TextVAlignAsString = "Middle";
            this.ulUnterschrift.Appearance = appearance1;
            this.ulUnterschrift.AutoSize = true;
            this.ulUnterschrift.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulUnterschrift.Location = new System.Drawing.Point(8, 468);
            this.ulUnterschrift.Margin = new System.Windows.Forms.Padding(2);
            this.ulUnterschrift.Name = "ulUnterschrift";
            this.ulUnterschrift.Size = new System.Drawing.Size(109, 21);
            this.ulUnterschrift.TabIndex = 36;
            this.ulUnterschrift.Text = "U&nterschrift";
            // 
            // utSiegel
            // 
            editorButton1.Key = "Suche";
            editorButton1.Text = "...";
            this.utSiegel.ButtonsRight.Add(editorButton1);
            this.tpSchuldaten.SetColumnSpan(this.utSiegel, 3);
            this.utSiegel.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Siegel", true));
            this.utSiegel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSiegel.Location = new System.Drawing.Point(121, 443);
            this.utSiegel.Margin = new System.Windows.Forms.Padding(2);
            this.utSiegel.Name = "utSiegel";
            this.utSiegel.Size = new System.Drawing.Size(288, 21);
            this.utSiegel.TabIndex = 35;
            this.utSiegel.Tag = "Siegel";
            this.utSiegel.EditorButtonClick += new Infragistics.Win.UltraWinEditors.EditorButtonEventHandler(this.UtGrafik_EditorButtonClick);
            this.utSiegel.KeyUp += new System.Windows.Forms.KeyEventHandler(this.UtGrafik_KeyUp);
            // 
            // binding
            // 
            this.binding.DataSource = typeof(Client.Objects.Mandant);
            // 
            // ulSiegel
            // 
            appearance2.TextVAlignAsString = "Middle";
            this.ulSiegel.Appearance = appearance2;
            this.ulSiegel.AutoSize = true;
            this.ulSiegel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSiegel.Location = new System.Drawing.Point(8, 443);
            this.ulSiegel.Margin = new System.Windows.Forms.Padding(2);
            this.ulSiegel.Name = "ulSiegel";
            this.ulSiegel.Size = new System.Drawing.Size(109, 21);
            this.ulSiegel.TabIndex = 34;
            this.ulSiegel.Text = "S&iegel";
            // 
            // ulLogo
            // 
            appearance3.TextVAlignAsString = "Middle";
            this.ulLogo.Appearance = appearance3;
            this.ulLogo.AutoSize = true;
            this.ulLogo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulLogo.Location = new System.Drawing.Point(8, 418);
            this.ulLogo.Margin = new System.Windows.Forms.Padding(2);
            this.ulLogo.Name = "ulLogo";
            this.ulLogo.Size = new System.Drawing.Size(109, 21);
            this.ulLogo.TabIndex = 32;
            this.ulLogo.Text = "&Logo";
            // 
            // ulGraphiken
            // 
            appearance4.FontData.BoldAsString = "True";
            this.ulGraphiken.Appearance = appearance4;
            this.ulGraphiken.AutoSize = true;
            this.ulGraphiken.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulGraphiken.Location = new System.Drawing.Point(8, 400);
            this.ulGraphiken.Margin = new System.Windows.Forms.Padding(2);
            this.ulGraphiken.Name = "ulGraphiken";
            this.ulGraphiken.Size = new System.Drawing.Size(109, 14);
            this.ulGraphiken.TabIndex = 31;
            this.ulGraphiken.Text = "Grafiken";
            // 
            // utFunktion
            // 
            this.tpSchuldaten.SetColumnSpan(this.utFunktion, 3);
            this.utFunktion.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "SchulleiterFunktion", true));
            this.utFunktion.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utFunktion.Location = new System.Drawing.Point(121, 369);
            this.utFunktion.Margin = new System.Windows.Forms.Padding(2);
            this.utFunktion.MaxLength = 30;
            this.utFunktion.Name = "utFunktion";
            this.utFunktion.Size = new System.Drawing.Size(288, 21);
            this.utFunktion.TabIndex = 30;
            // 
            // ulFunktion
            // 
            appearance5.TextVAlignAsString = "Middle";
            this.ulFunktion.Appearance = appearance5;
            this.ulFunktion.AutoSize = true;
            this.ulFunktion.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulFunktion.Location = new System.Drawing.Point(8, 369);
            this.ulFunktion.Margin = new System.Windows.Forms.Padding(2);
            this.ulFunktion.Name = "ulFunktion";
            this.ulFunktion.Size = new System.Drawing.Size(109, 21);
            this.ulFunktion.TabIndex = 29;
            this.ulFunktion.Text = "Fun&ktion";
            // 
            // utNachname
            // 
            this.tpSchuldaten.SetColumnSpan(this.utNachname, 3);
            this.utNachname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "SchulleiterNachname", true));
            this.utNachname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utNachname.Location = new System.Drawing.Point(121, 344);
            this.utNachname.Margin = new System.Windows.Forms.Padding(2);
            this.utNachname.MaxLength = 30;
            this.utNachname.Name = "utNachname";
            this.utNachname.Size = new System.Drawing.Size(288, 21);
            this.utNachname.TabIndex = 28;
            // 
            // ulNachname
            // 
            appearance6.TextVAlignAsString = "Middle";
            this.ulNachname.Appearance = appearance6;
            this.ulNachname.AutoSize = true;
            this.ulNachname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulNachname.Location = new System.Drawing.Point(8, 344);
            this.ulNachname.Margin = new System.Windows.Forms.Padding(2);
            this.ulNachname.Name = "ulNachname";
            this.ulNachname.Size = new System.Drawing.Size(109, 21);
            this.ulNachname.TabIndex = 27;
            this.ulNachname.Text = "Na&chname";
            // 
            // utVorname
            // 
            this.tpSchuldaten.SetColumnSpan(this.utVorname, 3);
            this.utVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "SchulleiterVorname", true));
            this.utVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utVorname.Location = new System.Drawing.Point(121, 319);
            this.utVorname.Margin = new System.Windows.Forms.Padding(2);
            this.utVorname.MaxLength = 30;
            this.utVorname.Name = "utVorname";
            this.utVorname.Size = new System.Drawing.Size(288, 21);
            this.utVorname.TabIndex = 26;
            // 
            // ulVorname
            // 
            appearance7.TextVAlignAsString = "Middle";
            this.ulVorname.Appearance = appearance7;
            this.ulVorname.AutoSize = true;
            this.ulVorname.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVorname.Location = new System.Drawing.Point(8, 319);
            this.ulVorname.Margin = new System.Windows.Forms.Padding(2);
            this.ulVorname.Name = "ulVorname";
            this.ulVorname.Size = new System.Drawing.Size(109, 21);
            this.ulVorname.TabIndex = 25;
            this.ulVorname.Text = "&Vorname";
            // 
            // utTitel
            // 
            this.utTitel.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "SchulleiterTitel", true));
            this.utTitel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utTitel.Location = new System.Drawing.Point(121, 294);
            this.utTitel.Margin = new System.Windows.Forms.Padding(2);
            this.utTitel.MaxLength = 30;
            this.utTitel.Name = "utTitel";
            this.utTitel.Size = new System.Drawing.Size(83, 21);
            this.utTitel.TabIndex = 24;
            // 
            // ulTitel
            // 
            appearance8.TextVAlignAsString = "Middle";
            this.ulTitel.Appearance = appearance8;
            this.ulTitel.AutoSize = true;
            this.ulTitel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulTitel.Location = new System.Drawing.Point(8, 294);
            this.ulTitel.Margin = new System.Windows.Forms.Padding(2);
            this.ulTitel.Name = "ulTitel";
            this.ulTitel.Size = new System.Drawing.Size(109, 21);
            this.ulTitel.TabIndex = 23;
            this.ulTitel.Text = "&Titel";
            // 
            // ulSchulleiter
            // 
            appearance9.FontData.BoldAsString = "True";
            this.ulSchulleiter.Appearance = appearance9;
            this.ulSchulleiter.AutoSize = true;
            this.ulSchulleiter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSchulleiter.Location = new System.Drawing.Point(8, 251);
            this.ulSchulleiter.Margin = new System.Windows.Forms.Padding(2);
            this.ulSchulleiter.Name = "ulSchulleiter";
            this.ulSchulleiter.Size = new System.Drawing.Size(109, 14);
            this.ulSchulleiter.TabIndex = 20;
            this.ulSchulleiter.Text = "Schulleiter";
            // 
            // ulAnrede
            // 
            appearance10.TextVAlignAsString = "Middle";
            this.ulAnrede.Appearance = appearance10;
            this.ulAnrede.AutoSize = true;
            this.ulAnrede.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulAnrede.Location = new System.Drawing.Point(8, 269);
            this.ulAnrede.Margin = new System.Windows.Forms.Padding(2);
            this.ulAnrede.Name = "ulAnrede";
            this.ulAnrede.Size = new System.Drawing.Size(109, 21);
            this.ulAnrede.TabIndex = 21;
            this.ulAnrede.Text = "&Anrede";
            // 
            // utWeb
            // 
            this.tpSchuldaten.SetColumnSpan(this.utWeb, 3);
            this.utWeb.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Web", true));
            this.utWeb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utWeb.Location = new System.Drawing.Point(121, 220);
            this.utWeb.Margin = new System.Windows.Forms.Padding(2);
            this.utWeb.MaxLength = 50;
            this.utWeb.Name = "utWeb";
            this.utWeb.Size = new System.Drawing.Size(288, 21);
            this.utWeb.TabIndex = 19;
            // 
            // ulWeb
            // 
            appearance11.TextVAlignAsString = "Middle";
            this.ulWeb.Appearance = appearance11;
            this.ulWeb.AutoSize = true;
            this.ulWeb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulWeb.Location = new System.Drawing.Point(8, 220);
            this.ulWeb.Margin = new System.Windows.Forms.Padding(2);
            this.ulWeb.Name = "ulWeb";
            this.ulWeb.Size = new System.Drawing.Size(109, 21);
            this.ulWeb.TabIndex = 18;
            this.ulWeb.Text = "&Web";
            // 
            // utMail
            // 
            this.tpSchuldaten.SetColumnSpan(this.utMail, 3);
            this.utMail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Mail", true));
            this.utMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utMail.Location = new System.Drawing.Point(121, 195);
            this.utMail.Margin = new System.Windows.Forms.Padding(2);
            this.utMail.MaxLength = 50;
            this.utMail.Name = "utMail";
            this.utMail.Size = new System.Drawing.Size(288, 21);
            this.utMail.TabIndex = 17;
            // 
            // ulMail
            // 
            appearance12.TextVAlignAsString = "Middle";
            this.ulMail.Appearance = appearance12;
            this.ulMail.AutoSize = true;
            this.ulMail.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulMail.Location = new System.Drawing.Point(8, 195);
            this.ulMail.Margin = new System.Windows.Forms.Padding(2);
            this.ulMail.Name = "ulMail";
            this.ulMail.Size = new System.Drawing.Size(109, 21);
            this.ulMail.TabIndex = 16;
            this.ulMail.Text = "&Email";
            // 
            // utFax
            // 
            this.tpSchuldaten.SetColumnSpan(this.utFax, 3);
            this.utFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Fax", true));
            this.utFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utFax.Location = new System.Drawing.Point(121, 170);
            this.utFax.Margin = new System.Windows.Forms.Padding(2);
            this.utFax.MaxLength = 30;
            this.utFax.Name = "utFax";
            this.utFax.Size = new System.Drawing.Size(288, 21);
            this.utFax.TabIndex = 15;
            // 
            // ulFax
            // 
            appearance13.TextVAlignAsString = "Middle";
            this.ulFax.Appearance = appearance13;
            this.ulFax.AutoSize = true;
            this.ulFax.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulFax.Location = new System.Drawing.Point(8, 170);
            this.ulFax.Margin = new System.Windows.Forms.Padding(2);
            this.ulFax.Name = "ulFax";
            this.ulFax.Size = new System.Drawing.Size(109, 21);
            this.ulFax.TabIndex = 14;
            this.ulFax.Text = "&Fax";
            // 
            // utTelefon
            // 
            this.tpSchuldaten.SetColumnSpan(this.utTelefon, 3);
            this.utTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Telefon", true));
            this.utTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utTelefon.Location = new System.Drawing.Point(121, 145);
            this.utTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.utTelefon.MaxLength = 30;
            this.utTelefon.Name = "utTelefon";
            this.utTelefon.Size = new System.Drawing.Size(288, 21);
            this.utTelefon.TabIndex = 13;
            // 
            // ulTelefon
            // 
            appearance14.TextVAlignAsString = "Middle";
            this.ulTelefon.Appearance = appearance14;
            this.ulTelefon.AutoSize = true;
            this.ulTelefon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulTelefon.Location = new System.Drawing.Point(8, 145);
            this.ulTelefon.Margin = new System.Windows.Forms.Padding(2);
            this.ulTelefon.Name = "ulTelefon";
            this.ulTelefon.Size = new System.Drawing.Size(109, 21);
            this.ulTelefon.TabIndex = 12;
            this.ulTelefon.Text = "&Telefon";
            // 
            // utOrt
            // 
            this.tpSchuldaten.SetColumnSpan(this.utOrt, 2);
            this.utOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Ort", true));
            this.utOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utOrt.Location = new System.Drawing.Point(208, 114);
            this.utOrt.Margin = new System.Windows.Forms.Padding(2);
            this.utOrt.MaxLength = 50;
            this.utOrt.Name = "utOrt";
            this.utOrt.Size = new System.Drawing.Size(201, 21);
            this.utOrt.TabIndex = 11;
            // 
            // utPLZ
            // 
            this.utPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "PLZ", true));
            this.utPLZ.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utPLZ.Location = new System.Drawing.Point(121, 114);
            this.utPLZ.Margin = new System.Windows.Forms.Padding(2);
            this.utPLZ.MaxLength = 5;
            this.utPLZ.Name = "utPLZ";
            this.utPLZ.Size = new System.Drawing.Size(83, 21);
            this.utPLZ.TabIndex = 10;
            // 
            // ulOrt
            // 
            appearance15.TextVAlignAsString = "Middle";
            this.ulOrt.Appearance = appearance15;
            this.ulOrt.AutoSize = true;
            this.ulOrt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulOrt.Location = new System.Drawing.Point(8, 114);
            this.ulOrt.Margin = new System.Windows.Forms.Padding(2);
            this.ulOrt.Name = "ulOrt";
            this.ulOrt.Size = new System.Drawing.Size(109, 21);
            this.ulOrt.TabIndex = 9;
            this.ulOrt.Text = "PLZ/&Ort";
            // 
            // utHsNr
            // 
            this.utHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Hausnummer", true));
            this.utHsNr.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utHsNr.Location = new System.Drawing.Point(354, 89);
            this.utHsNr.Margin = new System.Windows.Forms.Padding(2);
            this.utHsNr.MaxLength = 5;
            this.utHsNr.Name = "utHsNr";
            this.utHsNr.Size = new System.Drawing.Size(55, 21);
            this.utHsNr.TabIndex = 8;
            // 
            // utStrasse
            // 
            this.tpSchuldaten.SetColumnSpan(this.utStrasse, 2);
            this.utStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Strasse", true));
            this.utStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utStrasse.Location = new System.Drawing.Point(121, 89);
            this.utStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.utStrasse.MaxLength = 50;
            this.utStrasse.Name = "utStrasse";
            this.utStrasse.Size = new System.Drawing.Size(229, 21);
            this.utStrasse.TabIndex = 7;
            // 
            // ulStrasse
            // 
            appearance16.TextVAlignAsString = "Middle";
            this.ulStrasse.Appearance = appearance16;
            this.ulStrasse.AutoSize = true;
            this.ulStrasse.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulStrasse.Location = new System.Drawing.Point(8, 89);
            this.ulStrasse.Margin = new System.Windows.Forms.Padding(2);
            this.ulStrasse.Name = "ulStrasse";
            this.ulStrasse.Size = new System.Drawing.Size(109, 21);
            this.ulStrasse.TabIndex = 6;
            this.ulStrasse.Text = "&Straße/Hausnummer";
            // 
            // utSchulnummer
            // 
            this.utSchulnummer.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Schulnummer", true));
            this.utSchulnummer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSchulnummer.Location = new System.Drawing.Point(121, 58);
            this.utSchulnummer.Margin = new System.Windows.Forms.Padding(2);
            this.utSchulnummer.MaxLength = 10;
            this.utSchulnummer.Name = "utSchulnummer";
            this.utSchulnummer.Size = new System.Drawing.Size(83, 21);
            this.utSchulnummer.TabIndex = 5;
            // 
            // ulSchulnummer
            // 
            appearance17.TextVAlignAsString = "Middle";
            this.ulSchulnummer.Appearance = appearance17;
            this.ulSchulnummer.AutoSize = true;
            this.ulSchulnummer.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSchulnummer.Location = new System.Drawing.Point(8, 58);
            this.ulSchulnummer.Margin = new System.Windows.Forms.Padding(2);
            this.ulSchulnummer.Name = "ulSchulnummer";
            this.ulSchulnummer.Size = new System.Drawing.Size(109, 21);
            this.ulSchulnummer.TabIndex = 4;
            this.ulSchulnummer.Text = "Sch&ulnummer";
            // 
            // utBezeichnung
            // 
            this.tpSchuldaten.SetColumnSpan(this.utBezeichnung, 3);
            this.utBezeichnung.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Bezeichnung", true));
            this.utBezeichnung.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utBezeichnung.Location = new System.Drawing.Point(121, 33);
            this.utBezeichnung.Margin = new System.Windows.Forms.Padding(2);
            this.utBezeichnung.MaxLength = 50;
            this.utBezeichnung.Name = "utBezeichnung";
            this.utBezeichnung.Size = new System.Drawing.Size(288, 21);
            this.utBezeichnung.TabIndex = 3;
            // 
            // ulName
            // 
            appearance18.TextVAlignAsString = "Middle";
            this.ulName.Appearance = appearance18;
            this.ulName.AutoSize = true;
            this.ulName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulName.Location = new System.Drawing.Point(8, 8);
            this.ulName.Margin = new System.Windows.Forms.Padding(2);
            this.ulName.Name = "ulName";
            this.ulName.Size = new System.Drawing.Size(109, 21);
            this.ulName.TabIndex = 0;
            this.ulName.Text = "&Name";
            // 
            // utName
            // 
            this.tpSchuldaten.SetColumnSpan(this.utName, 3);
            this.utName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Name", true));
            this.utName.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utName.Location = new System.Drawing.Point(121, 8);
            this.utName.Margin = new System.Windows.Forms.Padding(2);
            this.utName.MaxLength = 50;
            this.utName.Name = "utName";
            this.utName.Size = new System.Drawing.Size(288, 21);
            this.utName.TabIndex = 1;
            // 
            // ulBezeichnung
            // 
            appearance19.TextVAlignAsString = "Middle";
            this.ulBezeichnung.Appearance = appearance19;
            this.ulBezeichnung.AutoSize = true;
            this.ulBezeichnung.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulBezeichnung.Location = new System.Drawing.Point(8, 33);
            this.ulBezeichnung.Margin = new System.Windows.Forms.Padding(2);
            this.ulBezeichnung.Name = "ulBezeichnung";
            this.ulBezeichnung.Size = new System.Drawing.Size(109, 21);
            this.ulBezeichnung.TabIndex = 2;
            this.ulBezeichnung.Text = "&Bezeichnung";
            // 
            // flpButtons
            // 
            this.flpButtons.AutoSize = true;
            this.flpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tpSchuldaten.SetColumnSpan(this.flpButtons, 4);
            this.flpButtons.Controls.Add(this.ubOK);
            this.flpButtons.Controls.Add(this.ubCancel);
            this.flpButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpButtons.Location = new System.Drawing.Point(6, 501);
            this.flpButtons.Margin = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.flpButtons.Name = "flpButtons";
            this.flpButtons.Size = new System.Drawing.Size(405, 25);
            this.flpButtons.TabIndex = 38;
            // 
            // ubOK
            // 
            this.ubOK.Location = new System.Drawing.Point(313, 2);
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
            this.ubCancel.Location = new System.Drawing.Point(219, 2);
            this.ubCancel.Margin = new System.Windows.Forms.Padding(2);
            this.ubCancel.Name = "ubCancel";
            this.ubCancel.Size = new System.Drawing.Size(90, 21);
            this.ubCancel.TabIndex = 0;
            this.ubCancel.Text = "Abbrechen";
            // 
            // ucAnrede
            // 
            this.ucAnrede.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "SchulleiterAnrede", true));
            this.ucAnrede.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ucAnrede.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
            valueListItem1.DataValue = "Herr";
            valueListItem1.DisplayText = "Herr";
            valueListItem2.DataValue = "Frau";
            valueListItem2.DisplayText = "Frau";
            this.ucAnrede.Items.AddRange(new Infragistics.Win.ValueListItem[] {
            valueListItem1,
            valueListItem2});
            this.ucAnrede.Location = new System.Drawing.Point(121, 269);
            this.ucAnrede.Margin = new System.Windows.Forms.Padding(2);
            this.ucAnrede.Name = "ucAnrede";
            this.ucAnrede.Size = new System.Drawing.Size(83, 21);
            this.ucAnrede.TabIndex = 22;
            // 
            // utLogo
            // 
            editorButton2.Key = "Suche";
            editorButton2.Text = "...";
            this.utLogo.ButtonsRight.Add(editorButton2);
            this.tpSchuldaten.SetColumnSpan(this.utLogo, 3);
            this.utLogo.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Logo", true));
            this.utLogo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utLogo.Location = new System.Drawing.Point(121, 418);
            this.utLogo.Margin = new System.Windows.Forms.Padding(2);
            this.utLogo.Name = "utLogo";
            this.utLogo.Size = new System.Drawing.Size(288, 21);
            this.utLogo.TabIndex = 33;
            this.utLogo.Tag = "Logo";
            this.utLogo.EditorButtonClick += new Infragistics.Win.UltraWinEditors.EditorButtonEventHandler(this.UtGrafik_EditorButtonClick);
            this.utLogo.KeyUp += new System.Windows.Forms.KeyEventHandler(this.UtGrafik_KeyUp);
            // 
            // utUnterschrift
            // 
            editorButton3.Key = "Suche";
            editorButton3.Text = "...";
            this.utUnterschrift.ButtonsRight.Add(editorButton3);
            this.tpSchuldaten.SetColumnSpan(this.utUnterschrift, 3);
            this.utUnterschrift.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.binding, "Unterschrift", true));
            this.utUnterschrift.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utUnterschrift.Location = new System.Drawing.Point(121, 468);
            this.utUnterschrift.Margin = new System.Windows.Forms.Padding(2);
            this.utUnterschrift.Name = "utUnterschrift";
            this.utUnterschrift.Size = new System.Drawing.Size(288, 21);
            this.utUnterschrift.TabIndex = 37;
            this.utUnterschrift.Tag = "Unterschrift";
            this.utUnterschrift.EditorButtonClick += new Infragistics.Win.UltraWinEditors.EditorButtonEventHandler(this.UtGrafik_EditorButtonClick);
            this.utUnterschrift.KeyUp += new System.Windows.Forms.KeyEventHandler(this.UtGrafik_KeyUp);
            // 
            // ofd
            // 
            this.ofd.Filter = "Bilddateien|*.bmp;*.png;*.gif;*.ico;*.pbm;*.pgm;*.ppm;*.jbig;*.jbig2;*.jpg;*.jpeg;*.pxc;*.dcx;*.tga;*.tif;*.tiff";
            this.ofd.Title = "Bilddatei auswählen";
            // 
            // fSchuldaten
            // 
            this.AcceptButton = this.ubOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.AutoScroll = true;
            this.CancelButton = this.ubCancel;
            this.ClientSize = new System.Drawing.Size(417, 532);
            this.Controls.Add(this.tpSchuldaten);
            this.MaximumSize = new System.Drawing.Size(1444, 1000);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(326, 89);
            this.Name = "fSchuldaten";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Schuldaten";
            this.Load += new System.EventHandler(this.FSchuldaten_Load);
            this.tpSchuldaten.ResumeLayout(false);
            this.tpSchuldaten.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utSiegel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.binding)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utFunktion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utNachname)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utVorname)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utTitel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utWeb)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utMail)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utFax)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utTelefon)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utOrt)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utPLZ)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utHsNr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utStrasse)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utSchulnummer)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utBezeichnung)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utName)).EndInit();
            this.flpButtons.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.ucAnrede)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utUnterschrift)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.TableLayoutPanel tpSchuldaten;
        private Infragistics.Win.Misc.UltraLabel ulName;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utHsNr;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utStrasse;
        private Infragistics.Win.Misc.UltraLabel ulStrasse;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSchulnummer;
        private Infragistics.Win.Misc.UltraLabel ulSchulnummer;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utBezeichnung;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utName;
        private Infragistics.Win.Misc.UltraLabel ulBezeichnung;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utPLZ;
        private Infragistics.Win.Misc.UltraLabel ulOrt;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utWeb;
        private Infragistics.Win.Misc.UltraLabel ulWeb;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utMail;
        private Infragistics.Win.Misc.UltraLabel ulMail;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utFax;
        private Infragistics.Win.Misc.UltraLabel ulFax;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utTelefon;
        private Infragistics.Win.Misc.UltraLabel ulTelefon;
        private System.Windows.Forms.FlowLayoutPanel flpButtons;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraLabel ulAnrede;
        private Infragistics.Win.UltraWinEditors.UltraComboEditor ucAnrede;
        private System.Windows.Forms.BindingSource binding;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utFunktion;
        private Infragistics.Win.Misc.UltraLabel ulFunktion;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utNachname;
        private Infragistics.Win.Misc.UltraLabel ulNachname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utVorname;
        private Infragistics.Win.Misc.UltraLabel ulVorname;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utTitel;
        private Infragistics.Win.Misc.UltraLabel ulTitel;
        private Infragistics.Win.Misc.UltraLabel ulSchulleiter;
        private Infragistics.Win.Misc.UltraLabel ulLogo;
        private Infragistics.Win.Misc.UltraLabel ulGraphiken;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utLogo;
        private Infragistics.Win.Misc.UltraLabel ulUnterschrift;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSiegel;
        private Infragistics.Win.Misc.UltraLabel ulSiegel;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utUnterschrift;
        private System.Windows.Forms.OpenFileDialog ofd;
    }
}
