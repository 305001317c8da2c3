/*
 * Builds a fixed-size About dialog that shows a logo, the application version, and either license
 * details or a demo notice. The constructor first runs InitializeComponent, which creates the
 * controls and stacks them in one table column. It then replaces the placeholder label texts.
 * License data comes from the passed database only when Config.IsLicensed is true; otherwise two
 * labels turn crimson and show the remaining demo days.
 */
using System;
using System.Windows.Forms;
using Client.Objects;
using Client.Interfaces;

namespace Client.Forms
{
    /// <summary>
    /// Zeigt die Programminformation an.
    /// </summary>
    public class fAboutBox : fNormetorBase
    {
        private System.ComponentModel.IContainer components;
        private Infragistics.Win.Misc.UltraLabel lblVersion;
        private Infragistics.Win.Misc.UltraButton cmdOk;
        private Infragistics.Win.UltraWinEditors.UltraPictureBox upbLogo;
        private Infragistics.Win.Misc.UltraLabel lblKundennr;
        private Infragistics.Win.Misc.UltraLabel lblMandant;
        private Infragistics.Win.Misc.UltraLabel lblPakete;
        private System.Windows.Forms.TableLayoutPanel tlpMain;

        /// <summary>
        /// Initialisiert eine neue Instanz der fAboutBox-Formularklasse.
        /// </summary>
        public fAboutBox(IDb db)
            {
            // This must run first, because the label fields are null until it creates them and it
            // assigns placeholder texts that the lines below replace.
            InitializeComponent();
            upbLogo.Image = Properties.Resources.Startseite;
            lblVersion.Text = $"Formularsystem für Bauformulare - V. {Application.ProductVersion}";

            // When unlicensed, db is never queried. A licensed install whose GetLizenzData returns
            // null also takes the demo branch.
            LizenzData daten = Client.Helper.Config.IsLicensed ? db.GetLizenzData() : null;
            if (daten != null)
                {
                lblKundennr.Text = string.Format("Kundennummer: {0}", daten.KundeId);
                lblMandant.Text = daten.KundeName;
                lblPakete.Text = "Lizenzierte Pakete: " + db.GetLizenziertePakete();
                }
            else
                {
                lblKundennr.Appearance.ForeColor = System.Drawing.Color.Crimson;
                lblKundennr.Text = "Demoversion";
                lblMandant.Appearance.ForeColor = System.Drawing.Color.Crimson;
                lblMandant.Text = string.Format("Verbleibender Testzeitraum: {0} Tage", Client.Helper.Config.GetDemoDaysLeft());
                }
            }

        /// <summary>
        /// Gibt die verwendeten Ressourcen frei.
        /// </summary>
        protected override void Dispose(bool disposing)
            {
            if (disposing && components != null)
                {
                components.Dispose();
                }
            base.Dispose(disposing);
            }

