/*
 * Loads, lists and saves despatch detail rows through the web service. Each call builds a new
 * DataTransfer_Web on Database_Connection.WebServiceURI, sends Licensed_Modules.WebAuthHeader and
 * treats any status but OK as an error. Both public loaders funnel into the protected Load, which
 * picks its route by whichever key is set. Save posts this object and copies back the returned ID.
 * Failures are rethrown as a new Exception whose message gains a line naming the method.
 */
using Core_Details_Portable;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace PritaRia
{
    public class Despatch_Detail
    {
        #region Properties

        /// <summary>
        /// A non-empty value selects the ID route in Load, and Save replaces it with the ID in the
        /// server's reply.
        /// </summary>
        public Guid ID;

        public Guid HeaderID;

        public Guid Product;

        public decimal QuantityRequired = 0;

        public decimal DespatchedQuantity = 0;

        public Guid PalletType;

        public Guid TrayType;

        public decimal SalesUnitPrice;

        public Guid SalesLine;

        #endregion Properties

        #region Constructors

        public Despatch_Detail()
        {
        }

        #endregion Constructors

        #region Static Methods

        /// <summary>
        /// Guid.Empty here leaves both keys empty, so the protected Load throws.
        /// </summary>
        public static Despatch_Detail Load(Guid ID)
        {
            return Load(ID, Guid.Empty);
        }


        /// <summary>
        /// The ID is forced empty so that the sales-line route is taken.
        /// </summary>
        public static Despatch_Detail Load_Sales(Guid SalesLine)
        {
            return Load(Guid.Empty, SalesLine);
        }

        /// <summary>
        /// A non-empty ID wins even when SalesLine is also set, and whichever key is used goes out
        /// as the UID query value.
        /// </summary>
        protected static Despatch_Detail Load(Guid ID, Guid SalesLine)
        {
            Despatch_Detail objDetails = null;

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                string strWebServiceURI;

                if (ID != Guid.Empty)
                {
                    dictQueryString.Add("UID", Convert.ToString(ID));
                    strWebServiceURI = "/DespatchDetail/ID/";
                }
                else if (SalesLine != Guid.Empty)
                {
                    dictQueryString.Add("UID", Convert.ToString(SalesLine));
                    strWebServiceURI = "/DespatchDetail/Sales/";
                }
                else
                {
                    throw new Exception(Localistaion.Strings.Despatch_Pallet_Invalid);
                }

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    // Fields missing from the JSON keep their defaults, such as 0 for the
                    // quantities.
                    objDetails = JsonConvert.DeserializeObject<Despatch_Detail>(response.Data);
                }
                else
                {
                    throw new Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }
            }
            catch (Exception ex)
            {
                // Exceptions thrown inside the try land here too, so a 500 reply ends up as the
                // formatted service message, a newline, then the tag. Only the message text is
                // carried over.
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Despatch_Details.LoadDetails"));
            }
            return objDetails;
        }

        /// <summary>
        /// The JsonProperty names map JSON keys that contain spaces, such as Product Name, onto
        /// these fields.
        /// </summary>
        public struct ListItem
        {
            public Guid ID;
            public Guid Product;
            [JsonProperty(PropertyName = "Product Name")]
            public string ProductName;
            [JsonProperty(PropertyName = "Quantity Required")]
            public decimal QuantityRequired;
            [JsonProperty(PropertyName = "Despatched Quantity")]
            public decimal DespatchedQuantity;
            [JsonProperty(PropertyName = "OrigPalletType")]
            public Guid? OrigPalletType;
            [JsonProperty(PropertyName = "OrigTrayType")]
            public Guid? OrigTrayType;
        }

        /// <summary>
        /// The header key is sent even when it is empty, and the reply alone decides what comes
        /// back.
        /// </summary>
        public static List<ListItem> List(Guid Header)
        {
            List<ListItem> result = new List<ListItem>();

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                dictQueryString.Add("Header", Convert.ToString(Header));

                string strWebServiceURI = "/DespatchDetail/List/";

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    return JsonConvert.DeserializeObject<List<ListItem>>(response.Data);
                }
                else
                {
                    throw new Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Despatch_Detail.List"));
            }
        }

        #endregion Static Methods

        #region instance Methods

        /// <summary>
        /// Serializes every field, ID included, and posts it as JSON. The reply is then read only
        /// to learn the stored key.
        /// </summary>
        public void Save()
        {
            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                string strWebServiceURI = "/DespatchDetail/Save/";

                DataTransfer_Web.Response response = data.SendData(strWebServiceURI, dictQueryString, JsonConvert.SerializeObject(this), DataTransfer_Web.DataType.Json, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    try
                    {
                        Despatch_Detail objRetrieved = JsonConvert.DeserializeObject<Despatch_Detail>(response.Data);
                        this.ID = objRetrieved.ID;
                    }
                    catch (Exception im)
                    {
                        string message = im.Message;

                        // If the reply can't be read, an object that already had an ID keeps it
                        // and the save succeeds. Only an object still without an ID fails.
                        if (this.ID == Guid.Empty)
                        {
                            throw new Exception(PritaRia.Localistaion.Strings.Despatch_Invalid);
                        }
                    }
                }
                else
                {
                    throw new Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Despatch_Detail.Save"));
            }
        }

        #endregion Instance Methods
    }
}
