namespace Client.Forms
{
    partial class fSchuelerAuswahl
    {
        /// <summary>
        /// Erforderliche Designervariable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Verwendete Ressourcen bereinigen.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Windows Form-Designer generierter Code

        private void InitializeComponent()
        {
            this.ulKlassen = new Infragistics.Win.Misc.UltraLabel();
            this.clbKlassen = new System.Windows.Forms.CheckedListBox();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            this.SuspendLayout();
            // 
            // ulKlassen
            // 
            this.ulKlassen.Location = new System.Drawing.Point(12, 10);
            this.ulKlassen.Size = new System.Drawing.Size(356, 20);
            this.ulKlassen.TabIndex = 0;
            this.ulKlassen.Text = "&Klassen:";
            this.ulKlassen.Name = "ulKlassen";
            // 
            // clbKlassen
            // 
            this.clbKlassen.CheckOnClick = true;
            this.clbKlassen.Location = new System.Drawing.Point(12, 32);
            this.clbKlassen.Size = new System.Drawing.Size(356, 250);
            this.clbKlassen.TabIndex = 1;
            this.clbKlassen.Name = "clbKlassen";
            // 
            // ubOK
            // 
            this.ubOK.Location = new System.Drawing.Point(180, 294);
            this.ubOK.Size = new System.Drawing.Size(90, 25);
            this.ubOK.TabIndex = 8;
            this.ubOK.Text = "&OK";
            this.ubOK.Click += new System.EventHandler(this.UbOK_Click);
            this.ubOK.Name = "ubOK";
            // 
            // ubCancel
            // 
            this.ubCancel.Location = new System.Drawing.Point(276, 294);
            this.ubCancel.Size = new System.Drawing.Size(90, 25);
            this.ubCancel.TabIndex = 9;
            this.ubCancel.Text = "Abbrechen";
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.CausesValidation = false;
            this.ubCancel.Name = "ubCancel";
            // 
            // fSchuelerAuswahl
            // 
            this.AcceptButton = this.ubOK;
            this.CancelButton = this.ubCancel;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(380, 330);
            this.Controls.Add(this.ubCancel);
            this.Controls.Add(this.ubOK);
            this.Controls.Add(this.clbKlassen);
            this.Controls.Add(this.ulKlassen);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fSchuelerAuswahl";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Schülerauswahl";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.Misc.UltraLabel ulKlassen;
        private System.Windows.Forms.CheckedListBox clbKlassen;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
    }
}
