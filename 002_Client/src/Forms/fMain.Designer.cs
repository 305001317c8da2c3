namespace Client.Forms
{
    partial class fMain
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
            this.components = new System.ComponentModel.Container();
            Infragistics.Win.UltraWinToolbars.UltraToolbar utMain = new Infragistics.Win.UltraWinToolbars.UltraToolbar("utMain");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool1 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Formularauswahl");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool2 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Bonusformulare");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool3 = new Infragistics.Win.UltraWinToolbars.ButtonTool("GespeicherteFormulare");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool4 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Neuigkeiten");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool5 = new Infragistics.Win.UltraWinToolbars.ButtonTool("BauvorhabenVerwalten");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool6 = new Infragistics.Win.UltraWinToolbars.ButtonTool("BauvorhabenWechseln");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool7 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Proxy");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool8 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Lizenz");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool9 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Programminformation");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool10 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Autofill");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool11 = new Infragistics.Win.UltraWinToolbars.ButtonTool("AutofillLoeschen");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool12 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Speichern");
            Infragistics.Win.UltraWinToolbars.ButtonTool buttonTool13 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Optimieren");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnFormularauswahl = new Infragistics.Win.UltraWinToolbars.ButtonTool("Formularauswahl");
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnBonusformulare = new Infragistics.Win.UltraWinToolbars.ButtonTool("Bonusformulare");
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnGespeicherteFormulare = new Infragistics.Win.UltraWinToolbars.ButtonTool("GespeicherteFormulare");
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnNeuigkeiten = new Infragistics.Win.UltraWinToolbars.ButtonTool("Neuigkeiten");
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnBauvorhabenVerwalten = new Infragistics.Win.UltraWinToolbars.ButtonTool("BauvorhabenVerwalten");
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnBauvorhabenWechseln = new Infragistics.Win.UltraWinToolbars.ButtonTool("BauvorhabenWechseln");
            Infragistics.Win.Appearance appearance6 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnProxy = new Infragistics.Win.UltraWinToolbars.ButtonTool("Proxy");
            Infragistics.Win.Appearance appearance7 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnLizenz = new Infragistics.Win.UltraWinToolbars.ButtonTool("Lizenz");
            Infragistics.Win.Appearance appearance8 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnProgramminformation = new Infragistics.Win.UltraWinToolbars.ButtonTool("Programminformation");
            Infragistics.Win.Appearance appearance9 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnAutofill = new Infragistics.Win.UltraWinToolbars.ButtonTool("Autofill");
            Infragistics.Win.Appearance appearance10 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnAutofillLoeschen = new Infragistics.Win.UltraWinToolbars.ButtonTool("AutofillLoeschen");
            Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnSpeichern = new Infragistics.Win.UltraWinToolbars.ButtonTool("Speichern");
            Infragistics.Win.Appearance appearance12 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnOptimieren = new Infragistics.Win.UltraWinToolbars.ButtonTool("Optimieren");
            Infragistics.Win.Appearance appearance13 = new Infragistics.Win.Appearance();
            this.utm = new Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(this.components);
            this._fMain_Toolbars_Dock_Area_Top = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fMain_Toolbars_Dock_Area_Bottom = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fMain_Toolbars_Dock_Area_Left = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fMain_Toolbars_Dock_Area_Right = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this.upbLogo = new Infragistics.Win.UltraWinEditors.UltraPictureBox();
            this.ulBauvorhaben = new Infragistics.Win.Misc.UltraLabel();
            ((System.ComponentModel.ISupportInitialize)(this.utm)).BeginInit();
            this.SuspendLayout();
            // 
            // utm
            // 
            this.utm.DesignerFlags = 1;
            this.utm.DockWithinContainer = this;
            this.utm.DockWithinContainerBaseType = typeof(Client.Forms.fNormetorBase);
            this.utm.LockToolbars = true;
            this.utm.UseLargeImagesOnToolbar = true;
            this.utm.ImageSizeLarge = new System.Drawing.Size(48, 48);
            buttonTool1.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool2.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool3.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool4.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool5.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool6.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool7.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool8.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool9.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool10.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool11.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool12.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            buttonTool13.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            utMain.DockedColumn = 0;
            utMain.DockedRow = 0;
            utMain.NonInheritedTools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            buttonTool1,
            buttonTool2,
            buttonTool3,
            buttonTool4,
            buttonTool5,
            buttonTool6,
            buttonTool7,
            buttonTool8,
            buttonTool9,
            buttonTool10,
            buttonTool11,
            buttonTool12,
            buttonTool13});
            utMain.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False;
            utMain.Text = "utMain";
            this.utm.Toolbars.AddRange(new Infragistics.Win.UltraWinToolbars.UltraToolbar[] {
            utMain});
            appearance1.Image = global::Client.Properties.Resources.Book_Write_48;
            btnFormularauswahl.SharedPropsInternal.AppearancesLarge.Appearance = appearance1;
            btnFormularauswahl.SharedPropsInternal.Caption = "Formularauswahl";
            btnFormularauswahl.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance2.Image = global::Client.Properties.Resources.Basket_48;
            btnBonusformulare.SharedPropsInternal.AppearancesLarge.Appearance = appearance2;
            btnBonusformulare.SharedPropsInternal.Caption = "Bonusformulare";
            btnBonusformulare.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance3.Image = global::Client.Properties.Resources.Folder2_48;
            btnGespeicherteFormulare.SharedPropsInternal.AppearancesLarge.Appearance = appearance3;
            btnGespeicherteFormulare.SharedPropsInternal.Caption = "Gespeicherte Formulare";
            btnGespeicherteFormulare.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance4.Image = global::Client.Properties.Resources.Bulb_Info_48;
            btnNeuigkeiten.SharedPropsInternal.AppearancesLarge.Appearance = appearance4;
            btnNeuigkeiten.SharedPropsInternal.Caption = "Neuigkeiten";
            btnNeuigkeiten.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance5.Image = global::Client.Properties.Resources.Contact1_48;
            btnBauvorhabenVerwalten.SharedPropsInternal.AppearancesLarge.Appearance = appearance5;
            btnBauvorhabenVerwalten.SharedPropsInternal.Caption = "Bauvorhaben verwalten";
            btnBauvorhabenVerwalten.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance6.Image = global::Client.Properties.Resources.Contact1_Down_48;
            btnBauvorhabenWechseln.SharedPropsInternal.AppearancesLarge.Appearance = appearance6;
            btnBauvorhabenWechseln.SharedPropsInternal.Caption = "Bauvorhaben wechseln";
            btnBauvorhabenWechseln.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance7.Image = global::Client.Properties.Resources.Network1_Config_48;
            btnProxy.SharedPropsInternal.AppearancesLarge.Appearance = appearance7;
            btnProxy.SharedPropsInternal.Caption = "Proxy";
            btnProxy.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance8.Image = global::Client.Properties.Resources.Security1_Add_48;
            btnLizenz.SharedPropsInternal.AppearancesLarge.Appearance = appearance8;
            btnLizenz.SharedPropsInternal.Caption = "Lizenz aktivieren";
            btnLizenz.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance9.Image = global::Client.Properties.Resources.Window_Info_48;
            btnProgramminformation.SharedPropsInternal.AppearancesLarge.Appearance = appearance9;
            btnProgramminformation.SharedPropsInternal.Caption = "Programminformation";
            btnProgramminformation.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance10.Image = global::Client.Properties.Resources.Application_Ok_48;
            btnAutofill.SharedPropsInternal.AppearancesLarge.Appearance = appearance10;
            btnAutofill.SharedPropsInternal.Caption = "Autofill an";
            btnAutofill.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance11.Image = global::Client.Properties.Resources.Database_Remove_48;
            btnAutofillLoeschen.SharedPropsInternal.AppearancesLarge.Appearance = appearance11;
            btnAutofillLoeschen.SharedPropsInternal.Caption = "Autofill-Vorschläge löschen";
            btnAutofillLoeschen.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance12.Image = global::Client.Properties.Resources.Admin_Doc_48;
            btnSpeichern.SharedPropsInternal.AppearancesLarge.Appearance = appearance12;
            btnSpeichern.SharedPropsInternal.Caption = "Speichern in Datenbank";
            btnSpeichern.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            appearance13.Image = global::Client.Properties.Resources.Database_Refresh_48;
            btnOptimieren.SharedPropsInternal.AppearancesLarge.Appearance = appearance13;
            btnOptimieren.SharedPropsInternal.Caption = "Datenbank optimieren";
            btnOptimieren.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText;
            this.utm.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            btnFormularauswahl,
            btnBonusformulare,
            btnGespeicherteFormulare,
            btnNeuigkeiten,
            btnBauvorhabenVerwalten,
            btnBauvorhabenWechseln,
            btnProxy,
            btnLizenz,
            btnProgramminformation,
            btnAutofill,
            btnAutofillLoeschen,
            btnSpeichern,
            btnOptimieren});
            this.utm.ToolClick += new Infragistics.Win.UltraWinToolbars.ToolClickEventHandler(this.Utm_ToolClick);
            // 
            // _fMain_Toolbars_Dock_Area_Left
            // 
            this._fMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left;
            this._fMain_Toolbars_Dock_Area_Left.Name = "_fMain_Toolbars_Dock_Area_Left";
            this._fMain_Toolbars_Dock_Area_Left.Size = new System.Drawing.Size(0, 0);
            this._fMain_Toolbars_Dock_Area_Left.ToolbarsManager = this.utm;
            // 
            // _fMain_Toolbars_Dock_Area_Right
            // 
            this._fMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right;
            this._fMain_Toolbars_Dock_Area_Right.Name = "_fMain_Toolbars_Dock_Area_Right";
            this._fMain_Toolbars_Dock_Area_Right.Size = new System.Drawing.Size(0, 0);
            this._fMain_Toolbars_Dock_Area_Right.ToolbarsManager = this.utm;
            // 
            // _fMain_Toolbars_Dock_Area_Top
            // 
            this._fMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top;
            this._fMain_Toolbars_Dock_Area_Top.Name = "_fMain_Toolbars_Dock_Area_Top";
            this._fMain_Toolbars_Dock_Area_Top.Size = new System.Drawing.Size(1280, 78);
            this._fMain_Toolbars_Dock_Area_Top.ToolbarsManager = this.utm;
            // 
            // _fMain_Toolbars_Dock_Area_Bottom
            // 
            this._fMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom;
            this._fMain_Toolbars_Dock_Area_Bottom.Name = "_fMain_Toolbars_Dock_Area_Bottom";
            this._fMain_Toolbars_Dock_Area_Bottom.Size = new System.Drawing.Size(1280, 0);
            this._fMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = this.utm;
            // 
            // upbLogo
            // 
            this.upbLogo.BorderShadowColor = System.Drawing.Color.Empty;
            this.upbLogo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.upbLogo.Name = "upbLogo";
            this.upbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.upbLogo.TabIndex = 0;
            // 
            // ulBauvorhaben
            // 
            this.ulBauvorhaben.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.ulBauvorhaben.Name = "ulBauvorhaben";
            this.ulBauvorhaben.Padding = new System.Windows.Forms.Padding(6, 0, 0, 0);
            this.ulBauvorhaben.Size = new System.Drawing.Size(1280, 28);
            this.ulBauvorhaben.TabIndex = 1;
            // 
            // fMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1280, 560);
            this.Controls.Add(this.upbLogo);
            this.Controls.Add(this.ulBauvorhaben);
            this.Controls.Add(this._fMain_Toolbars_Dock_Area_Left);
            this.Controls.Add(this._fMain_Toolbars_Dock_Area_Right);
            this.Controls.Add(this._fMain_Toolbars_Dock_Area_Bottom);
            this.Controls.Add(this._fMain_Toolbars_Dock_Area_Top);
            this.Name = "fMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Formularsystem für Bauformulare";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.FMain_FormClosed);
            ((System.ComponentModel.ISupportInitialize)(this.utm)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Infragistics.Win.UltraWinToolbars.UltraToolbarsManager utm;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fMain_Toolbars_Dock_Area_Left;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fMain_Toolbars_Dock_Area_Right;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fMain_Toolbars_Dock_Area_Bottom;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fMain_Toolbars_Dock_Area_Top;
        private Infragistics.Win.UltraWinEditors.UltraPictureBox upbLogo;
        private Infragistics.Win.Misc.UltraLabel ulBauvorhaben;
    }
}
