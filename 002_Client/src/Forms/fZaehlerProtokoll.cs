/*
 * Shows the records returned by _db.GetZaehlerInfo for one ServerFormular and the active Mandant
 * in a read-only grid, with optional date and value ranges as filters. The constructor builds the
 * controls, loads the unfiltered list and then sets up the grid columns. Leaving any of the four
 * filter editors checks both ranges and reloads the grid. The print button passes the rows
 * currently bound to the grid to the preview of the owner's owner form.
 */
using Client.Extensions;
using Client.Interfaces;
using Client.Objects;
using Normetor.FormularTypes;
using Microsoft.WindowsAPICodePack.Dialogs;
using System;
using System.Linq;
using System.Windows.Forms;

using static Client.Objects.Constants;

namespace Client.Forms
{
	public class fZaehlerProtokoll : fNormetorBase
	{
		public fZaehlerProtokoll(IDb db, ServerFormular formular)
		{
            InitializeComponent();
			// Appends alias and name to the fixed title set in InitializeComponent, so
			// InitializeComponent must run first.
			Text += formular.Alias + " (" + formular.Name + ")";
			_formular = formular;
            _db = db;
            // The Mandant key is read once here, so a later change of the active Mandant does not
            // reach an open dialog.
            _mandantId = _db.GetAktivenMandant().Key;
            InitializeProtokollGrid();
		}

