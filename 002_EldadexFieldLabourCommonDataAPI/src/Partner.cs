/*
 * Extends the Partner model with a Get that fetches one partner by ID from the REST service at
 * Connections.uriBase, sending the static auth key. Failures are wrapped in an Exception built
 * from strings.ErrorMessageBase with the tag API.Partner.get.
 */
#pragma warning disable 1591 //ignore missing summarys

using Eldadex.Field.Labour.Common.Data.API.General;
using Eldadex.Field.Labour.Common.Model;
using Eldadex.Field.Labour.Common.Model.Localisation;
using Newtonsoft.Json;
using System;
using System.Net.Http;
using System.Threading.Tasks;

namespace Eldadex.Field.Labour.Common.Data.API
{
    public class Partner:Model.Partner
    {
        /// <exception cref="Exception">Handles parsing of exceptions</exception>
        public static async Task<Data.API.Partner> Get(Guid ID) 
        {
            try
            {
                Data.API.Partner Value = new Data.API.Partner();
                using (var httpClient = new HttpClient())
                {
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    var URI = string.Format("{0}Partner/{1}", Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        // EnsureSuccessStatusCode throws before the body is read, so the body of a
                        // failed reply is never parsed or passed to ErrorHandler, and the catch
                        // then wraps that HttpRequestException.
                        response.EnsureSuccessStatusCode();
                        var apiResponse = await response.Content.ReadAsStringAsync();
                        Value = JsonConvert.DeserializeObject<Data.API.Partner>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(strings.ErrorMessageBase, ex.Message, "API.Partner.get"), ex);
            }
        }
    }
}
