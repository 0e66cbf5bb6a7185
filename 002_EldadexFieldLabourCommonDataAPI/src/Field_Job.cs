/*
 * Reads, saves and removes job records through an HTTP API, one partner at a time. Each call
 * creates and disposes its own HttpClient, sends the auth-key header read from Model.Auth.key at
 * that moment along with a Partner header, and addresses a path under
 * General.Connections.uriBase(). Get and List deserialize JSON into Field_Job objects. Save posts
 * the object and takes the returned Guid as its ID, and Delete removes the record matching
 * whatever ID the object holds. Every failure is rethrown as a new Exception tagged with the
 * method name, with the original as the inner exception.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Eldadex.Field.Labour.Common.Data.API
{
    public class Field_Job : Model.Field_Job

    {
        /// <summary>
        /// Partner arrives as a Guid and goes into the header as its default hyphenated text.
        /// </summary>
        public static async Task<Field_Job> Get(Guid ID, Guid Partner)
        {
            try
            {
                Field_Job Value = new Field_Job();
                using (HttpClient httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    // The base URI and resource path are joined directly, so the base must supply
                    // any trailing separator.
                    var URI = string.Format("{0}Field_Job/{1}", General.Connections.uriBase(), ID);
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // A JSON null body makes Get return null instead of the empty object made
                        // above.
                        Value = JsonConvert.DeserializeObject<Field_Job>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // Transport errors, status errors and parse errors all end up here and are wrapped
                // once, tagged API.Field_Job.get.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job.get"), ex);

            }
        }

        /// <summary>
        /// Lists the partner's jobs for the calendar day of JobDate.
        /// </summary>
        public static async Task<List<Field_Job>> List(Guid Partner, DateTime JobDate)
        {
            try
            {
                List<Field_Job> Value = new List<Field_Job>();
                using (HttpClient httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    // Year, month and day are written as plain integers with no zero padding, so
                    // the fifth day of a month becomes 5, not 05; the time of day is not sent.
                    var URI = string.Format("{0}Field_Job/List/{1}/{2}/{3}", General.Connections.uriBase(), JobDate.Year, JobDate.Month, JobDate.Day);
                    using (HttpResponseMessage response = await httpClient.GetAsync(URI))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        // An empty JSON array gives an empty list.
                        Value = JsonConvert.DeserializeObject<List<Field_Job>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job.List"), ex);
            }
        }

        /// <summary>
        /// Save only awaits Post, so the ID is overwritten by the server's reply on every save.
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
                    // The post targets the collection root with no ID in the path.
                    var URI = string.Format("{0}Field_Job/", General.Connections.uriBase(), base.ID);
                    // Serializes the entire object, including the properties inherited from the
                    // model.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        // The reply must be a JSON-encoded Guid; otherwise deserialization throws,
                        // the failure is wrapped below, and ID stays as it was.
                        base.ID = JsonConvert.DeserializeObject<System.Guid>(apiResponse);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job.Post"), ex);
            }
        }

        /// <summary>
        /// Removes the record named by the object's current ID; the object's own fields are not
        /// changed.
        /// </summary>
        protected async Task Delete()
        {
            try
            {
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("Partner", base.Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    var URI = string.Format("{0}Field_Job/{1}", General.Connections.uriBase(), base.ID);
                    using (var response = await httpClient.DeleteAsync(URI))
                    {
                        // The body is read only so the error handler can report it; the content of
                        // a successful reply is ignored.
                        string apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        { throw General.ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                    }
                }
            }
            catch (Exception ex)
            {
                // Wrapped the same way as the other calls, tagged API.Field_Job.Delete.
                throw new Exception(string.Format(Model.Localisation.strings.ErrorMessageBase, ex.Message, "API.Field_Job.Delete"), ex);
            }
        }
    }
}
