namespace Client.Forms
{
    partial class fPersonListe
    {
        /// <summary>
        /// Erforderliche Designervariable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Verwendete Ressourcen bereinigen.
        /// </summary>
        /// <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Windows Form-Designer generierter Code

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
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
            Infragistics.Win.UltraWinToolbars.UltraToolbar ultraToolbar1 = new Infragistics.Win.UltraWinToolbars.UltraToolbar("utDocument");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool1 = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPupils");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool2 = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPupils");
            Infragistics.Win.Appearance appearance23 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool19 = new Infragistics.Win.UltraWinToolbars.ButtonTool("ShowForm");
            Infragistics.Win.ValueListItem valueListItem1 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.ValueListItem valueListItem2 = new Infragistics.Win.ValueListItem();
            this.ugPersons = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.ofdASVFile = new System.Windows.Forms.OpenFileDialog();
            this._fDocumentPreview_Toolbars_Dock_Area_Top = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this.utm = new Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(this.components);
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fDocumentPreview_Toolbars_Dock_Area_Left = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fDocumentPreview_Toolbars_Dock_Area_Right = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.ultraLabel1 = new Infragistics.Win.Misc.UltraLabel();
            this.ucMode = new Infragistics.Win.UltraWinEditors.UltraComboEditor();
            ((System.ComponentModel.ISupportInitialize)(this.ugPersons)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utm)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucMode)).BeginInit();
            this.SuspendLayout();
            // 
            // ugPersons
            // 
            this.ugPersons.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            appearance10.BackColor = System.Drawing.SystemColors.Window;
            appearance10.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugPersons.DisplayLayout.Appearance = appearance10;
            this.ugPersons.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugPersons.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance11.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance11.BorderColor = System.Drawing.SystemColors.Window;
            this.ugPersons.DisplayLayout.GroupByBox.Appearance = appearance11;
            appearance12.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugPersons.DisplayLayout.GroupByBox.BandLabelAppearance = appearance12;
            this.ugPersons.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugPersons.DisplayLayout.GroupByBox.Hidden = true;
            appearance13.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance13.BackColor2 = System.Drawing.SystemColors.Control;
            appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance13.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugPersons.DisplayLayout.GroupByBox.PromptAppearance = appearance13;
            this.ugPersons.DisplayLayout.MaxColScrollRegions = 1;
            this.ugPersons.DisplayLayout.MaxRowScrollRegions = 1;
            appearance14.BackColor = System.Drawing.SystemColors.Window;
            appearance14.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ugPersons.DisplayLayout.Override.ActiveCellAppearance = appearance14;
            appearance15.BackColor = System.Drawing.SystemColors.Highlight;
            appearance15.ForeColor = System.Drawing.SystemColors.HighlightText;
            this.ugPersons.DisplayLayout.Override.ActiveRowAppearance = appearance15;
            this.ugPersons.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
            this.ugPersons.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.ugPersons.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
            this.ugPersons.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted;
            this.ugPersons.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted;
            appearance16.BackColor = System.Drawing.SystemColors.Window;
            this.ugPersons.DisplayLayout.Override.CardAreaAppearance = appearance16;
            appearance17.BorderColor = System.Drawing.Color.Silver;
            appearance17.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter;
            this.ugPersons.DisplayLayout.Override.CellAppearance = appearance17;
            this.ugPersons.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
            this.ugPersons.DisplayLayout.Override.CellPadding = 0;
            appearance18.BackColor = System.Drawing.SystemColors.Control;
            appearance18.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance18.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element;
            appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance18.BorderColor = System.Drawing.SystemColors.Window;
            this.ugPersons.DisplayLayout.Override.GroupByRowAppearance = appearance18;
            appearance19.TextHAlignAsString = "Left";
            this.ugPersons.DisplayLayout.Override.HeaderAppearance = appearance19;
            this.ugPersons.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.ugPersons.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.XPThemed;
            appearance20.BackColor = System.Drawing.SystemColors.Window;
            appearance20.BorderColor = System.Drawing.Color.Silver;
            this.ugPersons.DisplayLayout.Override.RowAppearance = appearance20;
            this.ugPersons.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False;
            this.ugPersons.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugPersons.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugPersons.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single;
            appearance21.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugPersons.DisplayLayout.Override.TemplateAddRowAppearance = appearance21;
            this.ugPersons.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugPersons.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugPersons.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugPersons.Location = new System.Drawing.Point(0, 85);
            this.ugPersons.Margin = new System.Windows.Forms.Padding(2);
            this.ugPersons.Name = "ugPersons";
            this.ugPersons.Size = new System.Drawing.Size(567, 329);
            this.ugPersons.TabIndex = 1;
            this.ugPersons.Text = "Schüler";
            // 
            // ofdASVFile
            // 
            this.ofdASVFile.Filter = "CSV| *.csv";
            this.ofdASVFile.Title = "ASV-Importdatei öffnen";
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Top
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Location = new System.Drawing.Point(0, 0);
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Name = "_fDocumentPreview_Toolbars_Dock_Area_Top";
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Size = new System.Drawing.Size(567, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Top.ToolbarsManager = this.utm;
            // 
            // utm
            // 
            this.utm.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.False;
            this.utm.DesignerFlags = 1;
            this.utm.DockWithinContainer = this;
            this.utm.DockWithinContainerBaseType = typeof(System.Windows.Forms.Form);
            this.utm.LockToolbars = true;
            this.utm.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Slide;
            this.utm.ShowFullMenusDelay = 500;
            ultraToolbar1.DockedColumn = 0;
            ultraToolbar1.DockedRow = 0;
            ultraToolbar1.NonInheritedTools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool1});
            ultraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False;
            ultraToolbar1.Text = "utDocument";
            this.utm.Toolbars.AddRange(new Infragistics.Win.UltraWinToolbars.UltraToolbar[] {
            ultraToolbar1});
            appearance23.Image = global::Client.Properties.Resources.Database_Users_Up_48;
            buttonTool2.SharedPropsInternal.AppearancesLarge.Appearance = appearance23;
            buttonTool2.SharedPropsInternal.Caption = "ASV Importdatei wählen...";
            buttonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool19.SharedPropsInternal.Caption = "Formular anzeigen";
            this.utm.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool2,
            buttonTool19});
            this.utm.UseLargeImagesOnMenu = true;
            this.utm.UseLargeImagesOnToolbar = true;
            this.utm.ToolClick += new Infragistics.Win.UltraWinToolbars.ToolClickEventHandler(this.Tool_Clicked);
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Bottom
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Location = new System.Drawing.Point(0, 414);
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Name = "_fDocumentPreview_Toolbars_Dock_Area_Bottom";
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Size = new System.Drawing.Size(567, 0);
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.ToolbarsManager = this.utm;
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Left
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Location = new System.Drawing.Point(0, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Name = "_fDocumentPreview_Toolbars_Dock_Area_Left";
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Size = new System.Drawing.Size(0, 371);
            this._fDocumentPreview_Toolbars_Dock_Area_Left.ToolbarsManager = this.utm;
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Right
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Location = new System.Drawing.Point(567, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Name = "_fDocumentPreview_Toolbars_Dock_Area_Right";
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Size = new System.Drawing.Size(0, 371);
            this._fDocumentPreview_Toolbars_Dock_Area_Right.ToolbarsManager = this.utm;
            // 
            // ubCancel
            // 
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.Location = new System.Drawing.Point(-75, -81);
            this.ubCancel.Margin = new System.Windows.Forms.Padding(2);
            this.ubCancel.Name = "ubCancel";
            this.ubCancel.Size = new System.Drawing.Size(56, 19);
            this.ubCancel.TabIndex = 6;
            this.ubCancel.Text = "Abbrechen";
            this.ubCancel.Click += new System.EventHandler(this.UbCancel_Click);
            // 
            // ultraLabel1
            // 
            this.ultraLabel1.AutoSize = true;
            this.ultraLabel1.Location = new System.Drawing.Point(13, 50);
            this.ultraLabel1.Name = "ultraLabel1";
            this.ultraLabel1.Size = new System.Drawing.Size(34, 14);
            this.ultraLabel1.TabIndex = 11;
            this.ultraLabel1.Text = "&Daten";
            // 
            // ucMode
            // 
            this.ucMode.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList;
            valueListItem1.DataValue = 0;
            valueListItem1.DisplayText = "Schüler";
            valueListItem2.DataValue = 1;
            valueListItem2.DisplayText = "Lehrer";
            this.ucMode.Items.AddRange(new Infragistics.Win.ValueListItem[] {
            valueListItem1,
            valueListItem2});
            this.ucMode.Location = new System.Drawing.Point(53, 47);
            this.ucMode.Name = "ucMode";
            this.ucMode.Size = new System.Drawing.Size(191, 21);
            this.ucMode.TabIndex = 12;
            this.ucMode.ValueChanged += new System.EventHandler(this.UcMode_ValueChanged);
            // 
            // fPersonListe
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ubCancel;
            this.ClientSize = new System.Drawing.Size(567, 414);
            this.Controls.Add(this.ucMode);
            this.Controls.Add(this.ultraLabel1);
            this.Controls.Add(this.ubCancel);
            this.Controls.Add(this.ugPersons);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Left);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Right);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Bottom);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Top);
            this.Margin = new System.Windows.Forms.Padding(2);
            this.MinimizeBox = false;
            this.Name = "fPersonListe";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Import";
            ((System.ComponentModel.ISupportInitialize)(this.ugPersons)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utm)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ucMode)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.UltraWinGrid.UltraGrid ugPersons;
        private System.Windows.Forms.OpenFileDialog ofdASVFile;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsManager utm;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Left;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Right;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Bottom;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Top;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private Infragistics.Win.Misc.UltraLabel ultraLabel1;
        private Infragistics.Win.UltraWinEditors.UltraComboEditor ucMode;
    }
}
