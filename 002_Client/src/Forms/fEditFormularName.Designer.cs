namespace Client.Forms
{
    partial class fEditFormularName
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
            this.ulName = new Infragistics.Win.Misc.UltraLabel();
            this.utName = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
            this.ubOK = new Infragistics.Win.Misc.UltraButton();
            this.ubCancel = new Infragistics.Win.Misc.UltraButton();
            ((System.ComponentModel.ISupportInitialize)(this.utName)).BeginInit();
            this.SuspendLayout();
            // 
            // ulName
            // 
            this.ulName.Location = new System.Drawing.Point(12, 16);
            this.ulName.Size = new System.Drawing.Size(60, 20);
            this.ulName.TabIndex = 0;
            this.ulName.Text = "&Name:";
            this.ulName.Name = "ulName";
            // 
            // utName
            // 
            this.utName.Location = new System.Drawing.Point(78, 12);
            this.utName.Size = new System.Drawing.Size(290, 21);
            this.utName.MaxLength = 200;
            this.utName.TabIndex = 1;
            this.utName.Name = "utName";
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
            // fEditFormularName
            // 
            this.AcceptButton = this.ubOK;
            this.CancelButton = this.ubCancel;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(380, 90);
            this.Controls.Add(this.ubCancel);
            this.Controls.Add(this.ubOK);
            this.Controls.Add(this.utName);
            this.Controls.Add(this.ulName);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fEditFormularName";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Formular speichern";
            ((System.ComponentModel.ISupportInitialize)(this.utName)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.Misc.UltraLabel ulName;
        private Infragistics.Win.UltraWinEditors.UltraTextEditor utName;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
    }
}
