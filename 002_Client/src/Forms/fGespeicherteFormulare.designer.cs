using System.ComponentModel;
using System.Windows.Forms;

namespace Client.Forms
{
    partial class fGespeicherteFormulare
    {
        /// <summary> 
        /// Erforderliche Designervariable.
        /// </summary>
        private IContainer components;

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
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.ugFormulare = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.fpCloseButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.fpEditButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubRename = new Infragistics.Win.Misc.UltraButton();
            this.ubDelete = new Infragistics.Win.Misc.UltraButton();
            this.ulFormularListe = new Infragistics.Win.Misc.UltraLabel();
            this.tlpMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugFormulare)).BeginInit();
            this.fpCloseButtons.SuspendLayout();
            this.fpEditButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // tlpMain
            // 
            this.tlpMain.AutoSize = true;
            this.tlpMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tlpMain.ColumnCount = 2;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tlpMain.Controls.Add(this.ugFormulare, 0, 1);
            this.tlpMain.Controls.Add(this.fpCloseButtons, 1, 2);
            this.tlpMain.Controls.Add(this.fpEditButtons, 0, 2);
            this.tlpMain.Controls.Add(this.ulFormularListe, 0, 0);
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(0, 0);
            this.tlpMain.Margin = new System.Windows.Forms.Padding(2);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.Padding = new System.Windows.Forms.Padding(8, 9, 8, 9);
            this.tlpMain.RowCount = 4;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.Size = new System.Drawing.Size(459, 423);
            this.tlpMain.TabIndex = 0;
            // 
            // ugFormulare
            // 
            this.tlpMain.SetColumnSpan(this.ugFormulare, 2);
            appearance13.BackColor = System.Drawing.SystemColors.Window;
            appearance13.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugFormulare.DisplayLayout.Appearance = appearance13;
            this.ugFormulare.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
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
            appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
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
            this.ugFormulare.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes;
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
            appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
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
            this.ugFormulare.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
            appearance24.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugFormulare.DisplayLayout.Override.TemplateAddRowAppearance = appearance24;
            this.ugFormulare.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugFormulare.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugFormulare.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugFormulare.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ugFormulare.Location = new System.Drawing.Point(8, 27);
            this.ugFormulare.Margin = new System.Windows.Forms.Padding(0);
            this.ugFormulare.Name = "ugFormulare";
            this.ugFormulare.Size = new System.Drawing.Size(443, 356);
            this.ugFormulare.TabIndex = 1;
            this.ugFormulare.Text = "Formulare";
            this.ugFormulare.DoubleClickRow += new Infragistics.Win.UltraWinGrid.DoubleClickRowEventHandler(this.UgFormulare_DoubleClickRow);
            this.ugFormulare.KeyDown += new System.Windows.Forms.KeyEventHandler(this.UgFormulare_KeyDown);
            // 
            // fpCloseButtons
            // 
            this.fpCloseButtons.AutoSize = true;
            this.fpCloseButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.fpCloseButtons.Controls.Add(this.ubOK);
            this.fpCloseButtons.Controls.Add(this.ubCancel);
            this.fpCloseButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fpCloseButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.fpCloseButtons.Location = new System.Drawing.Point(229, 389);
            this.fpCloseButtons.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
            this.fpCloseButtons.Name = "fpCloseButtons";
            this.fpCloseButtons.Size = new System.Drawing.Size(222, 25);
            this.fpCloseButtons.TabIndex = 3;
            // 
            // ubOK
            // 
            this.ubOK.Location = new System.Drawing.Point(132, 2);
            this.ubOK.Margin = new System.Windows.Forms.Padding(2, 2, 0, 2);
            this.ubOK.Name = "ubOK";
            this.ubOK.Size = new System.Drawing.Size(90, 21);
            this.ubOK.TabIndex = 1;
            this.ubOK.Text = "OK";
            this.ubOK.Click += new System.EventHandler(this.UbOK_Click);
            // 
            // ubCancel
            // 
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.Location = new System.Drawing.Point(38, 2);
            this.ubCancel.Margin = new System.Windows.Forms.Padding(2);
            this.ubCancel.Name = "ubCancel";
            this.ubCancel.Size = new System.Drawing.Size(90, 21);
            this.ubCancel.TabIndex = 0;
            this.ubCancel.Text = "Abbrechen";
            this.ubCancel.Click += new System.EventHandler(this.UbCancel_Click);
            // 
            // fpEditButtons
            // 
            this.fpEditButtons.AutoSize = true;
            this.fpEditButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.fpEditButtons.Controls.Add(this.ubRename);
            this.fpEditButtons.Controls.Add(this.ubDelete);
            this.fpEditButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fpEditButtons.Location = new System.Drawing.Point(8, 389);
            this.fpEditButtons.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
            this.fpEditButtons.Name = "fpEditButtons";
            this.fpEditButtons.Size = new System.Drawing.Size(221, 25);
            this.fpEditButtons.TabIndex = 2;
            // 
            // ubRename
            // 
            this.ubRename.Location = new System.Drawing.Point(0, 2);
            this.ubRename.Margin = new System.Windows.Forms.Padding(0, 2, 2, 2);
            this.ubRename.Name = "ubRename";
            this.ubRename.Size = new System.Drawing.Size(90, 21);
            this.ubRename.TabIndex = 0;
            this.ubRename.Text = "&Umbenennen";
            this.ubRename.Click += new System.EventHandler(this.UbRename_Click);
            // 
            // ubDelete
            // 
            this.ubDelete.Location = new System.Drawing.Point(94, 2);
            this.ubDelete.Margin = new System.Windows.Forms.Padding(2);
            this.ubDelete.Name = "ubDelete";
            this.ubDelete.Size = new System.Drawing.Size(90, 21);
            this.ubDelete.TabIndex = 1;
            this.ubDelete.Text = "&Löschen";
            this.ubDelete.Click += new System.EventHandler(this.UbDelete_Click);
            // 
            // ulFormularListe
            // 
            this.ulFormularListe.AutoSize = true;
            this.tlpMain.SetColumnSpan(this.ulFormularListe, 2);
            this.ulFormularListe.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulFormularListe.Location = new System.Drawing.Point(10, 11);
            this.ulFormularListe.Margin = new System.Windows.Forms.Padding(2);
            this.ulFormularListe.Name = "ulFormularListe";
            this.ulFormularListe.Size = new System.Drawing.Size(439, 14);
            this.ulFormularListe.TabIndex = 0;
            this.ulFormularListe.Text = "Gespeicherte Formulare vom Typ \"6531\"";
            // 
            // fGespeicherteFormulare
            // 
            this.AcceptButton = this.ubOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ubCancel;
            this.ClientSize = new System.Drawing.Size(459, 423);
            this.Controls.Add(this.tlpMain);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(416, 444);
            this.Name = "fGespeicherteFormulare";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Gespeicherte Formulare";
            this.tlpMain.ResumeLayout(false);
            this.tlpMain.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugFormulare)).EndInit();
            this.fpCloseButtons.ResumeLayout(false);
            this.fpEditButtons.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private TableLayoutPanel tlpMain;
        private FlowLayoutPanel fpCloseButtons;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private FlowLayoutPanel fpEditButtons;
        private Infragistics.Win.Misc.UltraButton ubRename;
        private Infragistics.Win.Misc.UltraButton ubDelete;
        private Infragistics.Win.Misc.UltraLabel ulFormularListe;
        private Infragistics.Win.UltraWinGrid.UltraGrid ugFormulare;
    }
}
