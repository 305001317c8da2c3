namespace Client.Forms
{
    partial class fProgress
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
            this.ulText = new Infragistics.Win.Misc.UltraLabel();
            this.pb = new Infragistics.Win.UltraWinProgressBar.UltraProgressBar();
            this.SuspendLayout();
            // 
            // ulText
            // 
            this.ulText.Location = new System.Drawing.Point(12, 12);
            this.ulText.Size = new System.Drawing.Size(376, 20);
            this.ulText.TabIndex = 0;
            this.ulText.Name = "ulText";
            // 
            // pb
            // 
            this.pb.Location = new System.Drawing.Point(12, 44);
            this.pb.Size = new System.Drawing.Size(376, 29);
            this.pb.TabIndex = 1;
            this.pb.Name = "pb";
            // 
            // fProgress
            // 
            this.ControlBox = false;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(400, 90);
            this.Controls.Add(this.pb);
            this.Controls.Add(this.ulText);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fProgress";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Bitte warten";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.Misc.UltraLabel ulText;
        private Infragistics.Win.UltraWinProgressBar.UltraProgressBar pb;
    }
}
