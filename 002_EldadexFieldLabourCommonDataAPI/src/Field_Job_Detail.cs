/*
 * Reads, saves and removes job detail records through an HTTP API, one partner at a time. Each
 * call sets up a fresh HttpClient with the auth-key header from Model.Auth.key and a Partner
 * header, builds a path under General.Connections.uriBase(), and disposes the client when it
 * finishes. Get and List map JSON replies to Field_Job_Detail objects. List is narrowed to one job
 * and can include or leave out completed rows. Save posts the whole object and adopts the Guid the
 * server returns as its ID, and Delete removes the record with the current ID. Every error is
 * rethrown inside a new Exception tagged with the method name.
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
    /// Inherits the model's properties, which are what deserialization fills and what Post
    /// serializes.
    /// </summary>
    public class Field_Job_Detail : Model.Field_Job_Detail

    {
        /// <summary>
        /// The string Partner goes into the header exactly as given.
        /// </summary>
        public static async Task<Field_Job_Detail> Get(Guid ID, string Partner)
        {
            try
            {
                Field_Job_Detail Value = new Field_Job_Detail();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // No separator is added between the base and the resource name, so the base
                    // must end with one.
                    var URI = string.Format("{0}Field_Job_Detail/{1}", General.Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A body of JSON null makes the returned value null.
                        Value = JsonConvert.DeserializeObject<Field_Job_Detail>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // Anything thrown above, including the status error, is wrapped once with the tag
                // API.Field_Job_Detail.get and kept as the inner exception.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job_Detail.get"), ex);

            }
        }

        /// <summary>
        /// Returns the detail rows of one job for the partner named in the header.
        /// </summary>
        public static async Task<List<Field_Job_Detail>> List(Guid Job_ID, Guid Partner, bool includeComplete)
        {
            try
            {
                List<Field_Job_Detail> Value = new List<Field_Job_Detail>();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // The bool is formatted as True or False with a capital letter, so passing
                    // includeComplete as false requests List/{Job_ID}/False; Job_ID is written in
                    // its hyphenated form.
                    var URI = string.Format("{0}Field_Job_Detail/List/{1}/{2}", General.Connections.uriBase(), Job_ID, includeComplete);
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list.
                        Value = JsonConvert.DeserializeObject<List<Field_Job_Detail>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job_Detail.List"), ex);
            }
        }



        /// <summary>
        /// Save only forwards to Post, so every save replaces ID with the server's reply.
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
                    // The post goes to the collection root, with no ID segment in the path.
                    var URI = string.Format("{0}Field_Job_Detail/", General.Connections.uriBase(), base.ID);
                    // All public state of the object, including inherited model properties,
                    // becomes the UTF-8 JSON body.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // The reply must be a JSON-encoded Guid; if it is not, the deserializer
                        // throws, ID keeps its previous value, and the error is wrapped below.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job_Detail.Post"), ex);
            }
        }

        /// <summary>
        /// Deletes the record whose ID this object holds and leaves the object itself unchanged.
        /// </summary>
        protected async Task Delete()
        {
            try
            {
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", base.Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    var URI = string.Format("{0}Field_Job_Detail/{1}", General.Connections.uriBase(), base.ID);
                    using (var response = await httpClient.DeleteAsync(URI))
                    {
                        // The reply is read only so it can go to the error handler; on success it
                        // is discarded.
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                    }
                }
            }
            catch (Exception ex)
            {
                // Tagged API.Field_Job_Detail.Delete, with the original error kept as the inner
                // exception.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job_Detail.Delete"), ex);
            }
        }
    }
}
