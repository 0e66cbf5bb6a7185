/*
 * Holds printer connection details and a buffer for label code, and fetches a pallet's stored
 * print code from the web service. GetPrintCode is static and needs no instance, and the instance
 * fields are plain state here.
 */
using Core_Details_Portable;
using System;
using System.Collections.Generic;
using System.Text;

namespace PritaRia
{
    public class Label_Printer
    {
        #region Properties

        public string PrinterAddress;

        public int PrinterPort;

        /// <summary>
        /// Created with each instance, so it starts empty rather than null unless it is reassigned.
        /// </summary>
        public StringBuilder PrintCode = new StringBuilder();

        public int Copies = -1;

        /// <summary>
        /// Static, so one value is shared by every instance and any change affects all of them.
        /// </summary>
        public static int AutoLineHeightIncrement = 50;

        #endregion Properties

        #region Constructors

        public Label_Printer()
        {
        }

        #endregion Constructors

        #region Static Methods

        /// <summary>
        /// Sends the pallet key as PalletID and returns the reply body as-is, without JSON parsing.
        /// A non-OK reply becomes an exception tagged Label_Printer.GetPrintCode.
        /// </summary>
        public static string GetPrintCode(Guid Pallet)
        {
            string result = string.Empty;

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                dictQueryString.Add("PalletID", Convert.ToString(Pallet));

                string strWebServiceURI = "/Pallet/PalletPrintCode/";

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    result = response.Data;
                }
                else
                {
                    throw new Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }

                return result;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Label_Printer.GetPrintCode"));
            }
        }

        #endregion Static Methods

    }
}
