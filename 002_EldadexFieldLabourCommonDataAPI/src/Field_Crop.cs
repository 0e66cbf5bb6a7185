/*
 * Reads and saves crop records through an HTTP API, one partner at a time. Every call builds and
 * disposes its own HttpClient, adds an auth-key header read from Model.Auth.key when the call
 * runs, adds a Partner header, and targets a path under General.Connections.uriBase(). Get and
 * List turn JSON replies into Field_Crop objects. Save posts the object as JSON and stores the
 * Guid the server returns in ID. Any failure is rethrown as a new Exception whose message comes
 * from ErrorMessageBase, the inner message and a method tag, and the cause is kept as the inner
 * exception.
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
    /// Derives from the model type, so deserialized results carry its properties, and serializing
    /// this sends those properties to the API.
    /// </summary>
    public class Field_Crop : Model.Field_Crop

    {
        /// <summary>
        /// Partner is taken as a string and placed in the header unchanged, while List takes a Guid
        /// and converts it.
        /// </summary>
        public static async Task<Field_Crop> Get(Guid ID, string Partner)
        {
            try
            {
                Field_Crop Value = new Field_Crop();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // The base is joined with no separator added, so it must already end where the
                    // resource name begins; the Guid is written in its default hyphenated form.
                    var URI = string.Format("{0}Field_Crop/{1}", General.Connections.uriBase(), ID);
                    // A failed status code is raised as an error before the body reaches the
                    // deserializer.
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A JSON body of null makes the result null rather than the empty instance
                        // created above.
                        Value = JsonConvert.DeserializeObject<Field_Crop>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // This also catches the error raised from the handler above, so callers see a
                // single wrapped layer tagged API.Field_Crop.get with the cause inside.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Crop.get"), ex);

            }
        }

        public static async Task<List<Field_Crop>> List(Guid Partner)
        {
            try
            {
                List<Field_Crop> Value = new List<Field_Crop>();
                using (var httpClient = new HttpClient())
                {

                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // Only the Partner header selects which records come back, since the path has
                    // no parameters.
                    var URI = string.Format("{0}Field_Crop/List/", General.Connections.uriBase());
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list, and a null body gives null.
                        Value = JsonConvert.DeserializeObject<List<Field_Crop>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Crop.List"), ex);
            }
        }

        /// <summary>
        /// Save only awaits Post, so each save replaces the object's ID with the server's reply.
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
                    // The request goes to the collection root with no ID segment.
                    var URI = string.Format("{0}Field_Crop/", General.Connections.uriBase(), base.ID);
                    // The whole object, including inherited model properties, is sent as UTF-8
                    // JSON.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // The reply must be a JSON-encoded Guid; any other body throws here and is
                        // wrapped below, and ID keeps its old value.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Crop.Post"), ex);
            }
        }

    }
}
