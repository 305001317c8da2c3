namespace Client.Forms
{
    partial class fRegisterLicense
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
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.umLizenz = new Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit();
            this.ulLizenz = new Infragistics.Win.Misc.UltraLabel();
            this.ulKunde = new Infragistics.Win.Misc.UltraLabel();
            this.umKunde = new Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit();
            this.flpButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.ubOk = new Infragistics.Win.Misc.UltraButton();
            this.ubAbbrechen = new Infragistics.Win.Misc.UltraButton();
            this.tableLayoutPanel1.SuspendLayout();
            this.flpButtons.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.AutoSize = true;
            this.tableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.umLizenz, 1, 1);
            this.tableLayoutPanel1.Controls.Add(this.ulLizenz, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.ulKunde, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.umKunde, 1, 0);
            this.tableLayoutPanel1.Controls.Add(this.flpButtons, 0, 2);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(5);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(8);
            this.tableLayoutPanel1.RowCount = 3;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(412, 114);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // umLizenz
            // 
            this.umLizenz.Dock = System.Windows.Forms.DockStyle.Fill;
            this.umLizenz.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.String;
            this.umLizenz.InputMask = ">AAA-AAA-AA-AAA-AAAAA-AAA";
            this.umLizenz.Location = new System.Drawing.Point(120, 40);
            this.umLizenz.Name = "umLizenz";
            this.umLizenz.NonAutoSizeHeight = 23;
            this.umLizenz.Size = new System.Drawing.Size(281, 23);
            this.umLizenz.TabIndex = 3;
            this.umLizenz.Text = "-----";
            // 
            // ulLizenz
            // 
            appearance1.TextVAlignAsString = "Middle";
            this.ulLizenz.Appearance = appearance1;
            this.ulLizenz.AutoSize = true;
            this.ulLizenz.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulLizenz.Location = new System.Drawing.Point(11, 40);
            this.ulLizenz.Name = "ulLizenz";
            this.ulLizenz.Size = new System.Drawing.Size(103, 23);
            this.ulLizenz.TabIndex = 2;
            this.ulLizenz.Text = "&Lizenzcode";
            // 
            // ulKunde
            // 
            appearance2.TextVAlignAsString = "Middle";
            this.ulKunde.Appearance = appearance2;
            this.ulKunde.AutoSize = true;
            this.ulKunde.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ulKunde.Location = new System.Drawing.Point(11, 11);
            this.ulKunde.Name = "ulKunde";
            this.ulKunde.Size = new System.Drawing.Size(103, 23);
            this.ulKunde.TabIndex = 0;
            this.ulKunde.Text = "&Kundennummer";
            // 
            // umKunde
            // 
            this.umKunde.Dock = System.Windows.Forms.DockStyle.Fill;
            this.umKunde.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.String;
            this.umKunde.InputMask = "#99999";
            this.umKunde.Location = new System.Drawing.Point(120, 11);
            this.umKunde.Name = "umKunde";
            this.umKunde.NonAutoSizeHeight = 23;
            this.umKunde.Size = new System.Drawing.Size(281, 23);
            this.umKunde.TabIndex = 1;
            // 
            // flpButtons
            // 
            this.flpButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.tableLayoutPanel1.SetColumnSpan(this.flpButtons, 2);
            this.flpButtons.Controls.Add(this.ubOk);
            this.flpButtons.Controls.Add(this.ubAbbrechen);
            this.flpButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flpButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.flpButtons.Location = new System.Drawing.Point(8, 66);
            this.flpButtons.Margin = new System.Windows.Forms.Padding(0);
            this.flpButtons.Name = "flpButtons";
            this.flpButtons.Size = new System.Drawing.Size(396, 40);
            this.flpButtons.TabIndex = 4;
            // 
            // ubOk
            // 
            this.ubOk.Location = new System.Drawing.Point(273, 11);
            this.ubOk.Margin = new System.Windows.Forms.Padding(3, 11, 3, 3);
            this.ubOk.Name = "ubOk";
            this.ubOk.Size = new System.Drawing.Size(120, 26);
            this.ubOk.TabIndex = 0;
            this.ubOk.Text = "OK";
            this.ubOk.Click += new System.EventHandler(this.UbOk_Click);
            // 
            // ubAbbrechen
            // 
            this.ubAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubAbbrechen.Location = new System.Drawing.Point(147, 11);
            this.ubAbbrechen.Margin = new System.Windows.Forms.Padding(3, 11, 3, 3);
            this.ubAbbrechen.Name = "ubAbbrechen";
            this.ubAbbrechen.Size = new System.Drawing.Size(120, 26);
            this.ubAbbrechen.TabIndex = 1;
            this.ubAbbrechen.Text = "Abbrechen";
            this.ubAbbrechen.Click += new System.EventHandler(this.UbAbbrechen_Click);
            // 
            // fRegisterLicense
            // 
            this.AcceptButton = this.ubOk;
            this.AutoScaleDimensions = new System.Drawing.SizeF(8F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.ubAbbrechen;
            this.ClientSize = new System.Drawing.Size(412, 114);
            this.Controls.Add(this.tableLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Margin = new System.Windows.Forms.Padding(4);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fRegisterLicense";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Lizenz aktivieren";
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel1.PerformLayout();
            this.flpButtons.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit umLizenz;
        private Infragistics.Win.Misc.UltraLabel ulLizenz;
        private Infragistics.Win.Misc.UltraLabel ulKunde;
        private Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit umKunde;
        private System.Windows.Forms.FlowLayoutPanel flpButtons;
        private Infragistics.Win.Misc.UltraButton ubOk;
        private Infragistics.Win.Misc.UltraButton ubAbbrechen;
    }
}
