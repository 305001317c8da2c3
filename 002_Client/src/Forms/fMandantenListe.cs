/*
 * Shows the Mandant records from IDb in an Infragistics grid and works in one of two modes fixed
 * by the constructor flag: managing records (new, edit, delete, duplicate) or picking the one to
 * switch to. Each change is written through _db. The grid is then rebound to a fresh GetMandanten
 * result, and the affected row is found again by its Key. When Config.IsLicensed, adding, editing
 * with OK and deleting send every Mail of the reloaded list, with the licence KundeId, to
 * Web.TransferEmail. The handlers also move the Aktiv flag between records.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

using Client.Extensions;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.Misc;

using Microsoft.WindowsAPICodePack.Dialogs;

namespace Client.Forms
{
	public class fMandantenListe : fNormetorBase
	{
		private readonly IDb _db;
		/// <summary>
		/// True for the picking mode: the edit buttons are hidden, only one row can be selected,
		/// and a double-click confirms the choice instead of opening the editor.
		/// </summary>
		private readonly bool _selectMandant;

		private IContainer components;
		private TableLayoutPanel tlpMain;
		private UltraGrid ugMandant;
		private FlowLayoutPanel flpEdit;
		private UltraButton ubNeu;
		private FlowLayoutPanel flpClose;
		private UltraButton ubEdit;
		private UltraButton ubDelete;
		private UltraButton ubClose;
		private UltraButton ubOK;
		private UltraButton ubDuplicate;

		/// <summary>
		/// Set only when OK switches to a Mandant that was not active yet; otherwise it stays null.
		/// </summary>
		public Mandant SelectedMandant { get; private set; }
		
		public fMandantenListe(IDb db, bool selectMandant)
		{
			InitializeComponent();

			_db = db;
			_selectMandant = selectMandant;
			// _selectMandant must be assigned before this call and before InitializeMandantenGrid,
			// because both read it.
			Initialize();

			InitializeMandantenGrid();

			ugMandant.DataSource = _db.GetMandanten();

			if (ugMandant.Rows.Any())
			{
				// In picking mode the active Mandant is preselected. If no Mandant is active, or
				// in managing mode, the first row is used.
				var mandant = selectMandant
					? ugMandant.Rows.FirstOrDefault(x => (x.ListObject as Mandant)?.Aktiv == true)
					: default;

				ugMandant.SelectActivateRow(mandant ?? ugMandant.Rows.First());
			}
		}

		private void fMandantenListe_Load(object sender, EventArgs e)
		{
			// Keeps the current width as the minimum and allows shrinking to 60% of the height, so
			// a 320-pixel-high form can shrink to 192.
			MinimumSize = new System.Drawing.Size(Width, (int)(Height * 0.6));
		}

		private void UbNeu_Click(object sender, EventArgs e)
		{
			// Only the first Mandant created into an empty list starts out active.
			var mandant = new Mandant
			{
				Aktiv = !ugMandant.Rows.Any()
			};

			using (var frm = new fBaudaten(_db, mandant))
			{
				if (frm.ShowDialog(this) == DialogResult.OK)
				{
					var mandanten = _db.GetMandanten();

					ugMandant.DataSource = mandanten;
					// The rebind creates new row objects, so the row is located by Key rather than
					// by reference.
					ugMandant.SelectActivateRow<Mandant>("Key", mandant.Key);

					if (Config.IsLicensed)
						Web.TransferEmail(_db.GetLizenzData().KundeId, mandanten?.Select(x => x.Mail).ToArray());
				}
			}
		}

		private void UbEdit_Click(object sender, EventArgs e)
		{
			var mandant = ugMandant.ActiveRow?.ListObject as Mandant;
			if (mandant == null) return;

			using (var frm = new fBaudaten(_db, mandant))
			{
				// After Abbrechen too the list is reloaded below: the editor changed the row's object.
				if (frm.ShowDialog(this) == DialogResult.OK && Config.IsLicensed)
				{
					var mandanten = _db.GetMandanten();
					Web.TransferEmail(_db.GetLizenzData().KundeId, mandanten?.Select(x => x.Mail).ToArray());
				}
			}

			ugMandant.DataSource = _db.GetMandanten();
			ugMandant.SelectActivateRow<Mandant>("Key", mandant.Key);
		}

		private void UbDelete_Click(object sender, EventArgs e)
		{
			if (ugMandant.Selected.Rows.Count == 0) return;
			
			// Three selected rows give "Wollen Sie die markierten 3 Mandanten wirklich löschen?".
			string caption = ugMandant.Selected.Rows.Count == 1
				? "Wollen Sie den markierten Mandanten wirklich löschen?"
				: $"Wollen Sie die markierten {ugMandant.Selected.Rows.Count} Mandanten wirklich löschen?";

			if (this.ShowMessageBox(caption, null, Constants.Caption,
				TaskDialogStandardButtons.Yes | TaskDialogStandardButtons.No, TaskDialogStandardIcon.None) == TaskDialogResult.Yes)
			{
				// Records whether any deleted row was the active Mandant.
				bool first = false;
				foreach (UltraGridRow row in ugMandant.Selected.Rows)
				{
					var mandant = row.ListObject as Mandant;
					if (mandant == null) continue;

					if (mandant.Aktiv) first = true;

					_db.DeleteMandant(mandant.Key);
				}

				var mandanten = _db.GetMandanten().ToArray();

				// If the active one was deleted, the first record in GetMandanten order (not grid
				// sort order) becomes active and is saved. Deleting active A from [A, B, C] makes
				// B active.
				if (first && mandanten.Any())
				{
					var mandant = mandanten.First();
					mandant.Aktiv = true;
					_db.SaveMandant(mandant);
				}
				
				ugMandant.DataSource = mandanten;

				ugMandant.SelectActivateFirstRow();

				if (Config.IsLicensed)
					Web.TransferEmail(_db.GetLizenzData().KundeId, mandanten?.Select(x => x.Mail).ToArray());
			}
		}

		private void UbDuplicate_Click(object sender, EventArgs e)
		{
			var mandant = ugMandant.ActiveRow?.ListObject as Mandant;
			if (mandant == null) return;

			// The copy is saved at once without opening the editor.
			var duplicate = mandant.Duplicate();
			_db.SaveMandant(duplicate);

			ugMandant.DataSource = _db.GetMandanten();
			ugMandant.SelectActivateRow<Mandant>("Key", duplicate.Key);
		}

		private void UbClose_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
			Close();
		}

		private void UbOK_Click(object sender, EventArgs e)
		{
			// Picking mode uses single row selection, so Rows[0] is the only choice.
			if (ugMandant.Selected.Rows.Count == 0) return;
			
			var mandant = ugMandant.Selected.Rows[0].ListObject as Mandant;

			// Confirming the Mandant that is already active closes with Cancel and leaves
			// SelectedMandant null.
			if (mandant != null && mandant.Aktiv == false)
			{
				// The previously active record is taken from the currently bound objects, then
				// cleared and saved before the new one is saved.
				var aktiverMandant = (ugMandant.DataSource as IEnumerable<Mandant>)?.FirstOrDefault(x => x.Aktiv);
				mandant.Aktiv = true;

				if (aktiverMandant != null)
				{
					aktiverMandant.Aktiv = false;
					_db.SaveMandant(aktiverMandant);
				}
				
				_db.SaveMandant(mandant);

				SelectedMandant = mandant;
				DialogResult = DialogResult.OK;
			}
			else DialogResult = DialogResult.Cancel;

			Close();
		}
		
		private void UgMandant_DoubleClickRow(object sender, DoubleClickRowEventArgs e)
		{
			if (_selectMandant)
			{
				ubOK.PerformClick();
				return;
			}
			
			ubEdit.PerformClick();
		}

		private void UgMandant_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Delete) ubDelete.PerformClick();
		}

		#region Functions

		private void Initialize()
		{
			if (_selectMandant)
			{
				ubNeu.Visible = false;
				ubEdit.Visible = false;
				ubDelete.Visible = false;
				ubDuplicate.Visible = false;
				ubClose.Text = "Abbrechen";
				Text = "Mandant wechseln";
			}
			else
			{
				Text = "Mandantendaten";
				ubDuplicate.Visible = true;
				ubOK.Visible = false;
			}
		}

		private void InitializeMandantenGrid()
		{
			var bindinglist = new List<Mandant>();

			// Extended selection in managing mode allows several rows to be deleted at once; this
			// overrides the designer's Single setting.
			ugMandant.DisplayLayout.Override.SelectTypeRow = _selectMandant ? SelectType.Single : SelectType.Extended;

			// An empty list is bound first so the band's columns exist and can be laid out before
			// real data arrives.
			ugMandant.DataSource = bindinglist;

			foreach (var column in ugMandant.DisplayLayout.Bands[0].Columns)
			{
				switch (column.Key)
				{
					case "Aktiv":
					case "Key":

						column.Hidden = true;

						break;

					case "AntragstellerName":

						column.Width = 150;
						column.Header.VisiblePosition = 0;

						break;

					case "AntragstellerVorname":

						column.Width = 150;
						column.Header.VisiblePosition = 1;

						break;

					case "BaugrundstueckGemeinde":

						column.Width = 150;
						column.Header.VisiblePosition = 2;

						break;

					case "BaugrundstueckStrasse":

						column.Width = 150;
						column.Header.VisiblePosition = 3;

						break;

					case "BaugrundstueckHausnummer":

						column.Width = 40;
						column.Header.VisiblePosition = 4;

						break;

					case "BaugrundstueckPLZ":

						column.Width = 60;
						column.Header.VisiblePosition = 5;

						break;

					case "BaugrundstueckOrt":

						column.Width = 150;
						column.Header.VisiblePosition = 6;

						break;

					case "BaugrundstueckGemeindeTeil":

						column.Width = 150;
						column.Header.VisiblePosition = 7;

						break;

					case "BaugrundstueckFlurNr":

						column.Width = 150;
						column.Header.VisiblePosition = 8;

						break;

					case "BaugrundstueckGemarkung":

						column.Width = 150;
						column.Header.VisiblePosition = 9;

						break;

					case "BaugrundstueckVerwaltungsgemeinschaft":

						column.Width = 150;
						column.Header.VisiblePosition = 10;

						break;

					// Columns not listed above go after all listed ones, at position 200.
					default:

						column.Width = 150;
						column.Header.VisiblePosition = 200;

						break;
				}
			}

			// The initial sort is ascending (descending = false) by surname, then by first name.
			ugMandant.DisplayLayout.Bands[0].SortedColumns.Add("AntragstellerName", false);
			ugMandant.DisplayLayout.Bands[0].SortedColumns.Add("AntragstellerVorname", false);
		}

		#endregion

		#region Designer

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// ubClose has DialogResult Cancel and is the CancelButton, so Escape closes the dialog
		/// with Cancel.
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
			Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
			Infragistics.Win.Appearance appearance12 = new Infragistics.Win.Appearance();
			this.tlpMain = new TableLayoutPanel();
			this.ugMandant = new UltraGrid();
			this.flpEdit = new FlowLayoutPanel();
			this.ubNeu = new UltraButton();
			this.ubEdit = new UltraButton();
			this.ubDelete = new UltraButton();
			this.flpClose = new FlowLayoutPanel();
			this.ubOK = new UltraButton();
			this.ubClose = new UltraButton();
			this.ubDuplicate = new UltraButton();
			this.tlpMain.SuspendLayout();
			((ISupportInitialize)(this.ugMandant)).BeginInit();
			this.flpEdit.SuspendLayout();
			this.flpClose.SuspendLayout();
			this.SuspendLayout();
			// 
			// tlpMain
			// 
			this.tlpMain.AutoSize = true;
			this.tlpMain.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.tlpMain.ColumnCount = 2;
			this.tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 66.66666F));
			this.tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 33.33333F));
			this.tlpMain.Controls.Add(this.ugMandant, 0, 0);
			this.tlpMain.Controls.Add(this.flpEdit, 0, 1);
			this.tlpMain.Controls.Add(this.flpClose, 1, 1);
			this.tlpMain.Dock = DockStyle.Fill;
			this.tlpMain.Location = new System.Drawing.Point(0, 0);
			this.tlpMain.Margin = new Padding(2);
			this.tlpMain.Name = "tlpMain";
			this.tlpMain.Padding = new Padding(6);
			this.tlpMain.RowCount = 2;
			this.tlpMain.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
			this.tlpMain.RowStyles.Add(new RowStyle());
			this.tlpMain.Size = new System.Drawing.Size(593, 283);
			this.tlpMain.TabIndex = 0;
			this.tlpMain.SetColumnSpan(this.ugMandant, 2);
			// 
			// ugMandant
			// 
			appearance1.BackColor = System.Drawing.SystemColors.Window;
			appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption;
			this.ugMandant.DisplayLayout.Appearance = appearance1;
			this.ugMandant.DisplayLayout.BorderStyle = UIElementBorderStyle.Solid;
			this.ugMandant.DisplayLayout.CaptionVisible = DefaultableBoolean.False;
			appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder;
			appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark;
			appearance2.BackGradientStyle = GradientStyle.Vertical;
			appearance2.BorderColor = System.Drawing.SystemColors.Window;
			this.ugMandant.DisplayLayout.GroupByBox.Appearance = appearance2;
			appearance3.ForeColor = System.Drawing.SystemColors.GrayText;
			this.ugMandant.DisplayLayout.GroupByBox.BandLabelAppearance = appearance3;
			this.ugMandant.DisplayLayout.GroupByBox.BorderStyle = UIElementBorderStyle.Solid;
			this.ugMandant.DisplayLayout.GroupByBox.Hidden = true;
			appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight;
			appearance4.BackColor2 = System.Drawing.SystemColors.Control;
			appearance4.BackGradientStyle = GradientStyle.Elliptical;
			appearance4.ForeColor = System.Drawing.SystemColors.GrayText;
			this.ugMandant.DisplayLayout.GroupByBox.PromptAppearance = appearance4;
			this.ugMandant.DisplayLayout.MaxColScrollRegions = 1;
			this.ugMandant.DisplayLayout.MaxRowScrollRegions = 1;
			appearance5.BackColor = System.Drawing.SystemColors.Window;
			appearance5.ForeColor = System.Drawing.SystemColors.ControlText;
			this.ugMandant.DisplayLayout.Override.ActiveCellAppearance = appearance5;
			appearance6.BackColor = System.Drawing.SystemColors.Highlight;
			appearance6.ForeColor = System.Drawing.SystemColors.HighlightText;
			this.ugMandant.DisplayLayout.Override.ActiveRowAppearance = appearance6;
			this.ugMandant.DisplayLayout.Override.AllowAddNew = AllowAddNew.No;
			this.ugMandant.DisplayLayout.Override.AllowDelete = DefaultableBoolean.False;
			this.ugMandant.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False;
			this.ugMandant.DisplayLayout.Override.BorderStyleCell = UIElementBorderStyle.Dotted;
			this.ugMandant.DisplayLayout.Override.BorderStyleRow = UIElementBorderStyle.Dotted;
			appearance7.BackColor = System.Drawing.SystemColors.Window;
			this.ugMandant.DisplayLayout.Override.CardAreaAppearance = appearance7;
			appearance8.BorderColor = System.Drawing.Color.Silver;
			appearance8.TextTrimming = TextTrimming.EllipsisCharacter;
			this.ugMandant.DisplayLayout.Override.CellAppearance = appearance8;
			this.ugMandant.DisplayLayout.Override.CellClickAction = CellClickAction.RowSelect;
			this.ugMandant.DisplayLayout.Override.CellPadding = 0;
			appearance9.BackColor = System.Drawing.SystemColors.Control;
			appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark;
			appearance9.BackGradientAlignment = GradientAlignment.Element;
			appearance9.BackGradientStyle = GradientStyle.Elliptical;
			appearance9.BorderColor = System.Drawing.SystemColors.Window;
			this.ugMandant.DisplayLayout.Override.GroupByRowAppearance = appearance9;
			appearance10.TextHAlignAsString = "Left";
			this.ugMandant.DisplayLayout.Override.HeaderAppearance = appearance10;
			this.ugMandant.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortMulti;
			this.ugMandant.DisplayLayout.Override.HeaderStyle = HeaderStyle.WindowsXPCommand;
			appearance11.BackColor = System.Drawing.SystemColors.Window;
			appearance11.BorderColor = System.Drawing.Color.Silver;
			this.ugMandant.DisplayLayout.Override.RowAppearance = appearance11;
			this.ugMandant.DisplayLayout.Override.RowSelectors = DefaultableBoolean.False;
			this.ugMandant.DisplayLayout.Override.SelectTypeCell = SelectType.None;
			this.ugMandant.DisplayLayout.Override.SelectTypeCol = SelectType.None;
			this.ugMandant.DisplayLayout.Override.SelectTypeRow = SelectType.Single;
			appearance12.BackColor = System.Drawing.SystemColors.ControlLight;
			this.ugMandant.DisplayLayout.Override.TemplateAddRowAppearance = appearance12;
			this.ugMandant.DisplayLayout.ScrollBounds = ScrollBounds.ScrollToFill;
			this.ugMandant.DisplayLayout.ScrollStyle = ScrollStyle.Immediate;
			this.ugMandant.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy;
			this.ugMandant.Dock = DockStyle.Fill;
			this.ugMandant.Location = new System.Drawing.Point(8, 8);
			this.ugMandant.Margin = new Padding(2);
			this.ugMandant.Name = "ugMandant";
			this.ugMandant.Size = new System.Drawing.Size(577, 242);
			this.ugMandant.TabIndex = 0;
			this.ugMandant.Text = "Mandanten";
			this.ugMandant.DoubleClickRow += new DoubleClickRowEventHandler(this.UgMandant_DoubleClickRow);
			this.ugMandant.KeyDown += new KeyEventHandler(this.UgMandant_KeyDown);
			// 
			// flpEdit
			// 
			this.flpEdit.AutoSize = true;
			this.flpEdit.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.flpEdit.Controls.Add(this.ubNeu);
			this.flpEdit.Controls.Add(this.ubEdit);
			this.flpEdit.Controls.Add(this.ubDelete);
			this.flpEdit.Controls.Add(this.ubDuplicate);
			this.flpEdit.Dock = DockStyle.Fill;
			this.flpEdit.Location = new System.Drawing.Point(6, 252);
			this.flpEdit.Margin = new Padding(0);
			this.flpEdit.Name = "flpEdit";
			this.flpEdit.Size = new System.Drawing.Size(387, 25);
			this.flpEdit.TabIndex = 1;
			// 
			// ubNeu
			// 
			this.ubNeu.Location = new System.Drawing.Point(2, 2);
			this.ubNeu.Margin = new Padding(2);
			this.ubNeu.Name = "ubNeu";
			this.ubNeu.Size = new System.Drawing.Size(90, 21);
			this.ubNeu.TabIndex = 0;
			this.ubNeu.Text = "&Neu";
			this.ubNeu.Click += new EventHandler(this.UbNeu_Click);
			// 
			// ubEdit
			// 
			this.ubEdit.Location = new System.Drawing.Point(96, 2);
			this.ubEdit.Margin = new Padding(2);
			this.ubEdit.Name = "ubEdit";
			this.ubEdit.Size = new System.Drawing.Size(90, 21);
			this.ubEdit.TabIndex = 1;
			this.ubEdit.Text = "&Bearbeiten";
			this.ubEdit.Click += new EventHandler(this.UbEdit_Click);
			// 
			// ubDelete
			// 
			this.ubDelete.Location = new System.Drawing.Point(190, 2);
			this.ubDelete.Margin = new Padding(2);
			this.ubDelete.Name = "ubDelete";
			this.ubDelete.Size = new System.Drawing.Size(90, 21);
			this.ubDelete.TabIndex = 2;
			this.ubDelete.Text = "&Löschen";
			this.ubDelete.Click += new EventHandler(this.UbDelete_Click);
			// 
			// flpClose
			// 
			this.flpClose.AutoSize = true;
			this.flpClose.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.flpClose.Controls.Add(this.ubOK);
			this.flpClose.Controls.Add(this.ubClose);
			this.flpClose.Dock = DockStyle.Fill;
			this.flpClose.FlowDirection = FlowDirection.RightToLeft;
			this.flpClose.Location = new System.Drawing.Point(393, 252);
			this.flpClose.Margin = new Padding(0);
			this.flpClose.Name = "flpClose";
			this.flpClose.Size = new System.Drawing.Size(194, 25);
			this.flpClose.TabIndex = 2;
			// 
			// ubOK
			// 
			this.ubOK.Location = new System.Drawing.Point(102, 2);
			this.ubOK.Margin = new Padding(2);
			this.ubOK.Name = "ubOK";
			this.ubOK.Size = new System.Drawing.Size(90, 21);
			this.ubOK.TabIndex = 2;
			this.ubOK.Text = "OK";
			this.ubOK.Click += new EventHandler(this.UbOK_Click);
			// 
			// ubClose
			// 
			this.ubClose.DialogResult = DialogResult.Cancel;
			this.ubClose.Location = new System.Drawing.Point(8, 2);
			this.ubClose.Margin = new Padding(2);
			this.ubClose.Name = "ubClose";
			this.ubClose.Size = new System.Drawing.Size(90, 21);
			this.ubClose.TabIndex = 1;
			this.ubClose.Text = "Schließen";
			this.ubClose.Click += new EventHandler(this.UbClose_Click);
			// 
			// ubDuplicate
			// 
			this.ubDuplicate.Location = new System.Drawing.Point(290, 2);
			this.ubDuplicate.Margin = new Padding(8, 2, 2, 2);
			this.ubDuplicate.Name = "ubDuplicate";
			this.ubDuplicate.Size = new System.Drawing.Size(90, 21);
			this.ubDuplicate.TabIndex = 3;
			this.ubDuplicate.Text = "&Duplizieren";
			this.ubDuplicate.Click += new EventHandler(this.UbDuplicate_Click);
			// 
			// fMandantenListe
			// 
			this.AcceptButton = this.ubOK;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.CancelButton = this.ubClose;
			this.ClientSize = new System.Drawing.Size(593, 283);
			this.Controls.Add(this.tlpMain);
			this.MinimizeBox = false;
			this.Name = "fMandantenListe";
			this.ShowIcon = false;
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.Text = "Schuldaten";
			this.Load += new EventHandler(this.fMandantenListe_Load);
			this.tlpMain.ResumeLayout(false);
			this.tlpMain.PerformLayout();
			((ISupportInitialize)(this.ugMandant)).EndInit();
			this.flpEdit.ResumeLayout(false);
			this.flpClose.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		#endregion
	}
}
