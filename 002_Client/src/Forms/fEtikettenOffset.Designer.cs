namespace Client.Forms
{
    partial class fEtikettenOffset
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
            this.ulWert = new Infragistics.Win.Misc.UltraLabel();
            this.unWert = new Infragistics.Win.UltraWinEditors.UltraNumericEditor();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            ((System.ComponentModel.ISupportInitialize)(this.unWert)).BeginInit();
            this.SuspendLayout();
            // 
            // ulWert
            // 
            this.ulWert.Location = new System.Drawing.Point(12, 16);
            this.ulWert.Size = new System.Drawing.Size(250, 20);
            this.ulWert.TabIndex = 0;
            this.ulWert.Text = "&Freie Etiketten auf dem ersten Blatt:";
            this.ulWert.Name = "ulWert";
            // 
            // unWert
            // 
            this.unWert.Location = new System.Drawing.Point(268, 12);
            this.unWert.Size = new System.Drawing.Size(100, 21);
            this.unWert.MinValue = 0;
            this.unWert.TabIndex = 1;
            this.unWert.Name = "unWert";
            // 
            // ubOK
            // 
            this.ubOK.Location = new System.Drawing.Point(180, 54);
            this.ubOK.Size = new System.Drawing.Size(90, 25);
            this.ubOK.TabIndex = 8;
            this.ubOK.Text = "&OK";
            this.ubOK.Click += new System.EventHandler(this.UbOK_Click);
            this.ubOK.Name = "ubOK";
            // 
            // ubCancel
            // 
            this.ubCancel.Location = new System.Drawing.Point(276, 54);
            this.ubCancel.Size = new System.Drawing.Size(90, 25);
            this.ubCancel.TabIndex = 9;
            this.ubCancel.Text = "Abbrechen";
            this.ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.ubCancel.CausesValidation = false;
            this.ubCancel.Name = "ubCancel";
            // 
            // fEtikettenOffset
            // 
            this.AcceptButton = this.ubOK;
            this.CancelButton = this.ubCancel;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(380, 90);
            this.Controls.Add(this.ubCancel);
            this.Controls.Add(this.ubOK);
            this.Controls.Add(this.unWert);
            this.Controls.Add(this.ulWert);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fEtikettenOffset";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Etiketten überspringen";
            ((System.ComponentModel.ISupportInitialize)(this.unWert)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.Misc.UltraLabel ulWert;
        private Infragistics.Win.UltraWinEditors.UltraNumericEditor unWert;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
    }
}
