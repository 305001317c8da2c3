namespace Client.Forms
{
    public partial class fZaehlerSetzen
    {
        private System.ComponentModel.IContainer components = null;

        private Infragistics.Win.UltraWinEditors.UltraNumericEditor unWert;
        private Infragistics.Win.Misc.UltraButton ubOK;
        private Infragistics.Win.Misc.UltraButton ubCancel;
        private Infragistics.Win.Misc.UltraLabel ulWert;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Windows Form-Designer generierter Code

        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            ubOK = new Infragistics.Win.Misc.UltraButton();
            ubCancel = new Infragistics.Win.Misc.UltraButton();
            ulWert = new Infragistics.Win.Misc.UltraLabel();
            unWert = new Infragistics.Win.UltraWinEditors.UltraNumericEditor();
            tableLayoutPanel1.SuspendLayout();
            flowLayoutPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)unWert).BeginInit();
            SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            tableLayoutPanel1.ColumnCount = 3;
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle()); // autosized Column 0
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150F)); // Column 1
            tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F)); // not used
            tableLayoutPanel1.Controls.Add(flowLayoutPanel1, 0, 1);
            tableLayoutPanel1.Controls.Add(ulWert, 0, 0);
            tableLayoutPanel1.Controls.Add(unWert, 1, 0);
            tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            tableLayoutPanel1.Margin = new System.Windows.Forms.Padding(2);
            tableLayoutPanel1.Name = "tableLayoutPanel1";
            tableLayoutPanel1.Padding = new System.Windows.Forms.Padding(6);
            tableLayoutPanel1.RowCount = 2;
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.AutoSize)); // autosized Zeile 0
            tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F)); // not used
            tableLayoutPanel1.Size = new System.Drawing.Size(401, 71);
            tableLayoutPanel1.TabIndex = 0;
            // 
            // flowLayoutPanel1
            // 
            flowLayoutPanel1.AutoSize = true;
            flowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            tableLayoutPanel1.SetColumnSpan(flowLayoutPanel1, 3);
            flowLayoutPanel1.Controls.Add(ubOK);
            flowLayoutPanel1.Controls.Add(ubCancel);
            flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            flowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            flowLayoutPanel1.Location = new System.Drawing.Point(6, 39);
            flowLayoutPanel1.Margin = new System.Windows.Forms.Padding(0, 6, 0, 0);
            flowLayoutPanel1.Name = "flowLayoutPanel1";
            flowLayoutPanel1.Size = new System.Drawing.Size(389, 26);
            flowLayoutPanel1.TabIndex = 2;
            // 
            // ubOK
            // 
            ubOK.Location = new System.Drawing.Point(297, 2);
            ubOK.Margin = new System.Windows.Forms.Padding(2);
            ubOK.Name = "ubOK";
            ubOK.Size = new System.Drawing.Size(90, 21);
            ubOK.TabIndex = 1;
            ubOK.Text = "OK";
            ubOK.Click += UbOK_Click;
            // 
            // ubCancel
            // 
            ubCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            ubCancel.Location = new System.Drawing.Point(203, 2);
            ubCancel.Margin = new System.Windows.Forms.Padding(2);
            ubCancel.Name = "ubCancel";
            ubCancel.Size = new System.Drawing.Size(90, 21);
            ubCancel.TabIndex = 0;
            ubCancel.Text = "Abbrechen";
            // 
            // ulWert
            // 
            appearance3.TextVAlignAsString = "Middle";
            ulWert.Appearance = appearance3;
            ulWert.AutoSize = true;
            ulWert.Dock = System.Windows.Forms.DockStyle.Fill;
            ulWert.Location = new System.Drawing.Point(9, 9);
            ulWert.Name = "ulWert";
            ulWert.Size = new System.Drawing.Size(76, 21);
            ulWert.TabIndex = 0;
            ulWert.Text = "Nächster &Wert";
            // 
            // unWert
            // 
            unWert.Dock = System.Windows.Forms.DockStyle.Fill;
            unWert.Location = new System.Drawing.Point(91, 9);
            unWert.MinValue = 0;
            unWert.Name = "unWert";
            unWert.Size = new System.Drawing.Size(144, 21);
            unWert.TabIndex = 1;
            // 
            // fZaehlerSetzen
            // 
            AcceptButton = ubOK;
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            CancelButton = ubCancel;
            ClientSize = new System.Drawing.Size(401, 71);
            Controls.Add(tableLayoutPanel1);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "fZaehlerSetzen";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Zählerwert für Formular ";
            tableLayoutPanel1.ResumeLayout(false);
            tableLayoutPanel1.PerformLayout();
            flowLayoutPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)unWert).EndInit();
            ResumeLayout(false);
        }

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;

        #endregion
    }
}
