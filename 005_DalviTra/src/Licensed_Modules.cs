/*
 * Reads the license from the database into the shared ActiveLicense and turns its module keys into
 * static feature flags and a production line limit on the portable base type. CheckLicense must
 * succeed before the other two methods are used, because both dereference ActiveLicense.
 * CheckLicense logs and swallows every failure, leaving flags as they were, while the other two
 * methods log and then rethrow to their callers.
 */
using System;
using DalviTra.Localistaion;

namespace DalviTra
{
	public class Licensed_Modules : DalviTra_Portable.Licensed_Modules
	{
		/// <summary>
		/// Process-wide state set only by CheckLicense; it stays null until a load succeeds, and
		/// calling GetAPIAddressByCodes or UpdateLicenseSoftwareVersion first raises a
		/// NullReferenceException that those methods log and rethrow.
		/// </summary>
		public static Core_Details.LicenseV2 ActiveLicense;

		public static void CheckLicense()
		{
			try
			{
				ActiveLicense = new Core_Details.LicenseV2(Database_Connection.ConnectionString, false);

				// Each feature flag is only ever set to true here, never cleared, so calling
				// CheckLicense again within the same process cannot switch a feature off.
				if (ActiveLicense.Modules.ContainsKey(new Guid("fd35de49-deb9-4376-a78c-f94b06b070af"))) { DalviTra_Portable.Licensed_Modules.QA = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("8de16600-7dd2-46bf-b42f-871e015d7b27"))) { DalviTra_Portable.Licensed_Modules.HandHelds = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("62bfac93-671e-414f-93a1-a68b5f91be89"))) { DalviTra_Portable.Licensed_Modules.TouchScreen = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("7d8a32e2-9e40-4978-9d72-8ce19f07201f"))) { DalviTra_Portable.Licensed_Modules.Traceability = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("b830846b-4643-413f-b5e5-a6fcd8c8269e"))) { DalviTra_Portable.Licensed_Modules.ShelfLife = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("7d564501-0a3a-47a1-90ba-4bc2c4e1a4a7"))) { DalviTra_Portable.Licensed_Modules.ProductionLineStartupChecks = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("7d092af0-9aec-45ea-8fb9-5c380dec4b14"))) { DalviTra_Portable.Licensed_Modules.FacilityChecks = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("042c6a7c-008a-400c-b5e2-a9507ff0ad37"))) { DalviTra_Portable.Licensed_Modules.LabelChecks = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("118126ce-31d9-4cd3-b6c7-23d6496a7352"))) { DalviTra_Portable.Licensed_Modules.CustomerSpecifications = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("a213bcf9-48d5-4b9f-9541-73557023f431"))) { DalviTra_Portable.Licensed_Modules.HumanResources = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("5b527959-f373-4abd-8ae5-bce0bd8840be"))) { DalviTra_Portable.Licensed_Modules.PackagingChecks = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("8954734e-f1c2-47bd-a193-8f329cc83fec"))) { DalviTra_Portable.Licensed_Modules.Core = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("ec97577a-baf8-44c4-849f-d01ce158ac57"))) { DalviTra_Portable.Licensed_Modules.EDI = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("304ce1e1-e569-4329-985d-b0a4a3faf821"))) { DalviTra_Portable.Licensed_Modules.Costings = true; }
				if (ActiveLicense.Modules.ContainsKey(new Guid("89f082e4-2ab8-467f-8e64-78a481b8ad37"))) { DalviTra_Portable.Licensed_Modules.Labour = true; }

				// Unlike the feature flags, the line limit is reset first, so a license without
				// any line-count key allows zero production lines.
				DalviTra_Portable.Licensed_Modules.MaxProductionLines = 0;
				// The else-if chain stops at the first key found in this order. A license holding
				// keys for both 1 and 5 lines gets 1, and the unlimited key, checked last, only
				// applies when none of the numbered keys is present and maps to int.MaxValue.
				if (ActiveLicense.Modules.ContainsKey(new Guid("fa64acc7-8820-41cb-8233-26fcd4bcf62a"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 1; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("1ff4cd5b-d0dc-4619-b2de-d9b29e17013b"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 2; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("723549e2-38fc-4bca-b55d-eb7fb8c59c1b"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 3; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("afdea4a6-19fc-44a4-9bb6-7bbcda530244"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 4; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("868ce38a-f1fa-4af0-9f95-8b23439613c1"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 5; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("57d4a358-3065-4c01-b392-bc7e8e9aaae8"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 6; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("abd5c65d-c704-4e49-a87a-dda52c30db2a"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 7; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("1d015496-f934-47a6-a1eb-693259fb70c6"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 8; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("f73cde2e-341c-4f88-ad9b-5e712d6a3162"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 9; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("d3fa8278-f271-49ee-ac63-3762c0cef073"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 10; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("356e41c8-23e2-422f-b7d2-95fbb5dddd19"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 11; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("ee6ca250-3eef-4c60-8389-b458c4b028b2"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 12; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("f5db2d3a-52d5-4a06-ab66-c415239e0ea1"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 13; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("ba60037e-80c1-4ee8-9049-fbde02cb4ce8"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 14; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("a8028ad2-0430-4712-a32c-bea6603b6c51"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 15; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("e315b925-e507-45c2-b2d1-eb7e3d7d53f6"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 16; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("4610f12a-7ee1-4a5b-bada-b714d3161e5a"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 17; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("572a427b-f769-4813-955f-15fe4ca50581"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 18; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("53d00215-686b-473b-8509-b6b68c4aa2e1"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 19; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("50761e6e-4f70-446b-a92c-becd5762148e"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = 20; }
				else if (ActiveLicense.Modules.ContainsKey(new Guid("ccc7da94-04f3-4bd5-913b-391aef41fa82"))) { DalviTra_Portable.Licensed_Modules.MaxProductionLines = int.MaxValue; }
			}
			catch (Exception ex)
			{
				// Logging runs inside its own try, so even a failure to build the user or write
				// the log cannot escape; CheckLicense therefore never throws to its caller.
				try { Log.Exception(new DalviTra.User("admin.strator"), ex); }
				catch (Exception) { }
				// Ignore
			}
		}

		/// <summary>
		/// Gets the API address for the customer and access codes specified.
		/// </summary>
		public static string GetAPIAddressByCodes(string CustomerCode, string AccessCode)
		{
			string TmpAddress = null;
			try
			{
				// The lookup is done entirely by the license object; this method only adds logging
				// on failure.
				TmpAddress = ActiveLicense.GetAPIAddresss(CustomerCode, AccessCode);
			}
			catch (Exception ex)
			{
				DalviTra.Log.Exception(new DalviTra.User("admin.strator"), ex);
				// The caller still receives the failure after it has been logged.
				throw ex;
			}

			return TmpAddress;
		}

		public static void UpdateLicenseSoftwareVersion(string _SoftwareVersion)
		{
			try
			{
				// Sends the caller's software version together with the database version read from
				// settings, so the license record receives both at once.
				ActiveLicense.UpdateVersions(_SoftwareVersion, Settings.Setting("Database_Version", false));
			}
			catch (Exception ex)
			{
				DalviTra.Log.Exception(new DalviTra.User("admin.strator"), ex);
				throw;
			}
		}
	}
}
