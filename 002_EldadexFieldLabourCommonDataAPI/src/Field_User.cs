/*
 * Extends the Field_User model with calls to the REST service whose base address comes from
 * Connections.uriBase. Get and List fetch users by ID and deserialize the JSON reply. Save posts
 * the current instance and stores the Guid the service returns as its ID. Authenticate exchanges a
 * username and password for a user and partner pair. Each call builds its own HttpClient with its
 * own headers, so calls share only the static auth key and base address. Get, List and Post wrap
 * any failure in a new Exception built from strings.ErrorMessageBase and a method tag, keeping the
 * original as InnerException.
 */
#pragma warning disable 1591 //ignore missing summarys

using Eldadex.Field.Labour.Common.Data.API.General;
using Eldadex.Field.Labour.Common.Model;
using Eldadex.Field.Labour.Common.Model.Localisation;
using static Eldadex.Field.Labour.Common.Model.Structures;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

namespace Eldadex.Field.Labour.Common.Data.API
{
    public class Field_User : Model.Field_User
    {
        /// <exception cref="Exception">Handles parsing of exceptions</exception>
        public static async Task<Data.API.Field_User> Get(Guid ID, string Partner)
        {
            try
            {
                Data.API.Field_User Value = new Data.API.Field_User();
                using (var httpClient = new HttpClient())
                {
                    // Both headers go on this call's own client, and the auth-key value is read
                    // from the static Model.Auth.key at the moment of the call.
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner);
                    // The URI is the base address followed by Field_User/ and the Guid in its
                    // default hyphenated text form.
                    var URI = string.Format("{0}Field_User/{1}", Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        var apiResponse = await response.Content.ReadAsStringAsync();
                        // The body is read before the status check so that ErrorHandler can build
                        // the thrown exception from the service's error text; the catch below then
                        // wraps it.
                        if (!response.IsSuccessStatusCode)
                        { throw ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode); }
                        Value = JsonConvert.DeserializeObject<Data.API.Field_User>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                // The outer message combines the inner message with the tag API.Field_User.get,
                // and the original exception, including one built by ErrorHandler, stays reachable
                // through InnerException.
                throw new Exception(string.Format(strings.ErrorMessageBase, ex.Message, "API.Field_User.get"), ex);
            }
        }

        /// <exception cref="Exception">Handles parsing of exceptions</exception>
        public static async Task<System.Collections.Generic.List<Data.API.Field_User>> List(Guid ID, Guid Partner)
        {
            try
            {
                System.Collections.Generic.List<Data.API.Field_User> Value = new System.Collections.Generic.List<Data.API.Field_User>();
                using (var httpClient = new HttpClient())
                {
                    // Here Partner arrives as a Guid and is sent in the header as its text form.
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    var URI = string.Format("{0}Field_User/List/{1}", Connections.uriBase(), ID);
                    using (var response = await httpClient.GetAsync(URI))
                    {
                        var apiResponse = await response.Content.ReadAsStringAsync();
                        // The body is deserialized as a list without a status check, and any
                        // exception from parsing is wrapped by the catch below.
                        Value = JsonConvert.DeserializeObject<System.Collections.Generic.List<Data.API.Field_User>>(apiResponse);
                    }
                }
                return Value;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(strings.ErrorMessageBase, ex.Message, "API.Field_User.List"), ex);
            }
        }

        #region Methods / Functions

        /// <summary>
        /// Save delegates to Post, so callers get the same wrapped exceptions and the same update
        /// of ID.
        /// </summary>
        public async Task Save()
        {
            await Post();
        }


        #endregion

        #region Protected methods and functions

        /// <exception cref="Exception">Handles parsing of exceptions</exception>
        protected async Task Post()
        {
            try
            {
                using (var httpClient = new HttpClient())
                {
                    // Partner and ID are members inherited from the base model.
                    httpClient.DefaultRequestHeaders.Add("Partner", Partner.ToString());
                    httpClient.DefaultRequestHeaders.Add("auth-key", Model.Auth.key);
                    var URI = string.Format("{0}Field_User/", Connections.uriBase(), ID);
                    // The whole instance, as Json.NET serializes it, becomes the UTF-8 JSON
                    // request body.
                    var data = JsonConvert.SerializeObject(this);
                    var content = new StringContent(data, Encoding.UTF8, "application/json");
                    using (var response = await httpClient.PostAsync(URI, content))
                    {
                        var apiResponse = await response.Content.ReadAsStringAsync();
                        if (!response.IsSuccessStatusCode)
                        {
                            throw ErrorHandler.GenericErrorResponse(apiResponse, response.StatusCode);
                        }
                        else
                        {
                            // A successful reply is read as a JSON Guid and overwrites ID, so
                            // after Save the instance carries the identifier the service returned.
                            ID = JsonConvert.DeserializeObject<Guid>(apiResponse);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(strings.ErrorMessageBase, ex.Message, "API.Field_User.Post"), ex);
            }
        }

        #endregion
        #region Static methods

        /// <summary>
        /// Authenticates the given Username and Password
        /// </summary>
        /// <returns>Null if Username or Password is invalid, otherwise returns the User and connected Partner</returns>
        public static async Task<UserAndPartner?> Authenticate(string Username, string Password)
        {
            // Unlike the other calls, this has no try block and sends no auth-key header, so
            // network or parsing exceptions reach the caller unwrapped.
            using (var httpClient = new HttpClient())
            {
                var bytePassword = Encoding.UTF8.GetBytes(Password);
                var byteUsername = Encoding.UTF8.GetBytes(Username);
                // Both values are UTF-8 encoded and then Base64 encoded: the username ab becomes
                // the bytes 0x61 0x62 and then YWI=, which goes into the URI path, while the
                // encoded password goes in the Password header.
                var encodedUsername = Convert.ToBase64String(byteUsername);
                var encodedPassword = Convert.ToBase64String(bytePassword);
                httpClient.DefaultRequestHeaders.Add("Password", encodedPassword);
                var URI = string.Format("{0}Field_User/Authenticate/{1}", Connections.uriBase(), encodedUsername);
                using (var response = await httpClient.GetAsync(URI))
                {
                    // Any status other than 200, including other success codes, yields null.
                    if (response.StatusCode != System.Net.HttpStatusCode.OK)
                    {
                        return null;
                    }
                    var apiResponse = await response.Content.ReadAsStringAsync();
                    // A 200 reply whose body is exactly the text null also yields null, and any
                    // other body is deserialized as UserAndPartner.
                    if (apiResponse != "null")
                    {
                        UserAndPartner Value = new UserAndPartner();
                        Value = (JsonConvert.DeserializeObject<UserAndPartner>(apiResponse));
                        return Value;
                    }
                    return null;
                }
            }
        }
        #endregion
    }
}
