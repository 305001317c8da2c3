/*
 * A modal dialog for editing proxy settings. The constructor loads a NetworkConfig from the
 * database and binds it to the controls through bs, so edits change that object directly.
 * EnableControls turns fields on or off from the two option sets each time their values change. OK
 * normalizes incomplete manual choices, then saves to the database, applies the settings through
 * Web and writes them to an XML file. Cancel closes the dialog without doing any of this.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Resources;
using System.Windows.Forms;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Infragistics.Win;
using Infragistics.Win.Misc;
using Microsoft.VisualBasic.CompilerServices;
using FileManager = Client.Helper.FileManager;
using Web = Client.Helper.Web;

namespace Client.Forms
{
	public class fProxy : fNormetorBase
	{
		public fProxy(IDb db)
		{
			InitializeComponent();
			_db = db;
			_networkConfig = _db.GetNetworkConfig();
			// This replaces the design-time type placeholder that InitializeComponent assigns, so
			// the bindings now show the stored values.
			bs.DataSource = _networkConfig;
			// This runs after binding, so the option set values already reflect the loaded config.
			EnableControls();
		}

		private void UoServer_ValueChanged(object sender, EventArgs e)
		{
			EnableControls();
		}

		private void UoAuthentication_ValueChanged(object sender, EventArgs e)
		{
			EnableControls();
		}

		private void UbOK_Click(object sender, EventArgs e)
		{
			// A manual proxy with a blank address is saved as no proxy.
			if (_networkConfig.ServerType == NetworkConfig.Server.Manual && string.IsNullOrWhiteSpace(_networkConfig.ServerAddress))
			{
				_networkConfig.ServerType = NetworkConfig.Server.None;
			}
			// Manual credentials fall back to none only when both fields are blank. For example,
			// user "a" with an empty password stays Manual.
			if (_networkConfig.AuthType == NetworkConfig.Authentication.Manual && string.IsNullOrWhiteSpace(_networkConfig.Username) && string.IsNullOrWhiteSpace(_networkConfig.Password))
			{
				_networkConfig.AuthType = NetworkConfig.Authentication.None;
			}
			// The same object goes to the database, to the runtime proxy settings and to the file,
			// in that order.
			_db.SaveNetworkConfig(_networkConfig);
			Web.SetProxySettings(_networkConfig);
			string location = Path.Combine(Config.CommonDataDirectory, "ProxySettings.xml");
			FileManager.SaveProxySettings(_networkConfig, location);
			DialogResult = DialogResult.OK;
			Close();
		}

		private void EnableControls()
		{
			// A null value, meaning no option is selected, is treated as System for the server and
			// Standard for authentication.
			NetworkConfig.Server server = (NetworkConfig.Server)Conversions.ToInteger(uoServer.Value ?? (int)NetworkConfig.Server.System);
			int authentication = Conversions.ToInteger(uoAuthentication.Value ?? (int)NetworkConfig.Authentication.Standard);
			bool enabled = server == NetworkConfig.Server.Manual;
			// User and password are editable only with manual credentials, and only while some
			// proxy is chosen.
			bool credentialsEnabled = authentication == (int)NetworkConfig.Authentication.Manual && server != NetworkConfig.Server.None;
			ulAddress.Enabled = enabled;
			utAddress.Enabled = enabled;
			ulPort.Enabled = enabled;
			unPort.Enabled = enabled;
			// Authentication choices only apply while some proxy is selected, so they are locked
			// under no proxy.
			uoAuthentication.Enabled = server != NetworkConfig.Server.None;
			ulUser.Enabled = credentialsEnabled;
			utUser.Enabled = credentialsEnabled;
			ulPassword.Enabled = credentialsEnabled;
			utPassword.Enabled = credentialsEnabled;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// The option sets push each change to the model immediately through OnPropertyChanged. The
		/// text editors use the default binding update mode. The port editor accepts null or a
		/// value from 0 to 65535.
		/// </summary>
		private void InitializeComponent()
		{
			components = new Container();
			Infragistics.Win.Appearance appearance = new Infragistics.Win.Appearance();
			ValueListItem valueListItem = new ValueListItem();
			ValueListItem valueListItem2 = new ValueListItem();
			ValueListItem valueListItem3 = new ValueListItem();
			Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
			Infragistics.Win.Appearance appearance3 = new Infragistics.Win.Appearance();
			Infragistics.Win.Appearance appearance4 = new Infragistics.Win.Appearance();
			ValueListItem valueListItem4 = new ValueListItem();
			ValueListItem valueListItem5 = new ValueListItem();
			ValueListItem valueListItem6 = new ValueListItem();
			tlpMain = new TableLayoutPanel();
			flowLayoutPanel1 = new FlowLayoutPanel();
			ubOK = new Infragistics.Win.Misc.UltraButton();
			ubCancel = new Infragistics.Win.Misc.UltraButton();
			ugServer = new Infragistics.Win.Misc.UltraGroupBox();
			tlpServer = new TableLayoutPanel();
			ulPort = new Infragistics.Win.Misc.UltraLabel();
			uoServer = new Infragistics.Win.UltraWinEditors.UltraOptionSet();
			bs = new BindingSource(components);
			ulAddress = new Infragistics.Win.Misc.UltraLabel();
			utAddress = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
			unPort = new Infragistics.Win.UltraWinEditors.UltraNumericEditor();
			ugAuthentication = new Infragistics.Win.Misc.UltraGroupBox();
			tableLayoutPanel1 = new TableLayoutPanel();
			ulUser = new Infragistics.Win.Misc.UltraLabel();
			ulPassword = new Infragistics.Win.Misc.UltraLabel();
			uoAuthentication = new Infragistics.Win.UltraWinEditors.UltraOptionSet();
			utUser = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
			utPassword = new Infragistics.Win.UltraWinEditors.UltraTextEditor();
			tlpMain.SuspendLayout();
			flowLayoutPanel1.SuspendLayout();
			((ISupportInitialize)ugServer).BeginInit();
			ugServer.SuspendLayout();
			tlpServer.SuspendLayout();
			((ISupportInitialize)uoServer).BeginInit();
			((ISupportInitialize)bs).BeginInit();
			((ISupportInitialize)utAddress).BeginInit();
			((ISupportInitialize)unPort).BeginInit();
			((ISupportInitialize)ugAuthentication).BeginInit();
			ugAuthentication.SuspendLayout();
			tableLayoutPanel1.SuspendLayout();
			((ISupportInitialize)uoAuthentication).BeginInit();
			((ISupportInitialize)utUser).BeginInit();
			((ISupportInitialize)utPassword).BeginInit();
			SuspendLayout();
			tlpMain.ColumnCount = 1;
			tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
			tlpMain.Controls.Add(flowLayoutPanel1, 0, 2);
			tlpMain.Controls.Add(ugServer, 0, 0);
			tlpMain.Controls.Add(ugAuthentication, 0, 1);
			tlpMain.Dock = DockStyle.Fill;
			tlpMain.Location = new System.Drawing.Point(0, 0);
			tlpMain.Margin = new Padding(2);
			tlpMain.Name = "tlpMain";
			tlpMain.Padding = new Padding(6);
			tlpMain.RowCount = 3;
			tlpMain.RowStyles.Add(new RowStyle(SizeType.Percent, 44.5f));
			tlpMain.RowStyles.Add(new RowStyle(SizeType.Percent, 55.5f));
			tlpMain.RowStyles.Add(new RowStyle());
			tlpMain.Size = new System.Drawing.Size(313, 304);
			tlpMain.TabIndex = 0;
			flowLayoutPanel1.AutoSize = true;
			flowLayoutPanel1.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			tlpMain.SetColumnSpan(flowLayoutPanel1, 2);
			flowLayoutPanel1.Controls.Add(ubOK);
			flowLayoutPanel1.Controls.Add(ubCancel);
			flowLayoutPanel1.Dock = DockStyle.Fill;
			flowLayoutPanel1.FlowDirection = FlowDirection.RightToLeft;
			flowLayoutPanel1.Location = new System.Drawing.Point(6, 272);
			flowLayoutPanel1.Margin = new Padding(0, 6, 0, 0);
			flowLayoutPanel1.Name = "flowLayoutPanel1";
			flowLayoutPanel1.Size = new System.Drawing.Size(301, 26);
			flowLayoutPanel1.TabIndex = 2;
			ubOK.Location = new System.Drawing.Point(209, 2);
			ubOK.Margin = new Padding(2);
			ubOK.Name = "ubOK";
			ubOK.Size = new System.Drawing.Size(90, 21);
			ubOK.TabIndex = 1;
			ubOK.Text = "OK";
			ubOK.Click += UbOK_Click;
			((UltraButtonBase)ubCancel).DialogResult = DialogResult.Cancel;
			ubCancel.Location = new System.Drawing.Point(115, 2);
			ubCancel.Margin = new Padding(2);
			ubCancel.Name = "ubCancel";
			ubCancel.Size = new System.Drawing.Size(90, 21);
			ubCancel.TabIndex = 0;
			ubCancel.Text = "Abbrechen";

			ugServer.Controls.Add(tlpServer);
			ugServer.Dock = DockStyle.Fill;
			ugServer.Location = new System.Drawing.Point(8, 8);
			ugServer.Margin = new Padding(2);
			ugServer.Name = "ugServer";
			ugServer.Size = new System.Drawing.Size(297, 112);
			ugServer.TabIndex = 0;
			ugServer.Text = "Server";
			tlpServer.ColumnCount = 4;
			tlpServer.ColumnStyles.Add(new ColumnStyle());
			tlpServer.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 75f));
			tlpServer.ColumnStyles.Add(new ColumnStyle());
			tlpServer.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 25f));
			tlpServer.Controls.Add(ulPort, 2, 1);
			tlpServer.Controls.Add(uoServer, 0, 0);
			tlpServer.Controls.Add(ulAddress, 0, 1);
			tlpServer.Controls.Add(utAddress, 1, 1);
			tlpServer.Controls.Add(unPort, 3, 1);
			tlpServer.Dock = DockStyle.Fill;
			tlpServer.Location = new System.Drawing.Point(3, 16);
			tlpServer.Margin = new Padding(2);
			tlpServer.Name = "tlpServer";
			tlpServer.Padding = new Padding(2);
			tlpServer.RowCount = 3;
			tlpServer.RowStyles.Add(new RowStyle(SizeType.Absolute, 61f));
			tlpServer.RowStyles.Add(new RowStyle());
			tlpServer.RowStyles.Add(new RowStyle(SizeType.Percent, 100f));
			tlpServer.Size = new System.Drawing.Size(291, 93);
			tlpServer.TabIndex = 0;
			appearance.TextVAlignAsString = "Middle";
			((Infragistics.Win.Misc.ControlBase)ulPort).Appearance = appearance;
			ulPort.AutoSize = true;
			ulPort.Dock = DockStyle.Fill;
			ulPort.Location = new System.Drawing.Point(214, 65);
			ulPort.Margin = new Padding(7, 2, 2, 2);
			ulPort.Name = "ulPort";
			ulPort.Size = new System.Drawing.Size(25, 21);
			ulPort.TabIndex = 3;
			ulPort.Text = "&Port";
			uoServer.BorderStyle = UIElementBorderStyle.None;
			tlpServer.SetColumnSpan(uoServer, 4);
			uoServer.DataBindings.Add(new Binding("Value", bs, "ServerTypeInt", true, DataSourceUpdateMode.OnPropertyChanged));
			uoServer.Dock = DockStyle.Fill;
			valueListItem.DataValue = 0;
			valueListItem.DisplayText = "&Kein Proxy";
			valueListItem2.DataValue = 1;
			valueListItem2.DisplayText = "Proxy-Einstellungen des &Systems verwenden";
			valueListItem3.DataValue = 2;
			valueListItem3.DisplayText = "&Manuelle Proxy-Konfiguration";
			uoServer.Items.AddRange(new ValueListItem[]
			{
				valueListItem,
				valueListItem2,
				valueListItem3
			});
			uoServer.ItemSpacingVertical = 3;
			uoServer.Location = new System.Drawing.Point(6, 7);
			uoServer.Margin = new Padding(4, 5, 4, 5);
			uoServer.Name = "uoServer";
			uoServer.Size = new System.Drawing.Size(279, 51);
			uoServer.TabIndex = 0;
			uoServer.TextIndentation = 3;
			uoServer.UseMnemonics = true;
			uoServer.ValueChanged += UoServer_ValueChanged;
			bs.DataSource = typeof(NetworkConfig);
			appearance2.TextVAlignAsString = "Middle";
			ulAddress.Appearance = appearance2;
			ulAddress.AutoSize = true;
			ulAddress.Dock = DockStyle.Fill;
			ulAddress.Location = new System.Drawing.Point(18, 65);
			ulAddress.Margin = new Padding(16, 2, 2, 2);
			ulAddress.Name = "ulAddress";
			ulAddress.Size = new System.Drawing.Size(46, 21);
			ulAddress.TabIndex = 1;
			ulAddress.Text = "&Adresse";
			utAddress.DataBindings.Add(new Binding("Value", bs, "ServerAddress", true));
			utAddress.Dock = DockStyle.Fill;
			utAddress.Location = new System.Drawing.Point(68, 65);
			utAddress.Margin = new Padding(2);
			utAddress.Name = "utAddress";
			utAddress.Size = new System.Drawing.Size(137, 21);
			utAddress.TabIndex = 2;
			unPort.DataBindings.Add(new Binding("Value", bs, "ServerPort", true));
			unPort.Dock = DockStyle.Fill;
			unPort.Location = new System.Drawing.Point(243, 65);
			unPort.Margin = new Padding(2);
			unPort.MaskInput = "nnnnn";
			unPort.MaxValue = 65535;
			unPort.MinValue = 0;
			unPort.Name = "unPort";
			unPort.Nullable = true;
			unPort.Size = new System.Drawing.Size(44, 21);
			unPort.TabIndex = 4;
			unPort.Value = null;
			ugAuthentication.Controls.Add(tableLayoutPanel1);
			ugAuthentication.Dock = DockStyle.Fill;
			ugAuthentication.Location = new System.Drawing.Point(8, 124);
			ugAuthentication.Margin = new Padding(2);
			ugAuthentication.Name = "ugAuthentication";
			ugAuthentication.Size = new System.Drawing.Size(297, 140);
			ugAuthentication.TabIndex = 1;
			ugAuthentication.Text = "Authentifizierung";
			tableLayoutPanel1.ColumnCount = 2;
			tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle());
			tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
			tableLayoutPanel1.Controls.Add(ulUser, 0, 1);
			tableLayoutPanel1.Controls.Add(ulPassword, 0, 2);
			tableLayoutPanel1.Controls.Add(uoAuthentication, 0, 0);
			tableLayoutPanel1.Controls.Add(utUser, 1, 1);
			tableLayoutPanel1.Controls.Add(utPassword, 1, 2);
			tableLayoutPanel1.Dock = DockStyle.Fill;
			tableLayoutPanel1.Location = new System.Drawing.Point(3, 16);
			tableLayoutPanel1.Margin = new Padding(2);
			tableLayoutPanel1.Name = "tableLayoutPanel1";
			tableLayoutPanel1.Padding = new Padding(2);
			tableLayoutPanel1.RowCount = 4;
			tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Absolute, 65f));
			tableLayoutPanel1.RowStyles.Add(new RowStyle());
			tableLayoutPanel1.RowStyles.Add(new RowStyle());
			tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 100f));
			tableLayoutPanel1.Size = new System.Drawing.Size(291, 121);
			tableLayoutPanel1.TabIndex = 0;
			appearance3.TextVAlignAsString = "Middle";
			ulUser.Appearance = appearance3;
			ulUser.AutoSize = true;
			ulUser.Dock = DockStyle.Fill;
			ulUser.Location = new System.Drawing.Point(18, 69);
			ulUser.Margin = new Padding(16, 2, 2, 2);
			ulUser.Name = "ulUser";
			ulUser.Size = new System.Drawing.Size(78, 21);
			ulUser.TabIndex = 1;
			ulUser.Text = "&Benutzername";
			appearance4.TextVAlignAsString = "Middle";
			ulPassword.Appearance = appearance4;
			ulPassword.AutoSize = true;
			ulPassword.Dock = DockStyle.Fill;
			ulPassword.Location = new System.Drawing.Point(18, 94);
			ulPassword.Margin = new Padding(16, 2, 2, 2);
			ulPassword.Name = "ulPassword";
			ulPassword.Size = new System.Drawing.Size(78, 21);
			ulPassword.TabIndex = 3;
			ulPassword.Text = "&Passwort";
			uoAuthentication.BorderStyle = UIElementBorderStyle.None;
			tableLayoutPanel1.SetColumnSpan(uoAuthentication, 4);
			uoAuthentication.DataBindings.Add(new Binding("Value", bs, "AuthTypeInt", true, DataSourceUpdateMode.OnPropertyChanged));
			uoAuthentication.Dock = DockStyle.Fill;
			valueListItem4.DataValue = 0;
			valueListItem4.DisplayText = "K&eine Anmeldeinformationen";
			valueListItem5.DataValue = 1;
			valueListItem5.DisplayText = "Standard-&Anmeldeinformationen";
			valueListItem6.DataValue = 2;
			valueListItem6.DisplayText = "&Folgende Anmeldeinformationen verwenden";
			uoAuthentication.Items.AddRange(new ValueListItem[]
			{
				valueListItem4,
				valueListItem5,
				valueListItem6
			});
			uoAuthentication.ItemSpacingVertical = 3;
			uoAuthentication.Location = new System.Drawing.Point(6, 7);
			uoAuthentication.Margin = new Padding(4, 5, 4, 5);
			uoAuthentication.Name = "uoAuthentication";
			uoAuthentication.Size = new System.Drawing.Size(279, 55);
			uoAuthentication.TabIndex = 0;
			uoAuthentication.TextIndentation = 3;
			uoAuthentication.UseMnemonics = true;
			uoAuthentication.ValueChanged += UoAuthentication_ValueChanged;
			utUser.DataBindings.Add(new Binding("Value", bs, "Username", true));
			utUser.Dock = DockStyle.Fill;
			utUser.Location = new System.Drawing.Point(100, 69);
			utUser.Margin = new Padding(2);
			utUser.Name = "utUser";
			utUser.Size = new System.Drawing.Size(187, 21);
			utUser.TabIndex = 2;
			utPassword.DataBindings.Add(new Binding("Value", bs, "Password", true));
			utPassword.Dock = DockStyle.Fill;
			utPassword.Location = new System.Drawing.Point(100, 94);
			utPassword.Margin = new Padding(2);
			utPassword.Name = "utPassword";
			utPassword.PasswordChar = '●';
			utPassword.Size = new System.Drawing.Size(187, 21);
			utPassword.TabIndex = 4;
			AcceptButton = ubOK;
			AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			AutoScaleMode = AutoScaleMode.Font;
			CancelButton = ubCancel;
			ClientSize = new System.Drawing.Size(313, 304);
			Controls.Add(tlpMain);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "fProxy";
			ShowIcon = false;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.CenterParent;
			Text = "Proxy-Konfiguration";
			tlpMain.ResumeLayout(false);
			tlpMain.PerformLayout();
			flowLayoutPanel1.ResumeLayout(false);
			((ISupportInitialize)ugServer).EndInit();
			ugServer.ResumeLayout(false);
			tlpServer.ResumeLayout(false);
			tlpServer.PerformLayout();
			((ISupportInitialize)uoServer).EndInit();
			((ISupportInitialize)bs).EndInit();
			((ISupportInitialize)utAddress).EndInit();
			((ISupportInitialize)unPort).EndInit();
			((ISupportInitialize)ugAuthentication).EndInit();
			ugAuthentication.ResumeLayout(false);
			tableLayoutPanel1.ResumeLayout(false);
			tableLayoutPanel1.PerformLayout();
			((ISupportInitialize)uoAuthentication).EndInit();
			((ISupportInitialize)utUser).EndInit();
			((ISupportInitialize)utPassword).EndInit();
			ResumeLayout(false);
		}

		/// <summary>
		/// This single instance is edited in place by the bindings and is passed to every save on
		/// OK.
		/// </summary>
		private readonly NetworkConfig _networkConfig;

		private readonly IDb _db;

		private IContainer components;

		private TableLayoutPanel tlpMain;

		private Infragistics.Win.Misc.UltraGroupBox ugServer;

		private TableLayoutPanel tlpServer;

		private Infragistics.Win.Misc.UltraLabel ulPort;

		private Infragistics.Win.UltraWinEditors.UltraOptionSet uoServer;

		private Infragistics.Win.Misc.UltraLabel ulAddress;

		private Infragistics.Win.UltraWinEditors.UltraTextEditor utAddress;

		private Infragistics.Win.Misc.UltraGroupBox ugAuthentication;

		private Infragistics.Win.UltraWinEditors.UltraNumericEditor unPort;

		private TableLayoutPanel tableLayoutPanel1;

		private Infragistics.Win.UltraWinEditors.UltraOptionSet uoAuthentication;

		private Infragistics.Win.Misc.UltraLabel ulUser;

		private Infragistics.Win.Misc.UltraLabel ulPassword;

		private Infragistics.Win.UltraWinEditors.UltraTextEditor utUser;

		private Infragistics.Win.UltraWinEditors.UltraTextEditor utPassword;

		private FlowLayoutPanel flowLayoutPanel1;

		private Infragistics.Win.Misc.UltraButton ubOK;

		private Infragistics.Win.Misc.UltraButton ubCancel;

		private BindingSource bs;
	}
}
