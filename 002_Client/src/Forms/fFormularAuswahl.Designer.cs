namespace Client.Forms
{
    partial class fFormularAuswahl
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
            Infragistics.Win.Appearance appearance20 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance21 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance22 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance23 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance24 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance25 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance26 = new Infragistics.Win.Appearance();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.ugGruppen = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.ugFormulare = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.flpButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubFormular = new Infragistics.Win.Misc.UltraButton();
            this.ubPersonsAuswahl = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.ubZaehlerProtokoll = new Infragistics.Win.Misc.UltraButton();
            this.ubHistorie = new Infragistics.Win.Misc.UltraButton();
            this.ulBeschreibung = new Infragistics.Win.Misc.UltraLabel();
            this.ulBeschreibungText = new Infragistics.Win.Misc.UltraLabel();
            this.ulSuche = new Infragistics.Win.Misc.UltraLabel();
            this.utSuche = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.timerSuche = new System.Windows.Forms.Timer(this.components);
            this.tlpMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugGruppen)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ugFormulare)).BeginInit();
            this.flpButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.utSuche)).BeginInit();
            this.SuspendLayout();
            // 
            // tlpMain
            // 
            this.tlpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpMain.ColumnCount = 4;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 15F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70F));
            this.tlpMain.Controls.Add(this.ugGruppen, 0, 0);
            this.tlpMain.Controls.Add(this.ugFormulare, 2, 1);
            this.tlpMain.Controls.Add(this.flpButtons, 0, 4);
            this.tlpMain.Controls.Add(this.ulBeschreibung, 2, 2);
            this.tlpMain.Controls.Add(this.ulBeschreibungText, 2, 3);
            this.tlpMain.Controls.Add(this.ulSuche, 2, 0);
            this.tlpMain.Controls.Add(this.utSuche, 3, 0);
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(0, 0);
            this.tlpMain.Margin = new System.Windows.Forms.Padding(2);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.Padding = new System.Windows.Forms.Padding(6);
            this.tlpMain.RowCount = 5;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.Size = new System.Drawing.Size(644, 447);
            this.tlpMain.TabIndex = 0;
            // 
            // ugGruppen
            // 
            appearance1.BackColor = System.Drawing.SystemColors.Window;
            appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugGruppen.DisplayLayout.Appearance = appearance1;
            this.ugGruppen.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
            this.ugGruppen.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugGruppen.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance2.BorderColor = System.Drawing.SystemColors.Window;
            this.ugGruppen.DisplayLayout.GroupByBox.Appearance = appearance2;
            appearance3.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugGruppen.DisplayLayout.GroupByBox.BandLabelAppearance = appearance3;
            this.ugGruppen.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugGruppen.DisplayLayout.GroupByBox.Hidden = true;
            appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance4.BackColor2 = System.Drawing.SystemColors.Control;
            appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical;
            appearance4.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugGruppen.DisplayLayout.GroupByBox.PromptAppearance = appearance4;
            this.ugGruppen.DisplayLayout.MaxColScrollRegions = 1;
            this.ugGruppen.DisplayLayout.MaxRowScrollRegions = 1;
            appearance5.BackColor = System.Drawing.SystemColors.Window;
            appearance5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ugGruppen.DisplayLayout.Override.ActiveCellAppearance = appearance5;
            appearance6.BackColor = System.Drawing.SystemColors.Highlight;
            appearance6.ForeColor = System.Drawing.SystemColors.HighlightText;
            this.ugGruppen.DisplayLayout.Override.ActiveRowAppearance = appearance6;
            this.ugGruppen.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
            this.ugGruppen.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.ugGruppen.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
            this.ugGruppen.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted;
            this.ugGruppen.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted;
            appearance7.BackColor = System.Drawing.SystemColors.Window;
            this.ugGruppen.DisplayLayout.Override.CardAreaAppearance = appearance7;
            appearance8.BorderColor = System.Drawing.Color.Silver;
            appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter;
            this.ugGruppen.DisplayLayout.Override.CellAppearance = appearance8;
            this.ugGruppen.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
            this.ugGruppen.DisplayLayout.Override.CellPadding = 0;
            appearance9.BackColor = System.Drawing.SystemColors.Control;
            appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element;
            appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical;
            appearance9.BorderColor = System.Drawing.SystemColors.Window;
            this.ugGruppen.DisplayLayout.Override.GroupByRowAppearance = appearance9;
            appearance10.TextHAlignAsString = "Left";
            this.ugGruppen.DisplayLayout.Override.HeaderAppearance = appearance10;
            this.ugGruppen.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.ugGruppen.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand;
            appearance11.BackColor = System.Drawing.SystemColors.Window;
            appearance11.BorderColor = System.Drawing.Color.Silver;
            this.ugGruppen.DisplayLayout.Override.RowAppearance = appearance11;
            this.ugGruppen.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False;
            this.ugGruppen.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugGruppen.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugGruppen.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single;
            appearance12.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugGruppen.DisplayLayout.Override.TemplateAddRowAppearance = appearance12;
            this.ugGruppen.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugGruppen.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugGruppen.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugGruppen.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ugGruppen.Location = new System.Drawing.Point(8, 8);
            this.ugGruppen.Margin = new System.Windows.Forms.Padding(2);
            this.ugGruppen.Name = "ugGruppen";
            this.tlpMain.SetRowSpan(this.ugGruppen, 4);
            this.ugGruppen.Size = new System.Drawing.Size(169, 395);
            this.ugGruppen.TabIndex = 0;
            this.ugGruppen.Text = "Gruppen";
            this.ugGruppen.AfterSelectChange += new Infragistics.Win.UltraWinGrid.AfterSelectChangeEventHandler(this.UgGruppen_AfterSelectChange);
            // 
            // ugFormulare
            // 
            this.tlpMain.SetColumnSpan(this.ugFormulare, 2);
            appearance13.BackColor = System.Drawing.SystemColors.Window;
            appearance13.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugFormulare.DisplayLayout.Appearance = appearance13;
            this.ugFormulare.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns;
            this.ugFormulare.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugFormulare.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance14.BorderColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.GroupByBox.Appearance = appearance14;
            appearance15.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugFormulare.DisplayLayout.GroupByBox.BandLabelAppearance = appearance15;
            this.ugFormulare.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugFormulare.DisplayLayout.GroupByBox.Hidden = true;
            appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance16.BackColor2 = System.Drawing.SystemColors.Control;
            appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical;
            appearance16.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugFormulare.DisplayLayout.GroupByBox.PromptAppearance = appearance16;
            this.ugFormulare.DisplayLayout.MaxColScrollRegions = 1;
            this.ugFormulare.DisplayLayout.MaxRowScrollRegions = 1;
            appearance17.BackColor = System.Drawing.SystemColors.Window;
            appearance17.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ugFormulare.DisplayLayout.Override.ActiveCellAppearance = appearance17;
            appearance18.BackColor = System.Drawing.SystemColors.Highlight;
            appearance18.ForeColor = System.Drawing.SystemColors.HighlightText;
            this.ugFormulare.DisplayLayout.Override.ActiveRowAppearance = appearance18;
            this.ugFormulare.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
            this.ugFormulare.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted;
            this.ugFormulare.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted;
            appearance19.BackColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.Override.CardAreaAppearance = appearance19;
            appearance20.BorderColor = System.Drawing.Color.Silver;
            appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter;
            this.ugFormulare.DisplayLayout.Override.CellAppearance = appearance20;
            this.ugFormulare.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
            this.ugFormulare.DisplayLayout.Override.CellPadding = 0;
            appearance21.BackColor = System.Drawing.SystemColors.Control;
            appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element;
            appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical;
            appearance21.BorderColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.Override.GroupByRowAppearance = appearance21;
            appearance22.TextHAlignAsString = "Left";
            this.ugFormulare.DisplayLayout.Override.HeaderAppearance = appearance22;
            this.ugFormulare.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.ugFormulare.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand;
            appearance23.BackColor = System.Drawing.SystemColors.Window;
            appearance23.BorderColor = System.Drawing.Color.Silver;
            this.ugFormulare.DisplayLayout.Override.RowAppearance = appearance23;
            this.ugFormulare.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugFormulare.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugFormulare.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single;
            appearance24.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugFormulare.DisplayLayout.Override.TemplateAddRowAppearance = appearance24;
            this.ugFormulare.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugFormulare.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugFormulare.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugFormulare.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ugFormulare.Location = new System.Drawing.Point(196, 38);
            this.ugFormulare.Margin = new System.Windows.Forms.Padding(2);
            this.ugFormulare.Name = "ugFormulare";
            this.ugFormulare.Size = new System.Drawing.Size(440, 273);
            this.ugFormulare.TabIndex = 3;
            this.ugFormulare.Text = "Formulare";
            this.ugFormulare.AfterSelectChange += new Infragistics.Win.UltraWinGrid.AfterSelectChangeEventHandler(this.UgFormulare_AfterSelectChange);
            this.ugFormulare.DoubleClickCell += new Infragistics.Win.UltraWinGrid.DoubleClickCellEventHandler(this.UgFormulare_DoubleClickCell);
            // 
            // flpButtons
            // 
            this.flpButtons.AutoSize = true;
            this.flpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpMain.SetColumnSpan(this.flpButtons, 4);
            this.flpButtons.Controls.Add(this.ubFormular);
            this.flpButtons.Controls.Add(this.ubPersonsAuswahl);
            this.flpButtons.Controls.Add(this.ubHistorie);
            this.flpButtons.Controls.Add(this.ubCancel);
            this.flpButtons.Controls.Add(this.ubZaehlerProtokoll);
            this.flpButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpButtons.Location = new System.Drawing.Point(8, 407);
            this.flpButtons.Margin = new System.Windows.Forms.Padding(2);
            this.flpButtons.Name = "flpButtons";
            this.flpButtons.Padding = new System.Windows.Forms.Padding(0, 8, 0, 0);
            this.flpButtons.Size = new System.Drawing.Size(628, 32);
            this.flpButtons.TabIndex = 6;
            // 
            // ubFormular
            // 
            this.ubFormular.Location = new System.Drawing.Point(538, 10);
            this.ubFormular.Margin = new System.Windows.Forms.Padding(2, 2, 0, 0);
            this.ubFormular.Name = "ubFormular";
            this.ubFormular.Size = new System.Drawing.Size(90, 21);
            this.ubFormular.TabIndex = 4;
            this.ubFormular.Text = "Zum &Formular";
            this.ubFormular.Click += new System.EventHandler(this.UbFormular_Click);
            // 
            // ubPersonsAuswahl
            // 
            this.ubPersonsAuswahl.Location = new System.Drawing.Point(444, 10);
            this.ubPersonsAuswahl.Margin = new System.Windows.Forms.Padding(2, 2, 2, 0);
            this.ubPersonsAuswahl.Name = "ubPersonsAuswahl";
            this.ubPersonsAuswahl.Size = new System.Drawing.Size(90, 21);
            this.ubPersonsAuswahl.TabIndex = 3;
            this.ubPersonsAuswahl.Text = "&Schülerauswahl";
            this.ubPersonsAuswahl.Click += new System.EventHandler(this.UbPersonsAuswahl_Click);
            // 
            // ubCancel
            // 
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.Location = new System.Drawing.Point(256, 10);
            this.ubCancel.Margin = new System.Windows.Forms.Padding(2, 2, 2, 0);
            this.ubCancel.Name = "ubCancel";
            this.ubCancel.Size = new System.Drawing.Size(90, 21);
            this.ubCancel.TabIndex = 1;
            this.ubCancel.Text = "Schließen";
            // 
            // ubZaehlerProtokoll
            // 
            this.ubZaehlerProtokoll.Location = new System.Drawing.Point(162, 10);
            this.ubZaehlerProtokoll.Margin = new System.Windows.Forms.Padding(0, 2, 2, 0);
            this.ubZaehlerProtokoll.Name = "ubZaehlerProtokoll";
            this.ubZaehlerProtokoll.Size = new System.Drawing.Size(90, 21);
            this.ubZaehlerProtokoll.TabIndex = 0;
            this.ubZaehlerProtokoll.Text = "&Zählerprotokoll";
            this.ubZaehlerProtokoll.Click += new System.EventHandler(this.UbZaehlerProtokoll_Click);
            // 
            // ubHistorie
            // 
            this.ubHistorie.Location = new System.Drawing.Point(350, 10);
            this.ubHistorie.Margin = new System.Windows.Forms.Padding(2, 2, 2, 0);
            this.ubHistorie.Name = "ubHistorie";
            this.ubHistorie.Size = new System.Drawing.Size(90, 21);
            this.ubHistorie.TabIndex = 2;
            this.ubHistorie.Text = "&Historie";
            this.ubHistorie.UseHotTracking = Infragistics.Win.DefaultableBoolean.False;
            this.ubHistorie.Click += new System.EventHandler(this.UbHistorie_Click);
            // 
            // ulBeschreibung
            // 
            this.ulBeschreibung.AutoSize = true;
            this.tlpMain.SetColumnSpan(this.ulBeschreibung, 2);
            this.ulBeschreibung.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulBeschreibung.Location = new System.Drawing.Point(196, 320);
            this.ulBeschreibung.Margin = new System.Windows.Forms.Padding(2, 7, 2, 2);
            this.ulBeschreibung.Name = "ulBeschreibung";
            this.ulBeschreibung.Size = new System.Drawing.Size(440, 14);
            this.ulBeschreibung.TabIndex = 4;
            this.ulBeschreibung.Text = "Beschreibung";
            // 
            // ulBeschreibungText
            // 
            appearance25.BackColor = System.Drawing.SystemColors.Window;
            this.ulBeschreibungText.Appearance = appearance25;
            this.ulBeschreibungText.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid;
            this.tlpMain.SetColumnSpan(this.ulBeschreibungText, 2);
            this.ulBeschreibungText.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulBeschreibungText.Location = new System.Drawing.Point(196, 338);
            this.ulBeschreibungText.Margin = new System.Windows.Forms.Padding(2);
            this.ulBeschreibungText.Name = "ulBeschreibungText";
            this.ulBeschreibungText.Size = new System.Drawing.Size(440, 65);
            this.ulBeschreibungText.TabIndex = 5;
            // 
            // ulSuche
            // 
            appearance26.TextVAlignAsString = "Middle";
            this.ulSuche.Appearance = appearance26;
            this.ulSuche.AutoSize = true;
            this.ulSuche.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulSuche.Location = new System.Drawing.Point(196, 8);
            this.ulSuche.Margin = new System.Windows.Forms.Padding(2, 2, 2, 7);
            this.ulSuche.Name = "ulSuche";
            this.ulSuche.Size = new System.Drawing.Size(36, 21);
            this.ulSuche.TabIndex = 1;
            this.ulSuche.Text = "S&uche";
            // 
            // utSuche
            // 
            this.utSuche.Dock = System.Windows.Forms.DockStyle.Fill;
            this.utSuche.Location = new System.Drawing.Point(236, 8);
            this.utSuche.Margin = new System.Windows.Forms.Padding(2, 2, 2, 7);
            this.utSuche.Name = "utSuche";
            this.utSuche.Size = new System.Drawing.Size(400, 21);
            this.utSuche.TabIndex = 2;
            this.utSuche.ValueChanged += new System.EventHandler(this.UtSuche_ValueChanged);
            // 
            // timerSuche
            // 
            this.timerSuche.Interval = 300;
            this.timerSuche.Tick += new System.EventHandler(this.TimerSuche_Tick);
            // 
            // fFormularAuswahl
            // 
            this.AcceptButton = this.ubFormular;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ubCancel;
            this.ClientSize = new System.Drawing.Size(644, 447);
            this.Controls.Add(this.tlpMain);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(503, 322);
            this.Name = "fFormularAuswahl";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Formularauswahl";
            this.tlpMain.ResumeLayout(false);
            this.tlpMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugGruppen)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ugFormulare)).EndInit();
            this.flpButtons.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.utSuche)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.TableLayoutPanel tlpMain;
        private Infragistics.Win.UltraWinGrid.UltraGrid ugGruppen;
        private Infragistics.Win.UltraWinGrid.UltraGrid ugFormulare;
        private System.Windows.Forms.FlowLayoutPanel flpButtons;
        private Infragistics.Win.Misc.UltraButton ubPersonsAuswahl;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private Infragistics.Win.Misc.UltraLabel ulBeschreibung;
        private Infragistics.Win.Misc.UltraLabel ulBeschreibungText;
        private Infragistics.Win.Misc.UltraButton ubFormular;
        private Infragistics.Win.Misc.UltraLabel ulSuche;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utSuche;
        private System.Windows.Forms.Timer timerSuche;
        private Infragistics.Win.Misc.UltraButton ubZaehlerProtokoll;
        private Infragistics.Win.Misc.UltraButton ubHistorie;
    }
}