        /// <summary>
        /// Row 4 uses a 100 percent style, so lblPakete absorbs the spare height for a long package
        /// list. cmdOk returns DialogResult.Cancel and is both AcceptButton and CancelButton, so
        /// Enter and Escape both close the dialog.
        /// </summary>
        private void InitializeComponent()
            {
            Infragistics.Win.Appearance appearanceVersion = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearanceKundennr = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance appearanceMandant = new Infragistics.Win.Appearance();
            this.lblVersion = new Infragistics.Win.Misc.UltraLabel();
            this.cmdOk = new Infragistics.Win.Misc.UltraButton();
            this.upbLogo = new Infragistics.Win.UltraWinEditors.UltraPictureBox();
            this.lblKundennr = new Infragistics.Win.Misc.UltraLabel();
            this.lblMandant = new Infragistics.Win.Misc.UltraLabel();
            this.lblPakete = new Infragistics.Win.Misc.UltraLabel();
            this.tlpMain = new System.Windows.Forms.TableLayoutPanel();
            this.tlpMain.SuspendLayout();
            this.SuspendLayout();
            //
            // lblVersion
            //
            appearanceVersion.FontData.SizeInPoints = 10F;
            this.lblVersion.Appearance = appearanceVersion;
            this.lblVersion.AutoSize = true;
            this.lblVersion.Location = new System.Drawing.Point(0, 165);
            this.lblVersion.Margin = new System.Windows.Forms.Padding(0, 5, 0, 5);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.Size = new System.Drawing.Size(114, 17);
            this.lblVersion.TabIndex = 1;
            this.lblVersion.Text = "XXX Version YYY";
            //
            // cmdOk
            //
            this.cmdOk.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdOk.Dock = System.Windows.Forms.DockStyle.Fill;
            this.cmdOk.Location = new System.Drawing.Point(0, 287);
            this.cmdOk.Margin = new System.Windows.Forms.Padding(0, 5, 0, 0);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(230, 36);
            this.cmdOk.TabIndex = 5;
            this.cmdOk.Text = "&OK";
            //
            // upbLogo
            //
            this.upbLogo.BorderShadowColor = System.Drawing.Color.Empty;
            this.upbLogo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upbLogo.Location = new System.Drawing.Point(0, 0);
            this.upbLogo.Margin = new System.Windows.Forms.Padding(0, 0, 0, 5);
            this.upbLogo.Name = "upbLogo";
            this.upbLogo.Size = new System.Drawing.Size(230, 155);
            this.upbLogo.TabIndex = 0;
            //
            // lblKundennr
            //
            appearanceKundennr.FontData.SizeInPoints = 10F;
            this.lblKundennr.Appearance = appearanceKundennr;
            this.lblKundennr.AutoSize = true;
            this.lblKundennr.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblKundennr.Location = new System.Drawing.Point(0, 219);
            this.lblKundennr.Margin = new System.Windows.Forms.Padding(0, 5, 0, 5);
            this.lblKundennr.Name = "lblKundennr";
            this.lblKundennr.Size = new System.Drawing.Size(230, 17);
            this.lblKundennr.TabIndex = 3;
            this.lblKundennr.Text = "Kundennummer 4711";
            //
            // lblMandant
            //
            appearanceMandant.FontData.SizeInPoints = 10F;
            this.lblMandant.Appearance = appearanceMandant;
            this.lblMandant.AutoSize = true;
            this.lblMandant.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblMandant.Location = new System.Drawing.Point(0, 192);
            this.lblMandant.Margin = new System.Windows.Forms.Padding(0, 5, 0, 5);
            this.lblMandant.Name = "lblMandant";
            this.lblMandant.Size = new System.Drawing.Size(230, 17);
            this.lblMandant.TabIndex = 2;
            this.lblMandant.Text = "Beispielschule Nord";
            //
            // lblPakete
            //
            this.lblPakete.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblPakete.Location = new System.Drawing.Point(0, 246);
            this.lblPakete.Margin = new System.Windows.Forms.Padding(0, 5, 0, 5);
            this.lblPakete.Name = "lblPakete";
            this.lblPakete.Size = new System.Drawing.Size(230, 31);
            this.lblPakete.TabIndex = 4;
            //
            // tlpMain
            //
            this.tlpMain.ColumnCount = 1;
            this.tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.Controls.Add(this.upbLogo, 0, 0);
            this.tlpMain.Controls.Add(this.cmdOk, 0, 5);
            this.tlpMain.Controls.Add(this.lblPakete, 0, 4);
            this.tlpMain.Controls.Add(this.lblVersion, 0, 1);
            this.tlpMain.Controls.Add(this.lblKundennr, 0, 3);
            this.tlpMain.Controls.Add(this.lblMandant, 0, 2);
            this.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(14, 14);
            this.tlpMain.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.RowCount = 6;
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tlpMain.Size = new System.Drawing.Size(230, 323);
            this.tlpMain.TabIndex = 0;
            //
            // fAboutBox
            //
            this.AcceptButton = this.cmdOk;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.CancelButton = this.cmdOk;
            this.ClientSize = new System.Drawing.Size(258, 351);
            this.Controls.Add(this.tlpMain);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Margin = new System.Windows.Forms.Padding(4, 5, 4, 5);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "fAboutBox";
            this.Padding = new System.Windows.Forms.Padding(14, 14, 14, 14);
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Programminformation";
            this.tlpMain.ResumeLayout(false);
            this.tlpMain.PerformLayout();
            this.ResumeLayout(false);
            }
        }
    }