        private void Filter_Leave(object sender, EventArgs e)
        {
            DateTime? dVon = ((DateTime?)udVon.Value)?.Date;
            // Extends the upper date to the last second of its day, e.g. 5 March becomes 5 March
            // 23:59:59, so entries from that day are included.
            DateTime? dBis = ((DateTime?)udBis.Value)?.Date.AddDays(1).AddSeconds(-1);
            if (dVon != null && dBis != null && dVon > dBis)
            {
                this.ShowMessageBox("Das Bis-Datum muss gleich oder jünger sein als das Von-Datum!", null, Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                ((Control)sender).Focus();
                return;
            }
            // An emptied editor reports DBNull.Value; null is passed on as an open bound, shown as
            // "unbegrenzt".
            int? nVon = (unWertVon.Value != DBNull.Value ? (int?)unWertVon.Value : null);
            int? nBis = (unWertBis.Value != DBNull.Value ? (int?)unWertBis.Value : null);
            if (nVon != null && nBis != null && nVon > nBis)
            {
                this.ShowMessageBox("Der Bis-Wert muss gleich oder jünger sein als der Von-Wert!", null, Caption, TaskDialogStandardButtons.Ok, TaskDialogStandardIcon.Error);
                ((Control)sender).Focus();
                return;
            }
            ugProtokoll.DataSource = _db.GetZaehlerInfo(_mandantId, _formular.FormularId, dVon, dBis, nVon, nBis);
		}

        private void UbPrint_Click(object sender, EventArgs e)
        {
            // Collects the bound objects of the grid's rows, so the print matches the active
            // filter.
            ZaehlerInfo[] infos = ugProtokoll.Rows.Cast<Infragistics.Win.UltraWinGrid.UltraGridRow>().Select(row => row.ListObject as ZaehlerInfo).ToArray();

            // A separate formular describes the print layout, while the dialog's own formular is
            // passed as the last argument.
            ServerFormular formular = new ServerFormular { FormularId = "ZaehlerProtokoll", Alias = "Zählerprotokoll" };
            ((fMain)Owner.Owner).ShowDocumentPreview(this, formular, infos, fDocumentPreview.Mode.Zaehler, false, null, "Das Formular " + formular.Alias + " (" + formular.Name + ") konnte nicht geladen werden!", _formular);
        }

		private void InitializeProtokollGrid()
		{
            // Loads without filters, matching the editors, which all start empty.
            ugProtokoll.DataSource = _db.GetZaehlerInfo(_mandantId, _formular.FormularId);
			// The band's columns exist only after DataSource is set, so the binding must come
			// before this loop.
			foreach (Infragistics.Win.UltraWinGrid.UltraGridColumn col in ugProtokoll.DisplayLayout.Bands[0].Columns)
			{
				switch (col.Key)
				{
					case "MandantId":
					case "MandantName":
					case "FormularId":
					case "Timestamp":
					case "Nummer":
                        col.Hidden = true;
						break;
					case "Zeitstempel":
						col.Header.VisiblePosition = 0;
						col.Width = 150;
						break;
					case "Wert":
						col.Header.VisiblePosition = 1;
						col.Width = 100;
						break;
					case "Key":
						col.Header.Caption = "Schlüssel";
						col.Width = 170;
						break;
					case "Workstation":
						col.Header.Caption = "Arbeitsplatz";
						col.Width = 150;
						break;
					case "User":
						col.Header.Caption = "Benutzer";
						col.Width = 160;
						break;
					// Any column not named above keeps its caption and gets width 150.
					default:
						col.Width = 150;
						break;
				}
			}
		}
		
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
				components.Dispose();
			base.Dispose(disposing);
		}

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
            Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance12 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance13 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance14 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance15 = new Infragistics.Win.Appearance();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.ugProtokoll = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.unWertBis = new Infragistics.Win.UltraWinEditors.UltraNumericEditor();
            this.udBis = new Infragistics.Win.UltraWinEditors.UltraDateTimeEditor();
            this.ulWertBis = new Infragistics.Win.Misc.UltraLabel();
            this.ulWertVon = new Infragistics.Win.Misc.UltraLabel();
            this.ulBis = new Infragistics.Win.Misc.UltraLabel();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubPrint = new Infragistics.Win.Misc.UltraButton();
            this.ulVon = new Infragistics.Win.Misc.UltraLabel();
            this.udVon = new Infragistics.Win.UltraWinEditors.UltraDateTimeEditor();
            this.unWertVon = new Infragistics.Win.UltraWinEditors.UltraNumericEditor();
            this.tableLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugProtokoll)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.unWertBis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udBis)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.udVon)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.unWertVon)).BeginInit();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 4;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel1.Controls.Add(this.ugProtokoll, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.unWertBis, 3, 1);
            this.tableLayoutPanel1.Controls.Add(this.udBis, 3, 0);
            this.tableLayoutPanel1.Controls.Add(this.ulWertBis, 2, 1);
            this.tableLayoutPanel1.Controls.Add(this.ulWertVon, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.ulBis, 2, 0);
            this.tableLayoutPanel1.Controls.Add(this.flowLayoutPanel1, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.ulVon, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.udVon, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.unWertVon, 1, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(2);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(6);
            this.tableLayoutPanel1.RowCount = 4;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(687, 520);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // ugProtokoll
            // 
            this.tableLayoutPanel1.SetColumnSpan(this.ugProtokoll, 4);
            appearance1.BackColor = System.Drawing.SystemColors.Window;
            appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption;
            this.ugProtokoll.DisplayLayout.Appearance = appearance1;
            this.ugProtokoll.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns;
            this.ugProtokoll.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugProtokoll.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False;
            appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder;
            appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical;
            appearance2.BorderColor = System.Drawing.SystemColors.Window;
            this.ugProtokoll.DisplayLayout.GroupByBox.Appearance = appearance2;
            appearance3.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugProtokoll.DisplayLayout.GroupByBox.BandLabelAppearance = appearance3;
            this.ugProtokoll.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid;
            this.ugProtokoll.DisplayLayout.GroupByBox.Hidden = true;
            appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight;
            appearance4.BackColor2 = System.Drawing.SystemColors.Control;
            appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance4.ForeColor = System.Drawing.SystemColors.GrayText;
            this.ugProtokoll.DisplayLayout.GroupByBox.PromptAppearance = appearance4;
            this.ugProtokoll.DisplayLayout.MaxColScrollRegions = 1;
            this.ugProtokoll.DisplayLayout.MaxRowScrollRegions = 1;
            appearance5.BackColor = System.Drawing.SystemColors.Window;
            appearance5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.ugProtokoll.DisplayLayout.Override.ActiveCellAppearance = appearance5;
            this.ugProtokoll.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No;
            this.ugProtokoll.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False;
            this.ugProtokoll.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;
            this.ugProtokoll.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted;
            this.ugProtokoll.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted;
            appearance6.BackColor = System.Drawing.SystemColors.Window;
            this.ugProtokoll.DisplayLayout.Override.CardAreaAppearance = appearance6;
            appearance7.BorderColor = System.Drawing.Color.Silver;
            appearance7.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter;
            this.ugProtokoll.DisplayLayout.Override.CellAppearance = appearance7;
            this.ugProtokoll.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
            this.ugProtokoll.DisplayLayout.Override.CellPadding = 0;
            appearance8.BackColor = System.Drawing.SystemColors.Control;
            appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark;
            appearance8.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element;
            appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal;
            appearance8.BorderColor = System.Drawing.SystemColors.Window;
            this.ugProtokoll.DisplayLayout.Override.GroupByRowAppearance = appearance8;
            appearance9.TextHAlignAsString = "Left";
            this.ugProtokoll.DisplayLayout.Override.HeaderAppearance = appearance9;
            this.ugProtokoll.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
            this.ugProtokoll.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand;
            appearance10.BackColor = System.Drawing.SystemColors.Window;
            appearance10.BorderColor = System.Drawing.Color.Silver;
            this.ugProtokoll.DisplayLayout.Override.RowAppearance = appearance10;
            this.ugProtokoll.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False;
            this.ugProtokoll.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugProtokoll.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None;
            this.ugProtokoll.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended;
            appearance11.BackColor = System.Drawing.SystemColors.ControlLight;
            this.ugProtokoll.DisplayLayout.Override.TemplateAddRowAppearance = appearance11;
            this.ugProtokoll.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill;
            this.ugProtokoll.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate;
            this.ugProtokoll.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy;
            this.ugProtokoll.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ugProtokoll.Location = new System.Drawing.Point(8, 62);
            this.ugProtokoll.Margin = new System.Windows.Forms.Padding(2);
            this.ugProtokoll.Name = "ugProtokoll";
            this.ugProtokoll.Size = new System.Drawing.Size(671, 420);
            this.ugProtokoll.TabIndex = 8;
            this.ugProtokoll.Text = "Protokoll";
            // 
            // unWertBis
            // 
            this.unWertBis.Dock = System.Windows.Forms.DockStyle.Left;
            this.unWertBis.Location = new System.Drawing.Point(409, 36);
            this.unWertBis.Margin = new System.Windows.Forms.Padding(3, 3, 30, 3);
            this.unWertBis.MinValue = 0;
            this.unWertBis.Name = "unWertBis";
            this.unWertBis.Nullable = true;
            this.unWertBis.NullText = "unbegrenzt";
            this.unWertBis.Size = new System.Drawing.Size(100, 21);
            this.unWertBis.TabIndex = 7;
            this.unWertBis.Value = null;
            this.unWertBis.Leave += new System.EventHandler(this.Filter_Leave);
            // 
            // udBis
            // 
            this.udBis.Dock = System.Windows.Forms.DockStyle.Left;
            this.udBis.Location = new System.Drawing.Point(409, 9);
            this.udBis.Margin = new System.Windows.Forms.Padding(3, 3, 30, 3);
            this.udBis.Name = "udBis";
            this.udBis.NullText = "unbegrenzt";
            this.udBis.Size = new System.Drawing.Size(144, 21);
            this.udBis.TabIndex = 3;
            this.udBis.Value = null;
            this.udBis.Leave += new System.EventHandler(this.Filter_Leave);
            // 
            // ulWertBis
            // 
            appearance12.TextVAlignAsString = "Middle";
            this.ulWertBis.Appearance = appearance12;
            this.ulWertBis.AutoSize = true;
            this.ulWertBis.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulWertBis.Location = new System.Drawing.Point(348, 36);
            this.ulWertBis.Name = "ulWertBis";
            this.ulWertBis.Size = new System.Drawing.Size(55, 21);
            this.ulWertBis.TabIndex = 6;
            this.ulWertBis.Text = "Wert b&is";
            // 
            // ulWertVon
            // 
            appearance13.TextVAlignAsString = "Middle";
            this.ulWertVon.Appearance = appearance13;
            this.ulWertVon.AutoSize = true;
            this.ulWertVon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulWertVon.Location = new System.Drawing.Point(9, 36);
            this.ulWertVon.Name = "ulWertVon";
            this.ulWertVon.Size = new System.Drawing.Size(59, 21);
            this.ulWertVon.TabIndex = 4;
            this.ulWertVon.Text = "Wert v&on";
            // 
            // ulBis
            // 
            appearance14.TextVAlignAsString = "Middle";
            this.ulBis.Appearance = appearance14;
            this.ulBis.AutoSize = true;
            this.ulBis.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulBis.Location = new System.Drawing.Point(348, 9);
            this.ulBis.Name = "ulBis";
            this.ulBis.Size = new System.Drawing.Size(55, 21);
            this.ulBis.TabIndex = 2;
            this.ulBis.Text = "Datum &bis";
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.AutoSize = true;
            this.flowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.SetColumnSpan(this.flowLayoutPanel1, 4);
            this.flowLayoutPanel1.Controls.Add(this.ubOK);
            this.flowLayoutPanel1.Controls.Add(this.ubPrint);
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(6, 490);
            this.flowLayoutPanel1.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(675, 24);
            this.flowLayoutPanel1.TabIndex = 9;
            // 
            // ubOK
            // 
            this.ubOK.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubOK.Location = new System.Drawing.Point(583, 2);
            this.ubOK.Margin = new System.Windows.Forms.Padding(2);
            this.ubOK.Name = "ubOK";
            this.ubOK.Size = new System.Drawing.Size(90, 21);
            this.ubOK.TabIndex = 1;
            this.ubOK.Text = "Schließen";
            // 
            // ubPrint
            // 
            this.ubPrint.Location = new System.Drawing.Point(489, 2);
            this.ubPrint.Margin = new System.Windows.Forms.Padding(2);
            this.ubPrint.Name = "ubPrint";
            this.ubPrint.Size = new System.Drawing.Size(90, 21);
            this.ubPrint.TabIndex = 0;
            this.ubPrint.Text = "Drucken";
            this.ubPrint.Click += new System.EventHandler(this.UbPrint_Click);
            // 
            // ulVon
            // 
            appearance15.TextVAlignAsString = "Middle";
            this.ulVon.Appearance = appearance15;
            this.ulVon.AutoSize = true;
            this.ulVon.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulVon.Location = new System.Drawing.Point(9, 9);
            this.ulVon.Name = "ulVon";
            this.ulVon.Size = new System.Drawing.Size(59, 21);
            this.ulVon.TabIndex = 0;
            this.ulVon.Text = "Datum &von";
            // 
            // udVon
            // 
            this.udVon.Dock = System.Windows.Forms.DockStyle.Left;
            this.udVon.Location = new System.Drawing.Point(74, 9);
            this.udVon.Margin = new System.Windows.Forms.Padding(3, 3, 30, 3);
            this.udVon.Name = "udVon";
            this.udVon.NullText = "unbegrenzt";
            this.udVon.Size = new System.Drawing.Size(144, 21);
            this.udVon.TabIndex = 1;
            this.udVon.Value = null;
            this.udVon.Leave += new System.EventHandler(this.Filter_Leave);
            // 
            // unWertVon
            // 
            this.unWertVon.Dock = System.Windows.Forms.DockStyle.Left;
            this.unWertVon.Location = new System.Drawing.Point(74, 36);
            this.unWertVon.Margin = new System.Windows.Forms.Padding(3, 3, 30, 3);
            this.unWertVon.MinValue = 0;
            this.unWertVon.Name = "unWertVon";
            this.unWertVon.Nullable = true;
            this.unWertVon.NullText = "unbegrenzt";
            this.unWertVon.Size = new System.Drawing.Size(100, 21);
            this.unWertVon.TabIndex = 5;
            this.unWertVon.Value = null;
            this.unWertVon.Leave += new System.EventHandler(this.Filter_Leave);
            // 
            // fZaehlerProtokoll
            // 
            this.AcceptButton = this.ubOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ubOK;
            this.ClientSize = new System.Drawing.Size(687, 520);
            this.Controls.Add(this.tableLayoutPanel1);
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(406, 265);
            this.Name = "fZaehlerProtokoll";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Zählerprotokoll für das Formular ";
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ugProtokoll)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.unWertBis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udBis)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.udVon)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.unWertVon)).EndInit();
            this.ResumeLayout(false);

        }

        private readonly IDb _db;
        private readonly ServerFormular _formular;
        private readonly string _mandantId;

        /// <summary>
        /// Holds designer components released in Dispose; null when none were created.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private Infragistics.Win.UltraWinEditors.UltraNumericEditor unWertBis;
        private Infragistics.Win.UltraWinEditors.UltraDateTimeEditor udBis;
        private Infragistics.Win.Misc.UltraLabel ulWertBis;
        private Infragistics.Win.Misc.UltraLabel ulWertVon;
        private Infragistics.Win.Misc.UltraLabel ulBis;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubPrint;
        private Infragistics.Win.Misc.UltraLabel ulVon;
        private Infragistics.Win.UltraWinEditors.UltraDateTimeEditor udVon;
        private Infragistics.Win.UltraWinEditors.UltraNumericEditor unWertVon;
        private Infragistics.Win.UltraWinGrid.UltraGrid ugProtokoll;
    }
}
