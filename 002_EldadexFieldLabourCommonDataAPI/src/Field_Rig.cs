/*
 * Reads and saves rig records through an HTTP API, one partner at a time. Each call makes and
 * disposes its own HttpClient, sends the auth-key header read from Model.Auth.key at call time and
 * a Partner header, and builds a path under General.Connections.uriBase(). Get and List turn JSON
 * replies into Field_Rig objects. Save posts the object and keeps the Guid the server returns as
 * its ID. Failures are rethrown as a new Exception built from ErrorMessageBase, the inner message
 * and a method tag.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Eldadex.Field.Labour.Common.Data.API
{
    /// <summary>
    /// The properties inherited from the model are what deserialization fills and what Post sends.
    /// </summary>
    public class Field_Rig : Model.Field_Rig

    {
        /// <summary>
        /// Partner is a string and goes into the header unchanged, while List converts a Guid.
        /// </summary>
        public static async Task<Field_Rig> Get(Guid ID, string Partner)
        {
            try
            {
                Field_Rig Value = new Field_Rig();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // The base and resource name are joined with no separator, so the base must
                    // end with one.
                    var URI = string.Format("{0}Field_Rig/{1}", General.Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A JSON null body makes the returned value null.
                        Value = JsonConvert.DeserializeObject<Field_Rig>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // Every error from the block above is wrapped once, tagged API.Field_Rig.get, with
                // the cause as the inner exception.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Rig.get"), ex);

            }
        }

        public static async Task<List<Field_Rig>> List(Guid Partner)
        {
            try
            {
                List<Field_Rig> Value = new List<Field_Rig>();
                using (var httpClient = new HttpClient())
                {

                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // The path has no filter, so only the Partner header limits the result.
                    var URI = string.Format("{0}Field_Rig/List/", General.Connections.uriBase());
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list.
                        Value = JsonConvert.DeserializeObject<List<Field_Rig>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Rig.List"), ex);
            }
        }

        /// <summary>
        /// Save just awaits Post, so ID is overwritten by each save's reply.
        /// </summary>
        public async Task Save()
        {
            await Post();
        }
        protected async Task Post()
        {
            try
            {
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", base.Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // The request targets the collection root, with no ID in the path.
                    var URI = string.Format("{0}Field_Rig/", General.Connections.uriBase(), base.ID);
                    // Sends the entire object, including model properties, as UTF-8 JSON.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // The reply must deserialize as a JSON Guid; otherwise this throws, ID
                        // keeps its value, and the error is wrapped below.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Rig.Post"), ex);
            }
        }
    }
}
