/*
 * Mirrors the application's settings, which live under the LocalMachine registry hive, into
 * in-memory hashtables of strings: base settings, a most-recently-used list, plan details,
 * proposal options and registration data. The constructor loads every section and Dispose writes
 * them back, so edits made through the properties or the public tables reach the registry only
 * when Dispose is called. Loading base settings is strict: a missing key or value shows an error
 * box and ends the process, while the other sections fall back to defaults. Registration is
 * handled differently: its getter reloads from the registry and its setter saves at once. The
 * low-level read, write and delete helpers turn any exception into a false return.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System.Collections;
using System.IO;

namespace WelneTra
{

	public class Registry
	{
		/// <summary>
		/// Subkey under LocalMachine that holds the base values; the other section keys are its
		/// children.
		/// </summary>
		public const string ApplicationKey = "Software\\WelneTra 4.0";
		private const string MRUListKey = "Software\\WelneTra 4.0\\MRU";
		private const string PlanDetailsKey = "Software\\WelneTra 4.0\\Plan Details";
		private const string ProposalOptionsKey = "Software\\WelneTra 4.0\\Proposal Options";
		private const string RegistrationKey = "Software\\WelneTra 4.0\\Registration";
		/// <summary>
		/// Number of MRU slots; the registry value names for the slots are "1" through "4".
		/// </summary>
		public const int TotalMRUItems = 4;

		/// <summary>
		/// Each table maps a registry value name to its string value; the Load methods rebuild them
		/// and the Save methods read them back by fixed names.
		/// </summary>
		public Hashtable BaseKeys;
		public Hashtable MRUList;
		public Hashtable PlanDetails;
		public Hashtable ProposalOptions;
		private Hashtable _Registration;

		/// <summary>
		/// Stored as "1" or "0"; only an exact, case-sensitive match with "1" reads as true, so any
		/// other stored text reads as false.
		/// </summary>
		public bool CheckForUpdates {
			get {
				return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["CheckForUpdates"], "1", false);
			}
			set {
				if (value)
					BaseKeys["CheckForUpdates"] = "1";
				else
					BaseKeys["CheckForUpdates"] = "0";
			}
		}

		public string CheckForUpdatesURL {
			get {
				return Conversions.ToString(BaseKeys["CheckForUpdatesURL"]);
			}
		}

		public string CoverLetterPath {
			get {
				return System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\WelneTra\\My Cover Letters\\";
			}
		}

		public string CurrentVersion {
			get {
				return Conversions.ToString(BaseKeys["CurrentVersion"]);
			}
		}

		/// <summary>
		/// The setter changes only the in-memory table; the value reaches the registry when Dispose
		/// runs SaveBaseKeys.
		/// </summary>
		public string DefaultQuote {
			get {
				return Conversions.ToString(BaseKeys["DefaultQuote"]);
			}
			set {
				BaseKeys["DefaultQuote"] = value;
			}
		}

		/// <summary>
		/// Plain concatenation with no separator added: an InstallPath of "C:\\X\\" gives
		/// "C:\\X\\Documents\\".
		/// </summary>
		public string DocumentPath {
			get {
				return InstallPath + "Documents\\";
			}
		}

		public string IMO {
			get {
				return Conversions.ToString(BaseKeys["IMO"]);
			}
		}

		public string InstallPath {
			get {
				return Conversions.ToString(BaseKeys["InstallPath"]);
			}
		}

		public bool MustRegister {
			get {
				return RegistrationRequired;
			}
		}

		/// <summary>
		/// Uses the same "1"/"0" encoding as CheckForUpdates and becomes "1" when the stored value
		/// is empty.
		/// </summary>
		public bool PromptToSaveQuote {
			get {
				return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["PromptToSaveQuote"], "1", false);
			}
			set {
				if (value)
					BaseKeys["PromptToSaveQuote"] = "1";
				else
					BaseKeys["PromptToSaveQuote"] = "0";
			}
		}

		/// <summary>
		/// The getter reloads from the registry, which replaces the current table, so edits to a
		/// table returned earlier are lost unless saved first; the setter stores the table and
		/// writes all seven fields at once.
		/// </summary>
		public Hashtable Registration {
			get {
				LoadRegistration();
				return _Registration;
			}
			set {
				_Registration = value;
				SaveRegistration();
			}
		}

		/// <summary>
		/// True when address, city, name or zip is empty, or when the phone's length is neither 0
		/// nor 10. For example, phone "555123" (length 6) makes registration required, while an
		/// empty phone passes the phone test.
		/// </summary>
		public bool RegistrationRequired {
			get {
				LoadRegistration();
				// The late-bound Or/And evaluate every operand; phone is never null here because
				// LoadRegistration seeds every field with "" before reading.
				return Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(_Registration["address"], "", false), Operators.CompareObjectEqual(_Registration["city"], "", false)), Operators.CompareObjectEqual(_Registration["name"], "", false)), Operators.CompareObjectEqual(_Registration["zip"], "", false)), Operators.AndObject(Operators.CompareObjectNotEqual(NewLateBinding.LateGet(_Registration["phone"], null, "Length", new object[0], null, null, null), 0, false), Operators.CompareObjectNotEqual(NewLateBinding.LateGet(_Registration["phone"], null, "Length", new object[0], null, null, null), 10, false))));
			}
		}

		public string SavedQuotesPath {
			get {
				return System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\WelneTra\\My Saved Quotes\\";
			}
		}

		public bool ShowEffectiveDateNotice {
			get {
				return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["ShowEffectiveDateNotice"], "1", false);
			}
			set {
				if (value)
					BaseKeys["ShowEffectiveDateNotice"] = "1";
				else
					BaseKeys["ShowEffectiveDateNotice"] = "0";
			}
		}

		public string TemplatesPath {
			get {
				return DocumentPath + "Templates\\";
			}
		}

		public string TemporaryPath {
			get {
				return Path.GetTempPath();
			}
		}

		public string URL {
			get {
				return Conversions.ToString(BaseKeys["URL"]);
			}
		}

		/// <summary>
		/// LoadBaseKeys runs first and may end the process, so the later sections load only when
		/// every base value was read.
		/// </summary>
		public Registry()
		{
			LoadBaseKeys();
			LoadMRUList();
			LoadPlanDetails();
			LoadProposalOptions();
			LoadRegistration();
		}

		/// <summary>
		/// Each Save result is ignored, so a write that fails, for example for lack of write access
		/// to LocalMachine, leaves no trace.
		/// </summary>
		public void Dispose()
		{
			SaveBaseKeys();
			SaveMRUList();
			SavePlanDetails();
			SaveProposalOptions();
			SaveRegistration();
		}

		/// <summary>
		/// Rebuilds BaseKeys from nine fixed value names; a missing subkey or a missing value is
		/// fatal.
		/// </summary>
		private void LoadBaseKeys()
		{
			BaseKeys = new Hashtable();
			object BaseKeyValue = null;
			foreach (string BaseKey in new string[] {
				"CheckForUpdates",
				"CheckForUpdatesURL",
				"CurrentVersion",
				"DefaultQuote",
				"IMO",
				"InstallPath",
				"PromptToSaveQuote",
				"ShowEffectiveDateNotice",
				"URL"
			}) {
				// Seeds the entry so that the key exists in the table before the read decides its
				// value.
				BaseKeys.Add(BaseKey, "");
				if (ReadValue(HKeyLocalMachine, ApplicationKey, BaseKey, ref BaseKeyValue)) {
					if (BaseKeyValue != null) {
						BaseKeys[BaseKey] = Conversions.ToString(BaseKeyValue);
					} else {
						System.Windows.Forms.MessageBox.Show("Registry key '" + BaseKey + "' is null.", "Initialization Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
						// Ends the process with exit code 0 right after the message box.
						System.Environment.Exit(0);
					}
				} else {
					System.Windows.Forms.MessageBox.Show("Failed to read key '" + BaseKey + "' from registry.", "Initialization Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
					System.Environment.Exit(0);
				}
			}
			// Missing values have already ended the process, so these defaults apply only to
			// values stored as empty strings.
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["CheckForUpdates"], "", false))
				BaseKeys["CheckForUpdates"] = "0";
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["DefaultQuote"], "", false))
				BaseKeys["DefaultQuote"] = "0";
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["PromptToSaveQuote"], "", false))
				BaseKeys["PromptToSaveQuote"] = "1";
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(BaseKeys["ShowEffectiveDateNotice"], "", false))
				BaseKeys["ShowEffectiveDateNotice"] = "1";
		}

		private void LoadMRUList()
		{
			MRUList = new Hashtable();
			object MRUItem = null;
			// Reads slots "1" to TotalMRUItems; missing slots are skipped, so the
			// table may hold fewer than four entries and the keys need not be consecutive.
			for (int i = 1; i <= TotalMRUItems; i++) {
				if (ReadValue(HKeyLocalMachine, MRUListKey, Convert.ToString(i), ref MRUItem)) {
					if (MRUItem != null) {
						// The slot number, as a string, is the table key, matching how SaveMRUList
						// looks the entries up.
						MRUList.Add(Convert.ToString(i), Conversions.ToString(MRUItem));
					}
				}
			}
		}

		/// <summary>
		/// Each of the four details defaults to "0" and keeps that default when the subkey or the
		/// value is absent.
		/// </summary>
		private void LoadPlanDetails()
		{
			PlanDetails = new Hashtable();
			object PlanDetailValue = null;
			foreach (string PlanDetail in new string[] {
				"coinsurance",
				"deductible",
				"locked",
				"planId"
			}) {
				PlanDetails.Add(PlanDetail, "0");
				if (ReadValue(HKeyLocalMachine, PlanDetailsKey, PlanDetail, ref PlanDetailValue)) 
					if (PlanDetailValue != null)
						PlanDetails[PlanDetail] = Conversions.ToString(PlanDetailValue);
			}
		}

		private void LoadProposalOptions()
		{
			ProposalOptions = new Hashtable();
			object ProposalOptionValue = null;
			foreach (string ProposalOption in new string[] {
				"proposalCover",
				"proposalQuote",
				"proposalMemoFile"
			}) {
				ProposalOptions.Add(ProposalOption, "");
				if (ReadValue(HKeyLocalMachine, ProposalOptionsKey, ProposalOption, ref ProposalOptionValue)) {
					if (ProposalOptionValue != null) {
						ProposalOptions[ProposalOption] = Conversions.ToString(ProposalOptionValue);
					}
				}
			}
			// Only cover and quote default to "0"; proposalMemoFile stays "" when empty.
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(ProposalOptions["proposalCover"], "", false))
				ProposalOptions["proposalCover"] = "0";
			if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(ProposalOptions["proposalQuote"], "", false))
				ProposalOptions["proposalQuote"] = "0";
		}

		/// <summary>
		/// Creates a new table on each call, so in-memory edits to _Registration are discarded;
		/// this runs from the constructor, the Registration getter and RegistrationRequired.
		/// </summary>
		private void LoadRegistration()
		{
			_Registration = new Hashtable();
			object RegistrationValue = null;
			foreach (string Setting in new string[] {
				"address",
				"city",
				"email",
				"name",
				"phone",
				"state",
				"zip"
			}) {
				_Registration.Add(Setting, "");
				if (ReadValue(HKeyLocalMachine, RegistrationKey, Setting, ref RegistrationValue))
					if (RegistrationValue != null)
						_Registration[Setting] = Conversions.ToString(RegistrationValue);
			}
		}

		/// <summary>
		/// Writes only four of the nine base values; the other five are read but never written
		/// back.
		/// </summary>
		private void SaveBaseKeys()
		{
			WriteValue(HKeyLocalMachine, ApplicationKey, "CheckForUpdates", BaseKeys["CheckForUpdates"]);
			WriteValue(HKeyLocalMachine, ApplicationKey, "DefaultQuote", BaseKeys["DefaultQuote"]);
			WriteValue(HKeyLocalMachine, ApplicationKey, "PromptToSaveQuote", BaseKeys["PromptToSaveQuote"]);
			WriteValue(HKeyLocalMachine, ApplicationKey, "ShowEffectiveDateNotice", BaseKeys["ShowEffectiveDateNotice"]);
		}

		private void SaveMRUList()
		{
			for (int i = 1; i <= TotalMRUItems; i++) {
				// An empty slot yields null, which SetValue rejects, so WriteValue returns false
				// and that slot's stored value is left as it was.
				WriteValue(HKeyLocalMachine, MRUListKey, Convert.ToString(i), MRUList[Convert.ToString(i)]);
			}
		}

		private void SavePlanDetails()
		{
			WriteValue(HKeyLocalMachine, PlanDetailsKey, "coinsurance", PlanDetails["coinsurance"]);
			WriteValue(HKeyLocalMachine, PlanDetailsKey, "deductible", PlanDetails["deductible"]);
			WriteValue(HKeyLocalMachine, PlanDetailsKey, "locked", PlanDetails["locked"]);
			WriteValue(HKeyLocalMachine, PlanDetailsKey, "planId", PlanDetails["planId"]);
		}

		private void SaveProposalOptions()
		{
			WriteValue(HKeyLocalMachine, ProposalOptionsKey, "proposalCover", ProposalOptions["proposalCover"]);
			WriteValue(HKeyLocalMachine, ProposalOptionsKey, "proposalQuote", ProposalOptions["proposalQuote"]);
			WriteValue(HKeyLocalMachine, ProposalOptionsKey, "proposalMemoFile", ProposalOptions["proposalMemoFile"]);
		}

		private void SaveRegistration()
		{
			WriteValue(HKeyLocalMachine, RegistrationKey, "address", _Registration["address"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "city", _Registration["city"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "email", _Registration["email"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "name", _Registration["name"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "phone", _Registration["phone"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "state", _Registration["state"]);
			WriteValue(HKeyLocalMachine, RegistrationKey, "zip", _Registration["zip"]);
		}

		/// <summary>
		/// Every read and write in this class goes through this hive; writing there needs write
		/// access to LocalMachine.
		/// </summary>
		public Microsoft.Win32.RegistryKey HKeyLocalMachine {
			get {
				return Microsoft.Win32.Registry.LocalMachine;
			}
		}

		/// <summary>
		/// Any exception becomes false; the key that CreateSubKey opens is not kept.
		/// </summary>
		public bool CreateSubKey(RegistryKey ParentKey, string SubKey)
		{
			try {
				ParentKey.CreateSubKey(SubKey);
				return true;
			} catch (Exception) {
				return false;
			}
		}

		/// <summary>
		/// With throwOnMissingSubKey set to false, a subkey that is already absent still returns
		/// true; a subkey that has children of its own throws, which gives false.
		/// </summary>
		public bool DeleteSubKey(RegistryKey ParentKey, string SubKey)
		{
			try {
				ParentKey.DeleteSubKey(SubKey, false);
				return true;
			} catch (Exception) {
				return false;
			}
		}

		/// <summary>
		/// Returns false both when the subkey is absent and when the value is absent, because
		/// DeleteValue throws for a missing name.
		/// </summary>
		public bool DeleteValue(RegistryKey ParentKey, string SubKey, string ValueName)
		{
			try {
				RegistryKey Folder = ParentKey.OpenSubKey(SubKey, true);
				if (Folder != null) {
					Folder.DeleteValue(ValueName);
					return true;
				} else {
					return false;
				}
			} catch (Exception) {
				return false;
			}
		}

		/// <summary>
		/// On an exception, Value is left as it was on entry, so callers that reuse one variable
		/// across reads must check the return before using it.
		/// </summary>
		public bool ReadValue(RegistryKey ParentKey, string SubKey, string ValueName, ref object Value)
		{
			try {
				// Opens read-only, so a caller with read access to the key can read it. A missing
				// key sets Value to "" and returns false; a missing value returns true with Value
				// null.
				RegistryKey Folder = ParentKey.OpenSubKey(SubKey, false);
				if (Folder == null) {
					Value = "";
					return false;
				}
				Value = Folder.GetValue(ValueName);
				return true;
			} catch (Exception) {
				return false;
			}
		}

		/// <summary>
		/// Opens the subkey for writing, creating it if absent; SetValue picks the registry type
		/// from the runtime type of Value, so the strings used here are stored as string values.
		/// </summary>
		public bool WriteValue(RegistryKey ParentKey, string SubKey, string ValueName, object Value)
		{
			RegistryKey Folder;
			try {
				Folder = ParentKey.OpenSubKey(SubKey, true);
				if (Folder == null) {
					Folder = ParentKey.CreateSubKey(SubKey);
				}
				Folder.SetValue(ValueName, Value);
				return true;
			} catch (Exception) {
				return false;
			}
		}
	}
}
