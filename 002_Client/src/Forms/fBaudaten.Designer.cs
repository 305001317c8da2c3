using System;
using System.Drawing;
using System.Windows.Forms;

namespace Client.Forms
{
	partial class fBaudaten
	{
        private void SetupBinding()
        {
            utName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Name"));
            utVerantwortlicher.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Verantwortlicher"));
            utStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Strasse"));
            utHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Hausnummer"));
            utPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "PLZ"));
            utOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Ort"));
            utTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Telefon"));
            utFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Fax"));
            utMail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Mail"));
            DateTime dt;
            if (DateTime.TryParse(this._bauvorhaben.BearbeitungsDatum, out dt)) udtBearbeitung.Value = dt;
            utGemeinde.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "UeberGemeinde"));
            utAn.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AnBehoerde"));
            utAntragstellerName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerName"));
            utAntragstellerVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerVorname"));
            utAntragstellerStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerStrasse"));
            utAntragstellerHausnummer.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerHausnummer"));
            utAntragstellerPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerPLZ"));
            utAntragstellerOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerOrt"));
            utAntragstellerTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerTelefon"));
            utAntragstellerFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerFax"));
            utAntragstellerEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "AntragstellerMail"));
            utVertreterName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterName"));
            utVertreterVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterVorname"));
            utVertreterStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterStrasse"));
            utVertreterHausnummer.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterHausnummer"));
            utVertreterPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterPLZ"));
            utVertreterOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterOrt"));
            utVertreterTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterTelefon"));
            utVertreterFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterFax"));
            utVertreterEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VertreterMail"));
            utVorhaben.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "Vorhaben"));
            utBaugrundstueckGemarkung.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckGemarkung"));
            utBaugrundstueckFlurnr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckFlurNr"));
            utBaugrundstueckGemeinde.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckGemeinde"));
            utBaugrundstueckStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckStrasse"));
            utBaugrundstueckHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckHausnummer"));
            utBaugrundstueckPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckPLZ"));
            utBaugrundstueckOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckOrt"));
            utBaugrundstueckGemeindeteil.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckGemeindeTeil"));
            utBaugrundstueckVerwaltungsgemeinschaft.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "BaugrundstueckVerwaltungsgemeinschaft"));
            utVerfasserName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserName"));
            utVerfasserVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserVorname"));
            utVerfasserStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserStrasse"));
            utVerfasserHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserHausnummer"));
            utVerfasserPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserPLZ"));
            utVerfasserOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserOrt"));
            utVerfasserTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserTelefon"));
            utVerfasserFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserFax"));
            utVerfasserEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserMail"));
            usVerfasserBauvorlageberechtigt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserBauvorlageberechtigt"));
            if (string.Equals(this._bauvorhaben.VerfasserAbs2Nr1, "J")) ucVerfasserAbs2Nr1.Checked = true;
            if (string.Equals(this._bauvorhaben.VerfasserAbs2Nr2, "J")) ucVerfasserAbs2Nr2.Checked = true;
            if (string.Equals(this._bauvorhaben.VerfasserAbs3, "J")) ucVerfasserAbs3.Checked = true;
            if (string.Equals(this._bauvorhaben.VerfasserAbs4, "J")) ucVerfasserAbs4.Checked = true;
            if (string.Equals(this._bauvorhaben.VerfasserAbs6Bis8, "J")) ucVerfasserAbs6Bis8.Checked = true;
            if (string.Equals(this._bauvorhaben.VerfasserAbs9, "J")) ucVerfasserAbs9.Checked = true;
            utVerfasserArchitektennr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserArchitektenNummer"));
            utVerfasserLand.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserLand"));
            utVerfasserLandNiederlassung.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserLandNiederlassung"));
            utVerfasserBerufsbezeichnung.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserBerufsbezeichnung"));
            utVerfasserBundesland.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserAnzeigeBundesland"));
            utVerfasserBerechtigter.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "VerfasserBauvorlageberechtigter"));
            if (string.Equals(this._bauvorhaben.VerfasserBesitzstaendler, "J")) ucVerfasserBesitzsstaendler.Checked = true;
            utErstellerSicherheitName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitName"));
            utErstellerSicherheitVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitVorname"));
            utErstellerSicherheitStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitStrasse"));
            utErstellerSicherheitHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitHausnummer"));
            utErstellerSicherheitPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitPLZ"));
            utErstellerSicherheitOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitOrt"));
            utErstellerSicherheitTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitTelefon"));
            utErstellerSicherheitFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitFax"));
            utErstellerSicherheitEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitMail"));
            utErstellerSicherheitArchitektennr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitArchitektenNummer"));
            utErstellerSicherheitLand.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitLand"));
            utErstellerSicherheitBeruf.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerStandsicherheitBerufsbezeichnung"));

            utSachverstSicherheitName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitName"));
            utSachverstSicherheitVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitVorname"));
            utSachverstSicherheitStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitStrasse"));
            utSachverstSicherheitHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitHausnummer"));
            utSachverstSicherheitPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitPLZ"));
            utSachverstSicherheitOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitOrt"));
            utSachverstSicherheitTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitTelefon"));
            utSachverstSicherheitFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitFax"));
            utSachverstSicherheitEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitMail"));
            utSachverstSicherheitArchitektennr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitArchitektenNummer"));
            utSachverstSicherheitLand.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitLand"));
            utSachverstSicherheitBeruf.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerStandsicherheitBerufsbezeichnung"));

            utErstellerBrandschutzName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzName"));
            utErstellerBrandschutzVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzVorname"));
            utErstellerBrandschutzStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzStrasse"));
            utErstellerBrandschutzHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzHausnummer"));
            utErstellerBrandschutzPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzPLZ"));
            utErstellerBrandschutzOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzOrt"));
            utErstellerBrandschutzTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzTelefon"));
            utErstellerBrandschutzFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzFax"));
            utErstellerBrandschutzEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzMail"));
            utErstellerBrandschutzArchitektennr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzArchitektenNummer"));
            utErstellerBrandschutzLand.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzLand"));
            utErstellerBrandschutzBeruf.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "ErstellerBrandschutzBerufsbezeichnung"));

            utSachverstBrandName.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzName"));
            utSachverstBrandVorname.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzVorname"));
            utSachverstBrandStrasse.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzStrasse"));
            utSachverstBrandHsNr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzHausnummer"));
            utSachverstBrandPLZ.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzPLZ"));
            utSachverstBrandOrt.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzOrt"));
            utSachverstBrandTelefon.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzTelefon"));
            utSachverstBrandFax.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzFax"));
            utSachverstBrandEmail.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzMail"));
            utSachverstBrandArchitektennr.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzArchitektenNummer"));
            utSachverstBrandLand.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzLand"));
            utSachverstBrandBeruf.DataBindings.Add(new System.Windows.Forms.Binding("Value", this._bauvorhaben, "SachverstaendigerBrandschutzBerufsbezeichnung"));
        }
        private void CalculateSizeAndScrolling(bool keepSmallerHeight)
        {
            //bottom of flpButtons. Since flpButtons is docked, its bottom is the same as the bottom of the
            //buttons and so the same coordinates can be used.
            //Its layout position is taken as it is: under Mono a round trip through screen coordinates is cut
            //off for a point outside the visible area.
            var flpButtonsBottom = new Point(0, flpButtons.Top + ubOK.Bottom);

            //How much height do we need (calculated above, minus the same amount of space above the top of flpButtons)
            int height = flpButtonsBottom.Y + SystemInformation.CaptionHeight - Padding.Top - flpButtons.Margin.Top;
            AutoScrollMinSize = new Size(0, height);

            //Adjust maximum size so we never get scroll bars on smaller forms.
            MaximumSize = new Size(MaximumSize.Width, height + Size.Height - ClientSize.Height);

            //Size the form, at most as tall as the maximum size calculated above and at most as tall
            //as the working area (the screen height minus taskbars and other obstacles).
            height = Math.Min(MaximumSize.Height, Screen.FromControl(this).WorkingArea.Height);
            if (keepSmallerHeight) height = Math.Min(Height, height);
            Height = height;

            //Keep the upper bound of the form visible. Without this, on small screens (like a net-book) the top
            //of the form might get pushed off the top of the screen by the above Height assignment.
            Top = Math.Max(Top, 0);
        }
        /// <summary>
        /// Refreshes the DataBindings of all the controls.
        /// </summary>
        /// <param name="container">A <c>Control</c> whose contained controls to refresh bindings for.</param>
        private static void RefreshBindings(Control container)
        {
            foreach (Control control in container.Controls)
            {
                //Read value from datasource
                foreach (Binding binding in control.DataBindings) binding.ReadValue();
                RefreshBindings(control);
            }
        }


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


	}
}
