namespace Client.Forms
{
    partial class fStart
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            this.upMain = new Infragistics.Win.Misc.UltraPanel();
            this.labVersion = new Infragistics.Win.Misc.UltraLabel();
            this.upbLogo = new Infragistics.Win.UltraWinEditors.UltraPictureBox();
            this.pb = new Infragistics.Win.UltraWinProgressBar.UltraProgressBar();
            this.upMain.ClientArea.SuspendLayout();
            this.upMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // upMain
            // 
            this.upMain.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft;
            // 
            // upMain.ClientArea
            // 
            this.upMain.ClientArea.Controls.Add(this.labVersion);
            this.upMain.ClientArea.Controls.Add(this.upbLogo);
            this.upMain.ClientArea.Controls.Add(this.pb);
            this.upMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upMain.Location = new System.Drawing.Point(0, 0);
            this.upMain.Name = "upMain";
            this.upMain.Size = new System.Drawing.Size(561, 450);
            this.upMain.TabIndex = 4;
            // 
            // labVersion
            // 
            this.labVersion.Location = new System.Drawing.Point(44, 342);
            this.labVersion.Name = "labVersion";
            this.labVersion.Size = new System.Drawing.Size(462, 32);
            this.labVersion.TabIndex = 7;
            this.labVersion.Text = "System";
            // 
            // upbLogo
            // 
            this.upbLogo.BorderShadowColor = System.Drawing.Color.Empty;
            this.upbLogo.Location = new System.Drawing.Point(44, 23);
            this.upbLogo.Name = "upbLogo";
            this.upbLogo.Size = new System.Drawing.Size(463, 317);
            this.upbLogo.TabIndex = 6;
            // 
            // pb
            // 
            appearance1.BackColor = System.Drawing.Color.Silver;
            appearance1.BackColor2 = System.Drawing.Color.Gray;
            appearance1.FontData.Name = "Arial";
            appearance1.FontData.SizeInPoints = 12F;
            appearance1.ForeColor = System.Drawing.Color.Black;
            this.pb.FillAppearance = appearance1;
            this.pb.Location = new System.Drawing.Point(46, 388);
            this.pb.Name = "pb";
            this.pb.PercentFormat = "";
            this.pb.Size = new System.Drawing.Size(463, 29);
            this.pb.TabIndex = 4;
            this.pb.Text = "[Formatted]";
            this.pb.UseFlatMode = Infragistics.Win.DefaultableBoolean.True;
            this.pb.UseOsThemes = Infragistics.Win.DefaultableBoolean.False;
            // 
            // fStart
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(561, 450);
            this.Controls.Add(this.upMain);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fStart";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.upMain.ClientArea.ResumeLayout(false);
            this.upMain.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Infragistics.Win.Misc.UltraPanel upMain;
        private Infragistics.Win.Misc.UltraLabel labVersion;
        private Infragistics.Win.UltraWinEditors.UltraPictureBox upbLogo;
        private Infragistics.Win.UltraWinProgressBar.UltraProgressBar pb;
    }
}
