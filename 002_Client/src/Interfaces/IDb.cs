/*
 * Declares the client's data-access contract for Schueler, Lehrer and Schulklasse records, Mandant
 * records, saved and server-side forms with their groups, packages and history, and Landkreis,
 * Regierung, Schulamt and Verwaltungsgericht lookups. It also covers license data, network
 * configuration, autofill suggestions, system settings and form counters per Mandant. Saved forms
 * are addressed by int ids and server forms by string ids. Several settings have typed accessors
 * beside the generic GetSetting/SaveSetting pair keyed by SystemSetting.
 */
using Normetor.FormularTypes;

namespace Client.Interfaces
{
	using Client.Helper;
	using Client.Objects;
	using System;
	using System.Collections.Generic;

	public interface IDb
	{
		// Personenmethoden
		IEnumerable<string> GetFieldNamesForPerson(Helper.Person mode, ImportFormat format = ImportFormat.Default);

		void SavePersonToDatabase(Helper.Person mode, System.Collections.Generic.IEnumerable<object> persons);

		IEnumerable<Schulklasse> GetKlassen();

		IEnumerable<Schueler> GetSchuelerklassen(IEnumerable<Schulklasse> klassen);

		IEnumerable<Schueler> GetSchueler();

		IEnumerable<Lehrer> GetLehrer();

		// Mandanten
		Mandant GetAktivenMandant();

		IEnumerable<Mandant> GetMandanten();

		void SaveMandant(Mandant mandant);

		void DeleteMandant(string key);

		// Formulare
		IEnumerable<Formular> GetFormulare(string formularType);

		void SaveFormular(string name, string formularType, byte[] data);

		void DeleteFormular(int formularId);

		void RenameFormular(int formularId, string newName);

		// Server-Formulare

		void ImportServerData(
			IEnumerable<Gruppe> gruppen,
			IEnumerable<ServerFormular> formulare,
			IEnumerable<FeldAlias> feldAliase,
			IEnumerable<Paket> pakete,
			IEnumerable<FormularPaket> formularpaket,
			IEnumerable<FormularHistorie> formularhistorie,
			IEnumerable<Feld> felder = null);

		// Auskunftsdienst
		Landkreis GetLandkreis(string PLZ, string Ort);

		Regierung GetRegierung(string bezirksSchluessel);

		Schulamt GetSchulamt(string kreisschluessel);

		Verwaltungsgericht GetVerwaltungsgericht(string bezirksSchluessel);

		// Server-Formulare
		IEnumerable<Gruppe> GetGruppen();

		IEnumerable<ServerFormular> GetFormulareByGruppe(int gruppeId);

		IEnumerable<ServerFormular> GetFormulareBySuchstring(string suche);

		IEnumerable<FeldAlias> GetAliaseByFeldname(string feldname, bool isMandant);

		ServerFormular GetFormularById(string formularId);

		IEnumerable<FormularHistorie> GetFormularHistorie(string formularId);

		IEnumerable<ServerFormular> GetHistorieFormularNames();

		// Lizenz
		LizenzData GetLizenzData();

		/// <summary>
		/// ende is nullable, so license data can be stored without an end date, and all package ids
		/// travel in one string.
		/// </summary>
		void UpdateLizenzData(int kundeId, string kundeName, string lizenzKey, DateTime? ende, string paketIds);

		void DeleteLizenzData();

		DateTime? GetLastLizenzCheckDate();

		void UpdateLastLizenzCheckDate(string paketIds);

		string GetLizenziertePakete();

		// Server-Konfiguration
		NetworkConfig GetNetworkConfig();

		void SaveNetworkConfig(NetworkConfig config);

		// Autofill-Vorschläge
		IEnumerable<string> GetAutofillVorschlaege(string feldname, string pattern);

		void SaveAutofillVorschlag(string feldname, string wert);

		void DeleteAllAutofillVorschlaege();

		// Systemeinstellungen

		string GetSetting(SystemSetting setting);

		/// <summary>
		/// The value is passed as a string for every SystemSetting key.
		/// </summary>
		void SaveSetting(SystemSetting setting, string value);

		bool IsAutofillActive();

		void SetAutofillActive(bool autofillActive);

		bool IsLicenseValidOnNetworkError();

		void SetLicenseValidOnNetworkError(bool licenseValidOnNetworkError);

		SaveForm GetSaveFormSetting();

		void SetSaveFormSetting(SaveForm saveForm);

		// Formularzähler

		int GetFormularZaehler(string mandantId, string formularId);

		/// <summary>
		/// Counters are keyed by the pair of Mandant id and form id.
		/// </summary>
		void IncreaseFormularZaehler(string mandantId, string formularId);

		void SetFormularZaehler(string mandantId, string formularId, int value);

		void SaveZaehlerInfo(
			string mandantId,
			string formularId,
			int value,
			string key);

		/// <summary>
		/// von, bis, zaehlerMin and zaehlerMax default to null, so a call may pass only mandantId
		/// and formularId.
		/// </summary>
		IEnumerable<ZaehlerInfo> GetZaehlerInfo(
			string mandantId,
			string formularId,
			DateTime? von = null,
			DateTime? bis = null,
			int? zaehlerMin = null,
			int? zaehlerMax = null);

		// Datenbank-Optimierung
		void OptimizeDatabase();
	}

	/// <summary>
	/// Field-name layout for GetFieldNamesForPerson, where None is 0 and Default is 1.
	/// </summary>
	public enum ImportFormat
	{
		None,
		Default,
		Wide
	}
}
