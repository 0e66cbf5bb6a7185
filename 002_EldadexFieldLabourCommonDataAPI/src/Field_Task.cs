/*
 * Reads and saves task records through an HTTP API, one partner at a time. Every call builds a
 * fresh HttpClient with the auth-key header from Model.Auth.key and a Partner header, targets a
 * path under General.Connections.uriBase(), and disposes the client when done. Get and List map
 * JSON replies onto Field_Task objects. Save posts the object as JSON and adopts the returned Guid
 * as its ID. Each failure is rethrown inside a new Exception tagged with the method name.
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
    /// Deserialized results and posted bodies both use the properties inherited from the model.
    /// </summary>
    public class Field_Task : Model.Field_Task

    {
        /// <summary>
        /// The string Partner is passed into the header as given.
        /// </summary>
        public static async Task<Field_Task> Get(Guid ID, string Partner)
        {
            try
            {
                Field_Task Value = new Field_Task();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // The base URI is concatenated without a separator, so it must supply the
                    // trailing one.
                    var URI = string.Format("{0}Field_Task/{1}", General.Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A body of JSON null yields a null result.
                        Value = JsonConvert.DeserializeObject<Field_Task>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // Anything thrown in the block, including the status error, is wrapped once with
                // the tag API.Field_Task.get.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Task.get"), ex);

            }
        }

        public static async Task<List<Field_Task>> List(Guid Partner)
        {
            try
            {
                List<Field_Task> Value = new List<Field_Task>();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // Only the Partner header narrows the list; the path has no parameters.
                    var URI = string.Format("{0}Field_Task/List/", General.Connections.uriBase());
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list.
                        Value = JsonConvert.DeserializeObject<List<Field_Task>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Task.List"), ex);
            }
        }

        /// <summary>
        /// Save is a plain call to Post, so every save replaces ID.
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
                    // The post is sent to the collection root with no ID segment.
                    var URI = string.Format("{0}Field_Task/", General.Connections.uriBase(), base.ID);
                    // The whole object, including inherited model properties, becomes the UTF-8
                    // JSON body.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A reply that is not a JSON-encoded Guid throws here, leaving ID
                        // untouched, and is wrapped below.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Task.Post"), ex);
            }
        }

    }
}
