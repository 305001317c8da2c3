using Client.Helper;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using Client.Extensions;
using AxPDFXEdit;
using Client.Objects;
using System.Collections.Generic;
using System.Drawing;
using Client.Interfaces;
using Client.Properties;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;

namespace Client.Forms
{
    partial class fDocumentPreview
    {
        private System.ComponentModel.IContainer components;
        private Infragistics.Win.Misc.UltraPanel fDocumentPreview_Fill_Panel;
        private AxPDFXEdit.AxPXV_Control axPdfEdit;
        private System.Windows.Forms.OpenFileDialog ofd;
        private System.Windows.Forms.SaveFileDialog sfd;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsManager utm;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Left;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Right;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Bottom;
        private Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea _fDocumentPreview_Toolbars_Dock_Area_Top;

        /// <summary>
        /// Verwendete Ressourcen bereinigen.
        /// </summary>
        /// <param name="disposing">True, wenn verwaltete Ressourcen gelöscht werden sollen; andernfalls False.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Vom Windows Form-Designer generierter Code

        /// <summary>
        /// Erforderliche Methode für die Designerunterstützung.
        /// Der Inhalt der Methode darf nicht mit dem Code-Editor geändert werden.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(fDocumentPreview));
            Infragistics.Win.UltraWinToolbars.UltraToolbar utDocument = new Infragistics.Win.UltraWinToolbars.UltraToolbar("utDocument");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnSavedForms = new Infragistics.Win.UltraWinToolbars.ButtonTool("SavedForms");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnLoad = new Infragistics.Win.UltraWinToolbars.ButtonTool("LoadFromFile");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnSave = new Infragistics.Win.UltraWinToolbars.ButtonTool("Save");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnPrint = new Infragistics.Win.UltraWinToolbars.ButtonTool("Print");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnClearFields = new Infragistics.Win.UltraWinToolbars.ButtonTool("ClearFields");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnSelectPupils = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPupils");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnSelectTeachers = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectTeachers");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnChangeCounter = new Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeCounter");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnMarginEtiketten = new Infragistics.Win.UltraWinToolbars.ButtonTool("Etikettenoffset");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnClose = new Infragistics.Win.UltraWinToolbars.ButtonTool("Close");
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdPrint = new Infragistics.Win.UltraWinToolbars.ButtonTool("Print");
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdSave = new Infragistics.Win.UltraWinToolbars.ButtonTool("Save");
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdClose = new Infragistics.Win.UltraWinToolbars.ButtonTool("Close");
            Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdClearFields = new Infragistics.Win.UltraWinToolbars.ButtonTool("ClearFields");
            Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdSelectPupils = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectPupils");
            Infragistics.Win.Appearance appearance5 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdSavedForms = new Infragistics.Win.UltraWinToolbars.ButtonTool("SavedForms");
            Infragistics.Win.Appearance appearance6 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdChangeCounter = new Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeCounter");
            Infragistics.Win.Appearance appearance7 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnMarginEtiketten1 = new Infragistics.Win.UltraWinToolbars.ButtonTool("Etikettenoffset");
            Infragistics.Win.Appearance appearance8 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdLoad = new Infragistics.Win.UltraWinToolbars.ButtonTool("LoadFromFile");
            Infragistics.Win.Appearance appearance9 = new Infragistics.Win.Appearance();
            Infragistics.Win.UltraWinToolbars.ButtonTool btnStdSelectTeachers = new Infragistics.Win.UltraWinToolbars.ButtonTool("SelectTeachers");
            Infragistics.Win.Appearance appearance10 = new Infragistics.Win.Appearance();
            this.fDocumentPreview_Fill_Panel = new Infragistics.Win.Misc.UltraPanel();
            this.axPdfEdit = new AxPDFXEdit.AxPXV_Control();
            this.ofd = new System.Windows.Forms.OpenFileDialog();
            this.sfd = new System.Windows.Forms.SaveFileDialog();
            this.utm = new Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(this.components);
            this._fDocumentPreview_Toolbars_Dock_Area_Right = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fDocumentPreview_Toolbars_Dock_Area_Left = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this._fDocumentPreview_Toolbars_Dock_Area_Top = new Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea();
            this.fDocumentPreview_Fill_Panel.ClientArea.SuspendLayout();
            this.fDocumentPreview_Fill_Panel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.axPdfEdit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.utm)).BeginInit();
            this.SuspendLayout();
            // 
            // fDocumentPreview_Fill_Panel.ClientArea
            // 
            this.fDocumentPreview_Fill_Panel.ClientArea.Controls.Add(this.axPdfEdit);
            this.fDocumentPreview_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default;
            this.fDocumentPreview_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.fDocumentPreview_Fill_Panel.Location = new System.Drawing.Point(0, 43);
            this.fDocumentPreview_Fill_Panel.Name = "fDocumentPreview_Fill_Panel";
            this.fDocumentPreview_Fill_Panel.Size = new System.Drawing.Size(839, 557);
            this.fDocumentPreview_Fill_Panel.TabIndex = 0;
            // 
            // axPdfEdit
            // 
            this.axPdfEdit.Dock = System.Windows.Forms.DockStyle.Fill;
            this.axPdfEdit.Enabled = true;
            this.axPdfEdit.Location = new System.Drawing.Point(0, 0);
            this.axPdfEdit.Name = "axPdfEdit";
            this.axPdfEdit.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axPdfEdit.OcxState")));
            this.axPdfEdit.Size = new System.Drawing.Size(839, 557);
            this.axPdfEdit.TabIndex = 0;
            this.axPdfEdit.OnEvent += new AxPDFXEdit._IPXV_ControlEvents_OnEventEventHandler(this.AxPdfEdit_OnEvent);
            // 
            // ofd
            // 
            this.ofd.DefaultExt = "formular";
            this.ofd.Filter = "Formulardaten|*.formular";
            this.ofd.RestoreDirectory = true;
            this.ofd.Title = "Formulardaten laden";
            // 
            // sfd
            // 
            this.sfd.DefaultExt = "formular";
            this.sfd.Filter = "Formulardaten|*.formular";
            this.sfd.RestoreDirectory = true;
            this.sfd.Title = "Formulardaten speichern";
            // 
            // utm
            // 
            this.utm.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.False;
            this.utm.DesignerFlags = 1;
            this.utm.DockWithinContainer = this;
            this.utm.DockWithinContainerBaseType = typeof(Client.Forms.fNormetorBase);
            this.utm.LockToolbars = true;
            this.utm.MenuAnimationStyle = Infragistics.Win.UltraWinToolbars.MenuAnimationStyle.Slide;
            this.utm.ShowFullMenusDelay = 500;
            utDocument.DockedColumn = 0;
            utDocument.DockedRow = 0;
            btnClose.InstanceProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            utDocument.NonInheritedTools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            btnSavedForms,
            btnLoad,
            btnSave,
            btnPrint,
            btnClearFields,
            btnSelectPupils,
            btnSelectTeachers,
            btnChangeCounter,
            btnMarginEtiketten,
            btnClose});
            utDocument.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False;
            utDocument.Text = "utDocument";
            this.utm.Toolbars.AddRange(new Infragistics.Win.UltraWinToolbars.UltraToolbar[] {
            utDocument});
            appearance1.Image = global::Client.Properties.Resources.Printer_48;
            btnStdPrint.SharedPropsInternal.AppearancesLarge.Appearance = appearance1;
            btnStdPrint.SharedPropsInternal.Caption = "Drucken";
            btnStdPrint.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance2.Image = global::Client.Properties.Resources.Save_48;
            btnStdSave.SharedPropsInternal.AppearancesLarge.Appearance = appearance2;
            btnStdSave.SharedPropsInternal.Caption = "Speichern";
            btnStdSave.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance3.Image = global::Client.Properties.Resources.Cancel_48;
            btnStdClose.SharedPropsInternal.AppearancesLarge.Appearance = appearance3;
            btnStdClose.SharedPropsInternal.Caption = "Schließen";
            appearance4.Image = global::Client.Properties.Resources.Formatting_delete_48;
            btnStdClearFields.SharedPropsInternal.AppearancesLarge.Appearance = appearance4;
            btnStdClearFields.SharedPropsInternal.Caption = "Felder leeren";
            btnStdClearFields.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance5.Image = global::Client.Properties.Resources.Documents_Users_48;
            btnStdSelectPupils.SharedPropsInternal.AppearancesLarge.Appearance = appearance5;
            btnStdSelectPupils.SharedPropsInternal.Caption = "Schülerauswahl";
            btnStdSelectPupils.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance6.Image = global::Client.Properties.Resources.Folder2_Doc_48;
            btnStdSavedForms.SharedPropsInternal.AppearancesLarge.Appearance = appearance6;
            btnStdSavedForms.SharedPropsInternal.Caption = "Gespeicherte Formulare";
            btnStdSavedForms.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance7.Image = global::Client.Properties.Resources.Words_counter_Write_48;
            btnStdChangeCounter.SharedPropsInternal.AppearancesLarge.Appearance = appearance7;
            btnStdChangeCounter.SharedPropsInternal.Caption = "Zähler manuell ändern";
            btnStdChangeCounter.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance8.Image = global::Client.Properties.Resources.Teaching_material_Add_48;
            btnMarginEtiketten1.SharedPropsInternal.AppearancesLarge.Appearance = appearance8;
            btnMarginEtiketten1.SharedPropsInternal.Caption = "Etiketten-/Listenoffset";
            btnMarginEtiketten1.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance9.Image = global::Client.Properties.Resources.Open_document_48;
            btnStdLoad.SharedPropsInternal.AppearancesLarge.Appearance = appearance9;
            btnStdLoad.SharedPropsInternal.Caption = "Aus Datei laden";
            btnStdLoad.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            appearance10.Image = global::Client.Properties.Resources.Documents_User_48;
            btnStdSelectTeachers.SharedPropsInternal.AppearancesLarge.Appearance = appearance10;
            btnStdSelectTeachers.SharedPropsInternal.Caption = "Lehrerauswahl";
            btnStdSelectTeachers.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars;
            this.utm.Tools.AddRange(new Infragistics.Win.UltraWinToolbars.ToolBase[] {
            btnStdPrint,
            btnStdSave,
            btnStdClose,
            btnStdClearFields,
            btnStdSelectPupils,
            btnStdSavedForms,
            btnStdChangeCounter,
            btnMarginEtiketten1,
            btnStdLoad,
            btnStdSelectTeachers});
            this.utm.UseLargeImagesOnMenu = true;
            this.utm.UseLargeImagesOnToolbar = true;
            this.utm.ToolClick += new Infragistics.Win.UltraWinToolbars.ToolClickEventHandler(this.Utm_ToolClick);
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Right
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Location = new System.Drawing.Point(839, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Name = "_fDocumentPreview_Toolbars_Dock_Area_Right";
            this._fDocumentPreview_Toolbars_Dock_Area_Right.Size = new System.Drawing.Size(0, 557);
            this._fDocumentPreview_Toolbars_Dock_Area_Right.ToolbarsManager = this.utm;
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Left
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Location = new System.Drawing.Point(0, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Name = "_fDocumentPreview_Toolbars_Dock_Area_Left";
            this._fDocumentPreview_Toolbars_Dock_Area_Left.Size = new System.Drawing.Size(0, 557);
            this._fDocumentPreview_Toolbars_Dock_Area_Left.ToolbarsManager = this.utm;
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Bottom
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Location = new System.Drawing.Point(0, 600);
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Name = "_fDocumentPreview_Toolbars_Dock_Area_Bottom";
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.Size = new System.Drawing.Size(839, 0);
            this._fDocumentPreview_Toolbars_Dock_Area_Bottom.ToolbarsManager = this.utm;
            // 
            // _fDocumentPreview_Toolbars_Dock_Area_Top
            // 
            this._fDocumentPreview_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText;
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Location = new System.Drawing.Point(0, 0);
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Name = "_fDocumentPreview_Toolbars_Dock_Area_Top";
            this._fDocumentPreview_Toolbars_Dock_Area_Top.Size = new System.Drawing.Size(839, 43);
            this._fDocumentPreview_Toolbars_Dock_Area_Top.ToolbarsManager = this.utm;
            // 
            // fDocumentPreview
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(839, 600);
            this.Controls.Add(this.fDocumentPreview_Fill_Panel);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Left);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Right);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Bottom);
            this.Controls.Add(this._fDocumentPreview_Toolbars_Dock_Area_Top);
            this.Name = "fDocumentPreview";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Dokument";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FDocumentPreview_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.FDocumentPreview_FormClosed);
            this.fDocumentPreview_Fill_Panel.ClientArea.ResumeLayout(false);
            this.fDocumentPreview_Fill_Panel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.axPdfEdit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.utm)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
