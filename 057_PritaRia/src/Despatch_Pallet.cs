/*
 * Links a pallet to a despatch line and uses the web service to load, count, delete and save that
 * link. Both public loaders go through the protected Load, which picks the route from the first
 * usable key. Only Load(Guid) then calls Count, so NumberOfDespatchedpallets is filled on that
 * path alone. Count, Delete and Save act on the instance's ID, and Delete clears it after success.
 * Every call uses Database_Connection.WebServiceURI with Licensed_Modules.WebAuthHeader, and each
 * failure comes back as a new Exception with a method tag appended.
 */
using Core_Details_Portable;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace PritaRia
{
    public class Despatch_Pallet
    {
        public Guid ID;

        public Guid LineID;

        public Guid Pallet;

        public Guid AllocatedBy;

        public DateTime AllocatedTime;

        /// <summary>
        /// Set only by Count within this class, and sent along with every other field by Save.
        /// </summary>
        public int NumberOfDespatchedpallets;

        public int Position;

        #region Constructors

        public Despatch_Pallet()
        {
        }

        #endregion Constructors

        #region Static Methods

        /// <summary>
        /// Looks the link up by the given pallet's ID. A null pallet leaves both keys empty and
        /// ends in the invalid-pallet exception, wrapped twice.
        /// </summary>
        public static Despatch_Pallet Load(Pallet objPallet)
        {
            try
            {
                return (Load(Guid.Empty, objPallet));
            }
            catch (Exception Ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{Despatch_Pallet.New}"));
            }
        }

        /// <summary>
        /// Loads by key, then asks the service for the despatched-pallet count. Errors are wrapped
        /// twice: a 500 reply ends as the service error, then a line Despatch_Pallet.LoadDetails,
        /// then a line {Despatch_Pallet.New}.
        /// </summary>
        public static Despatch_Pallet Load(Guid ID)
        {
            try
            {
                Despatch_Pallet Pal = Load(ID, null);

                // Runs a second request with the ID just loaded and stores its reply in
                // NumberOfDespatchedpallets.
                Pal.Count();

                return Pal;
            }
            catch (Exception Ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{Despatch_Pallet.New}"));
            }
        }
        /// <summary>
        /// A non-empty ID takes precedence over the pallet. Pallet.ID is sent as UID on the pallet
        /// route only when ID is empty.
        /// </summary>
        protected static Despatch_Pallet Load(Guid ID, Pallet Pallet)
        {
            Despatch_Pallet objDetails = null;

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                string strWebServiceURI;

                if (ID != Guid.Empty)
                    {
                    dictQueryString.Add("UID", Convert.ToString(ID));

                    strWebServiceURI = "/DespatchPallet/ID/";
                }
                else if (Pallet != null)
                {
                    dictQueryString.Add("UID", Convert.ToString(Pallet.ID));

                    strWebServiceURI = "/DespatchPallet/Pallet/";
                }
                else
                {
                    throw new Exception(Localistaion.Strings.Despatch_Pallet_Invalid);
                }

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    objDetails = JsonConvert.DeserializeObject<PritaRia.Despatch_Pallet>(response.Data);
                }
                else
                {
                    throw new Exception(String.Format(Localistaion.Strings.WebServiceError, response.Status, response.Message));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Despatch_Pallet.LoadDetails"));
            }
            return objDetails;
        }

        #endregion Static Methods

        #region instance Methods

        /// <summary>
        /// Requires a non-empty ID. The reply body is read as a JSON integer, so a body of 3 sets
        /// the count to 3. A reply other than OK raises nothing and leaves the count unchanged.
        /// </summary>
        public void Count()
        {
            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                string strWebServiceURI;

                if (ID != Guid.Empty)
                {
                    dictQueryString.Add("UID", Convert.ToString(ID));

                    strWebServiceURI = "/DespatchPallet/Count/";
                }
                else
                {
                    throw new Exception(Localistaion.Strings.Despatch_Pallet_Invalid);
                }

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    int Number = JsonConvert.DeserializeObject<int>(response.Data);
                    this.NumberOfDespatchedpallets = Number;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Despatch_Pallet.Count"));
            }
        }

        /// <summary>
        /// Sends the delete request as a GET carrying the ID, and on OK resets the ID to
        /// Guid.Empty, so a later Count or Delete on this instance throws the invalid-pallet error.
        /// A reply other than OK leaves the ID in place and raises nothing.
        /// </summary>
        public void Delete()
        {
            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);
                
                string strWebServiceURI;

                if (ID != Guid.Empty)
                {
                    dictQueryString.Add("UID", Convert.ToString(ID));

                    strWebServiceURI = "/DespatchPallet/Delete/";
                }
                else
                {
                    throw new Exception(Localistaion.Strings.Despatch_Pallet_Invalid);
                }

                DataTransfer_Web.Response response = data.GetData(strWebServiceURI, dictQueryString, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    ID = Guid.Empty;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Despatch_Pallet.LoadDetails"));
            }
        }

        /// <summary>
        /// AllocatedBy is set before the try block, so it changes even when the save fails. A null
        /// user raises a NullReferenceException without the method tag.
        /// </summary>
        public void Save(User User)
        {
            this.AllocatedBy = User.ID;

            try
            {
                Dictionary<string, string> dictQueryString = new Dictionary<string, string>();

                var data = new DataTransfer_Web(Database_Connection.WebServiceURI);

                string strWebServiceURI = "/DespatchPallet/Save/";

                DataTransfer_Web.Response response = data.SendData(strWebServiceURI, dictQueryString, JsonConvert.SerializeObject(this), DataTransfer_Web.DataType.Json, Licensed_Modules.WebAuthHeader);

                if (response.Status == System.Net.HttpStatusCode.OK)
                {
                    try
                    {
                        PritaRia.Despatch_Pallet objRetrieved = JsonConvert.DeserializeObject<Despatch_Pallet>(response.Data);
                        // Takes only the key from the reply, which gives a newly saved link its
                        // server ID.
                        this.ID = objRetrieved.ID;
                    }
                    catch (Exception im)
                    {
                        string message = im.Message;

                        // An unreadable reply is tolerated when this object already has an ID.
                        // With no ID, the save is reported as invalid.
                        if (this.ID == Guid.Empty)
                        {
                            throw new Exception(Localistaion.Strings.Despatch_Invalid);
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
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Despatch_Pallet.Save"));
            }
        }
        #endregion Instance Methods
    }
}
