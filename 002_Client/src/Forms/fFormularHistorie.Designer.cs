namespace Client.Forms
{
    partial class fFormularHistorie
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if ( disposing && ( components != null ) )
            {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region Component Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance42 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance51 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance29 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance15 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance18 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance44 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance8 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance6 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance23 = new Infragistics.Win.Appearance();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.ugFormulare = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.fpCloseButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ulFormularListe = new Infragistics.Win.Misc.UltraLabel();
            this.tlpMain.SuspendLayout();
            ( (System.ComponentModel.ISupportInitialize)( this.ugFormulare ) ).BeginInit();
            this.fpCloseButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // tlpMain
            // 
            this.tlpMain.AutoSize = true;
            this.tlpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpMain.ColumnCount = 1;
            this.tlpMain.ColumnStyles.Add( new System.Windows.Forms.ColumnStyle( System.Windows.Forms.SizeType.Percent, 100F ) );
            this.tlpMain.ColumnStyles.Add( new System.Windows.Forms.ColumnStyle( System.Windows.Forms.SizeType.Absolute, 20F ) );
            this.tlpMain.Controls.Add( this.ugFormulare, 0, 1 );
            this.tlpMain.Controls.Add( this.fpCloseButtons, 0, 2 );
            this.tlpMain.Controls.Add( this.ulFormularListe, 0, 0 );
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point( 0, 0 );
            this.tlpMain.Margin = new System.Windows.Forms.Padding( 2 );
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.Padding = new System.Windows.Forms.Padding( 8, 9, 8, 9 );
            this.tlpMain.RowCount = 4;
            this.tlpMain.RowStyles.Add( new System.Windows.Forms.RowStyle() );
            this.tlpMain.RowStyles.Add( new System.Windows.Forms.RowStyle( System.Windows.Forms.SizeType.Percent, 100F ) );
            this.tlpMain.RowStyles.Add( new System.Windows.Forms.RowStyle() );
            this.tlpMain.RowStyles.Add( new System.Windows.Forms.RowStyle() );
            this.tlpMain.Size = new System.Drawing.Size( 615, 423 );
            this.tlpMain.TabIndex = 0;
            // 
            // ugFormulare
            // 
            appearance42.BackColor = System.Drawing.SystemColors.Window;
            appearance42.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugFormulare.DisplayLayout.Appearance = appearance42;
            this.ugFormulare.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
            this.ugFormulare.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugFormulare.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance3.BorderColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.GroupByBox.Appearance = appearance3;
            appearance51.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugFormulare.DisplayLayout.GroupByBox.BandLabelAppearance = appearance51;
            this.ugFormulare.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugFormulare.DisplayLayout.GroupByBox.Hidden = true;
            appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance5.BackColor2 = System.Drawing.SystemColors.Control;
            appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance5.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugFormulare.DisplayLayout.GroupByBox.PromptAppearance = appearance5;
            this.ugFormulare.DisplayLayout.MaxColScrollRegions = 1;
            this.ugFormulare.DisplayLayout.MaxRowScrollRegions = 1;
            appearance29.BackColor = System.Drawing.SystemColors.Window;
            appearance29.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ugFormulare.DisplayLayout.Override.ActiveCellAppearance = appearance29;
            appearance15.BackColor = System.Drawing.SystemColors.Highlight;
            appearance15.ForeColor = System.Drawing.SystemColors.HighlightText;
            this.ugFormulare.DisplayLayout.Override.ActiveRowAppearance = appearance15;
            this.ugFormulare.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
            this.ugFormulare.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted;
            this.ugFormulare.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted;
            appearance18.BackColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.Override.CardAreaAppearance = appearance18;
            appearance44.BorderColor = System.Drawing.Color.Silver;
            appearance44.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter;
            this.ugFormulare.DisplayLayout.Override.CellAppearance = appearance44;
            this.ugFormulare.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
            this.ugFormulare.DisplayLayout.Override.CellPadding = 0;
            this.ugFormulare.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.FilterRow;
            appearance8.BackColor = System.Drawing.SystemColors.Control;
            appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element;
            appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance8.BorderColor = System.Drawing.SystemColors.Window;
            this.ugFormulare.DisplayLayout.Override.GroupByRowAppearance = appearance8;
            appearance1.TextHAlignAsString = "Left";
            this.ugFormulare.DisplayLayout.Override.HeaderAppearance = appearance1;
            this.ugFormulare.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.ugFormulare.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsVista;
            appearance6.BackColor = System.Drawing.SystemColors.Window;
            appearance6.BorderColor = System.Drawing.Color.Silver;
            this.ugFormulare.DisplayLayout.Override.RowAppearance = appearance6;
            this.ugFormulare.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False;
            this.ugFormulare.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugFormulare.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugFormulare.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
            appearance23.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugFormulare.DisplayLayout.Override.TemplateAddRowAppearance = appearance23;
            this.ugFormulare.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugFormulare.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugFormulare.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugFormulare.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ugFormulare.Location = new System.Drawing.Point( 8, 27 );
            this.ugFormulare.Margin = new System.Windows.Forms.Padding( 0 );
            this.ugFormulare.Name = "ugFormulare";
            this.ugFormulare.Size = new System.Drawing.Size( 599, 356 );
            this.ugFormulare.TabIndex = 1;
            this.ugFormulare.Text = "Formulare";
            this.ugFormulare.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler( this.ugFormulare_InitializeRow );
            // 
            // fpCloseButtons
            // 
            this.fpCloseButtons.AutoSize = true;
            this.fpCloseButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.fpCloseButtons.Controls.Add( this.ubOK );
            this.fpCloseButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fpCloseButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.fpCloseButtons.Location = new System.Drawing.Point( 8, 389 );
            this.fpCloseButtons.Margin = new System.Windows.Forms.Padding( 0, 6, 0, 0 );
            this.fpCloseButtons.Name = "fpCloseButtons";
            this.fpCloseButtons.Size = new System.Drawing.Size( 599, 25 );
            this.fpCloseButtons.TabIndex = 3;
            // 
            // ubOK
            // 
            this.ubOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.ubOK.Location = new System.Drawing.Point( 509, 2 );
            this.ubOK.Margin = new System.Windows.Forms.Padding( 2, 2, 0, 2 );
            this.ubOK.Name = "ubOK";
            this.ubOK.Size = new System.Drawing.Size( 90, 21 );
            this.ubOK.TabIndex = 1;
            this.ubOK.Text = "Schließen";
            // 
            // ulFormularListe
            // 
            this.ulFormularListe.AutoSize = true;
            this.ulFormularListe.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulFormularListe.Location = new System.Drawing.Point( 10, 11 );
            this.ulFormularListe.Margin = new System.Windows.Forms.Padding( 2 );
            this.ulFormularListe.Name = "ulFormularListe";
            this.ulFormularListe.Size = new System.Drawing.Size( 595, 14 );
            this.ulFormularListe.TabIndex = 0;
            this.ulFormularListe.Text = "Historie für das Formular \"6531\"";
            // 
            // fFormularHistorie
            // 
            this.AcceptButton = this.ubOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF( 6F, 13F );
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size( 615, 423 );
            this.Controls.Add( this.tlpMain );
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size( 416, 444 );
            this.Name = "fFormularHistorie";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Formularhistorie";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler( this.fFormularHistorie_FormClosed );
            this.tlpMain.ResumeLayout( false );
            this.tlpMain.PerformLayout();
            ( (System.ComponentModel.ISupportInitialize)( this.ugFormulare ) ).EndInit();
            this.fpCloseButtons.ResumeLayout( false );
            this.ResumeLayout( false );
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tlpMain;
        private System.Windows.Forms.FlowLayoutPanel fpCloseButtons;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraLabel ulFormularListe;
        private Infragistics.Win.UltraWinGrid.UltraGrid ugFormulare;

    }
}
