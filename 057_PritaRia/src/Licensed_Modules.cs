/*
 * Keeps process-wide module licence flags and message strings, and asks the licence service for a
 * customer's API address. The flags and MaxProductionLines are public static fields, so every
 * caller shares one set, which starts false (MaxProductionLines at 1) until something assigns it.
 * GetAPIAddressByCodes goes to its own fixed licence address rather than
 * Database_Connection.WebServiceURI. WebAuthHeader is also the header the despatch and label
 * classes send.
 */
using PritaRia.Localistaion;
using Core_Details_Portable;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace PritaRia
{
    public class Licensed_Modules
    {
        public const string WebAuthHeader = "WEB_AUTH_HEADER_PLACEHOLDER";

        private const string LicenseDB_API = "http://license-server.example";
        public static bool QA = false;
        public static bool HandHelds = false;
        public static bool TouchScreen = false;
        public static bool ShelfLife = false;
        public static bool Traceability = false;
        public static bool ProductionLineStartupChecks = false;
        public static bool FacilityChecks = false;
        public static bool LabelChecks = false;
        public static bool CustomerSpecifications = false;
        public static bool HumanResources = false;
        public static bool PackagingChecks = false;
        public static int MaxProductionLines = 1;
        public static bool Core = false;
        public static bool EDI = false;
        public static bool Costings = false;
        public static bool Labour = false;

        /// <summary>
        /// Sends both codes as query values and returns the JSON string in the reply, so a body of
        /// "abc" yields abc. Wrong codes are detected in two ways: an OK body containing error 406:
        /// in any letter case, or a NotAcceptable status.
        /// </summary>
        public static string GetAPIAddressByCodes(string CustomerCode, string AccessCode)
        {
            string APIURI = null;

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(LicenseDB_API);

                dictQueryString.Add("CustomerCode", CustomerCode);
                dictQueryString.Add("AccessCode", AccessCode);

                string webAuthHeader = WebAuthHeader;
                string strWebServiceURI = "/License/GetAPIAddressByCodes/";

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, webAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    // ToLower makes the check case-insensitive, so a body containing ERROR 406: is
                    // caught too.
                    if (response.Data.ToLower().Contains("error 406:"))
                    {
                        throw new System.Exception(Localistaion.Strings.AccessCodesIncorrect);
                    }


                    APIURI = JsonConvert.DeserializeObject<string>(response.Data);
                }
                else
                {

                    if (response.Status == System.Net.HttpStatusCode.NotAcceptable)
                    {
                        throw new System.Exception(Localistaion.Strings.AccessCodesIncorrect);
                    }


                    throw new System.Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }
            }
            catch (System.Exception ex)
            {
                // The AccessCodesIncorrect errors thrown above are also caught here, so callers
                // see that text followed by a line with the method tag.
                throw new System.Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Licensed_Modules.GetAPIAddressByCodes"));
            }

            return APIURI;
        }

        #region Message Strings

        /// <summary>
        /// Static field initializers copy these strings once, when the class is first used, so a
        /// later change in what the resources return is not picked up.
        /// </summary>
        public static string LicenseMessage_Title = Localistaion.Strings.LicenseMessage_Title;

        public static string Missing_Licensed_Message = Localistaion.Strings.Missing_Licensed_Message;

        public static string Invalid_Licensed_Message = Localistaion.Strings.Invalid_Licensed_Message;

        public static string Not_Licensed_Module_Message = Localistaion.Strings.Not_Licensed_Module_Message;

        public static string ExceededLicensedProductionLines = Localistaion.Strings.ExceededLicensedProductionLines;

        public static string Access_Denied_Title = Localistaion.Strings.Access_Denied;

        public static string InvalidStartup_Title = Localistaion.Strings.Invalid_Start_Up;
        #endregion Message Strings
    }
}
