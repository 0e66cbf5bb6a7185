/*
 * Reads and saves person records through an HTTP API, one partner at a time. Every request uses a
 * new HttpClient that carries the auth-key header from Model.Auth.key and a Partner header,
 * targets a path under General.Connections.uriBase(), and is disposed afterwards. Get and List
 * deserialize JSON into Field_Person objects, and List filters by an enabled flag sent in the
 * path. Save posts the object as JSON and stores the returned Guid in ID. Any failure is rethrown
 * as a new Exception tagged with the method name, keeping the cause inside.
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
    /// The model properties inherited here are filled by deserialization and sent by Post.
    /// </summary>
    public class Field_Person : Model.Field_Person

    {
        /// <summary>
        /// Partner is a string and is placed in the header without conversion.
        /// </summary>
        public static async Task<Field_Person> Get(Guid ID, string Partner)
        {
            try
            {
                Field_Person Value = new Field_Person();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // The base is concatenated directly, so it must end with the separator before
                    // the resource name.
                    var URI = string.Format("{0}Field_Person/{1}", General.Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A JSON null body makes the result null.
                        Value = JsonConvert.DeserializeObject<Field_Person>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // Status, transport and parse errors are all wrapped here once, tagged
                // API.Field_Person.get.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Person.get"), ex);

            }
        }

        public static async Task<List<Field_Person>> List(bool Enabled, Guid Partner)
        {
            try
            {
                List<Field_Person> Value = new List<Field_Person>();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // Enabled is formatted as True or False with a capital letter, so List(false,
                    // partner) requests Field_Person/List/False.
                    var URI = string.Format("{0}Field_Person/List/{1}", General.Connections.uriBase(), Enabled);
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list.
                        Value = JsonConvert.DeserializeObject<List<Field_Person>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Person.List"), ex);
            }
        }



        /// <summary>
        /// Save adds nothing beyond Post, so the ID is replaced on every save.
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
                    // The post goes to the collection root with no ID segment.
                    var URI = string.Format("{0}Field_Person/", General.Connections.uriBase(), base.ID);
                    // The full object, including inherited properties, is serialized as UTF-8
                    // JSON.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // Only a JSON-encoded Guid is accepted here; anything else throws, leaves
                        // ID unchanged, and is wrapped below.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Person.Post"), ex);
            }
        }
    }
}
