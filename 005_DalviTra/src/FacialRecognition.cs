/*
 * Wraps a remote Face REST API for detecting faces in images, managing people and their stored
 * faces inside person groups, training a group and identifying who a face belongs to. Every member
 * is static, so the subscription key, datacentre and group-checked flag are shared by all callers
 * and must be set before the first request. IdentifyPerson chains the steps: it ensures the group
 * exists once, DetectFace turns image bytes into a face ID, and IdentifyFace turns that ID into
 * ranked candidates. Each request method builds its own HttpClient with the key header, checks the
 * status code and turns an error body into an exception. Every catch rethrows with the method's
 * tag appended, so nested failures carry a trail of tags.
 */
using DalviTra.Localistaion;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;

namespace DalviTra
{
    /// <summary>
    /// All state is static and shared, so changing the key or datacentre affects every later
    /// request from any caller.
    /// </summary>
    public class FacialRecognition
    {
        protected const string uriBase_Address = ".api.cognitive.microsoft.com/face/v1.0/";
        protected const string uriBase_Protocol = "https://";
        /// <summary>
        /// Starts empty, so each request method throws the SubscriptionKeyMissing message until
        /// setSubscriptionKey has been assigned.
        /// </summary>
        protected static string subscriptionKey = string.Empty;
        /// <summary>
        /// Becomes the host prefix in uriBase and can be replaced through setDatacentre, unless the
        /// FaceServiceUri setting overrides the whole base.
        /// </summary>
        protected static string uriBase_Datacentre = "uksouth";
        /// <summary>
        /// Set only by a successful CheckAndCreatePersonGroup. It is not keyed by group, so once
        /// any group has been checked, IdentifyPerson and TrainPersonGroup skip the check for every
        /// group.
        /// </summary>
        private static Boolean booPersonGroupChecked = false;

        /// <summary>
        /// One identify candidate as read by extractFaceCandidatesContent: the matched person's ID
        /// and the service's confidence score.
        /// </summary>
        public struct PeopleCandidates
        {
            public string personID;
            public float confidence;
        }

        /// <summary>
        /// Filled by extractPerson from a getPerson response. persistedFaceIds holds the stored
        /// face IDs in the order the response lists them.
        /// </summary>
        public struct person
        {
            public string personId;
            public List<string> persistedFaceIds;
            public string name;
            public string userData;
        }

        /// <summary>
        /// Builds the base by plain concatenation of protocol, datacentre and address suffix, so
        /// with the default datacentre the host starts with uksouth. Every path that callers
        /// append, such as detect or persongroups/..., relies on the trailing slash of the suffix
        /// or of the configured value.
        /// </summary>
        protected static string uriBase()
        {
            // The appSettings entry FaceServiceUri of the running program's config, when given, is used instead.
            string Setting = System.Configuration.ConfigurationManager.AppSettings["FaceServiceUri"];
            if (!string.IsNullOrEmpty(Setting)) { return Setting; }
            return string.Format("{0}{1}{2}", uriBase_Protocol, uriBase_Datacentre, uriBase_Address);
        }
        /// <summary>
        /// Passed to the callback and returned by IdentifyPerson when a face was found but no
        /// candidate matched. This lets callers tell a recognised face apart from the empty result
        /// returned when no face was detected.
        /// </summary>
        public const string constPersonNotRecognised = "PERSON_NOT_RECOGNISED";

        #region " Setter "
        /// <summary>
        /// Write-only setters, so a value cannot be read back. They change the shared static fields
        /// for all later calls.
        /// </summary>
        public static string setSubscriptionKey { set => subscriptionKey = value; }
        public static string setDatacentre { set => uriBase_Datacentre = value; }
        #endregion


        #region " Face People Methonds"
        /// <summary>
        /// Identifis a persons image
        /// </summary>
        /// <param name="ImageToCheck"></param>
        /// <param name="PersonGroup"></param>
        /// <param name="Callback"></param>
        /// <returns></returns>
        public static async Task<string> IdentifyPerson(byte[] ImageToCheck, string PersonGroup, Action<string> Callback = null)
        {
            try
            {
                // Checks the group only on the first call, or after earlier checks failed, to
                // avoid a GET per identification. A failure in that check surfaces as a wrapped
                // exception here.
                if (!booPersonGroupChecked)
                {
                    await CheckAndCreatePersonGroup(PersonGroup);
                }
                
                // An empty ID means no face was found or detection returned a non-OK status.
                // IdentifyFace then sends no request and returns an empty list.
                string faceID = await DetectFace(ImageToCheck);

                // The result is never null in the code shown, so the null-conditional test below
                // compares an actual count.
                List<PeopleCandidates> PeopleCandidates = await IdentifyFace(faceID, PersonGroup);

                string ReturnValue = string.Empty;

                // With an empty candidate list, the result stays empty unless there is a face ID
                // and a callback. In that case the callback is called here with
                // PERSON_NOT_RECOGNISED and the method returns straight away.
                if (PeopleCandidates?.Count == 0)
                {
                    //If there are no faces associated with this ID then Not Recognised
                    if (faceID != string.Empty && Callback != null)
                    {
                        Callback(constPersonNotRecognised);
                        return constPersonNotRecognised;
                    }
                }
                else
                {
                    // Takes the first candidate in the order the response gave them. Its
                    // confidence is not checked here, because the request already set a 0.5
                    // threshold.
                    ReturnValue = PeopleCandidates[0].personID;
                }

                // Reached with an empty string when no face was detected, or with a person ID. It
                // is also reached with an empty string when candidates were empty but no callback
                // was given, since the not-recognised branch needs both a face ID and a callback.
                if (Callback != null)
                {
                    Callback(ReturnValue);
                }
                return ReturnValue;
            }
            catch (Exception ex)
            {
                // Appends the tag in parentheses. A failure inside DetectFace therefore reads as
                // "message (DetectFace) (IdentifyPerson )", and the original stays as the inner
                // exception.
                throw new Exception(string.Format("{0} ({1})", ex.Message, "IdentifyPerson "), ex);
            }
        }

        /// <summary>
        /// Adds a face image to a person ID.
        /// </summary>
        /// <param name="faceImage"></param>
        /// <param name="personID"></param>
        /// <param name="personGroupId"></param>
        /// <param name="Callback"></param>
        /// <returns></returns>
        public static async Task<string> AddFaceToPerson(byte[] faceImage, string personID, string personGroupId, Action<string> Callback = null)
        {
            string ReturnValue = string.Empty;

            try
            {
                // Null and empty keys are both rejected before any client is built. The same guard
                // opens every request method except IdentifyPerson and CheckAndCreatePersonGroup,
                // which rely on the methods they call.
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }


                HttpClient client = new HttpClient();

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                // The group and person IDs are lower-cased before they go into the path.
                // DeletePerson and DeleteFace lower-case the group ID but send the other IDs
                // as given.
                string uri = string.Format("{0}persongroups/{1}/persons/{2}/persistedFaces", uriBase(), personGroupId.ToLower(), personID.ToLower());

                // The image is sent as raw bytes with an octet-stream type, so the caller must
                // pass encoded image file bytes, not a path or a URL.
                var content = new ByteArrayContent(faceImage);
                content.Headers.ContentType = new MediaTypeHeaderValue("application/octet-stream");

                HttpResponseMessage Response = await client.PostAsync(uri, content);

                string responseContent = await Response.Content.ReadAsStringAsync();

                // Only 200 counts as success. The body then holds the new persistedFaceId, which
                // callers need later for DeleteFace.
                if (Response.StatusCode == HttpStatusCode.OK)
                {

                    ReturnValue = extractPersistedFaceId(responseContent);
                }
                else
                {
                    // extractErrorMessage expects an error object with a message. If the body is
                    // not in that form, the parse failure itself becomes the exception message.
                    throw new Exception(extractErrorMessage(responseContent));
                }

                // The callback runs only on success and before the method returns. An exception
                // thrown by the callback is wrapped like any other failure.
                if (Callback != null)
                {
                    Callback(ReturnValue);
                }

            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "AddFaceToPerson"), ex);
            }
            return ReturnValue;
        }
        /// <summary>
        /// Deletes a person from a group. An empty personID is a no-op, but a missing subscription
        /// key still throws. Only the group ID is lower-cased here.
        /// </summary>
        public static async Task DeletePerson(string personID, string PersonGroup)
        {

            HttpClient client = new HttpClient();

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                if (personID != string.Empty)
                {

                    // Request headers.
                    client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                    string uri = string.Format("{0}persongroups/{1}/persons/{2}", uriBase(), PersonGroup.ToLower(), personID);

                    HttpResponseMessage Response = await client.DeleteAsync(uri);

                    string responseContent = await Response.Content.ReadAsStringAsync();

                    // Deletion must return exactly 200. Any other status is turned into an
                    // exception using the service's error message.
                    if (Response.StatusCode != HttpStatusCode.OK)
                    {
                        throw new Exception(extractErrorMessage(responseContent));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DeletePerson"), ex);
            }
        }

        /// <summary>
        /// Extracts the person faceID
        /// </summary>
        /// <param name="contentString"></param>
        /// <returns></returns>
        private static string extractPersistedFaceId(string contentString)
        {
            try
            {
                JObject jo = JObject.Parse(contentString);

                // If the persistedFaceId property is absent, the indexer yields null and ToString
                // throws, which surfaces as a wrapped exception.
                return jo["persistedFaceId"].ToString();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersistedFaceId"), ex);
            }

        } // extractPersistedFaceId

        /// <summary>
        /// Gets the person with a specified ID.
        /// </summary>
        /// <param name="personID"></param>
        /// <param name="personGroup"></param>
        /// <param name="Callback"></param>
        /// <returns></returns>
        public static async Task<person> getPerson(string personID, string personGroup, Action<person> Callback = null)
        {
            person ReturnValue = new person();

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                // A null or empty personID sends no request and skips the callback. The caller
                // gets a default person whose fields are all null.
                if (personID != null && personID != string.Empty)
                {
                    HttpClient client = new HttpClient();

                    // Request headers.
                    client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                    // Both IDs are lower-cased here, while DeletePerson and DeleteFace send the
                    // person ID as given.
                    string uri = string.Format("{0}persongroups/{1}/persons/{2}", uriBase(), personGroup.ToLower(), personID.ToLower());

                    HttpResponseMessage Response = await client.GetAsync(uri);

                    string responseContent = await Response.Content.ReadAsStringAsync();

                    if (Response.StatusCode == HttpStatusCode.OK)
                    {
                        // Any missing property in the response makes extractPerson throw, so a 200
                        // reply can still fail here.
                        ReturnValue = extractPerson(responseContent);
                    }
                    else
                    {
                        throw new Exception(extractErrorMessage(responseContent));
                    }

                    if (Callback != null)
                    {
                        Callback(ReturnValue);
                    }


                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CreatePerson"), ex);
            }
            return ReturnValue;
        }

        /// <summary>
        /// Creates a person in a person group.
        /// </summary>
        /// <param name="personName"></param>
        /// <param name="userData"></param>
        /// <param name="personGroup"></param>
        /// <param name="Callback"></param>
        /// <returns></returns>
        public static async Task<string> CreatePerson(string personName, string userData, string personGroup, Action<string> Callback = null)
        {
            string ReturnValue = string.Empty;

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                HttpClient client = new HttpClient();

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                // Creation posts to the group's persons collection. The service allocates the
                // person ID, which is read back from the reply.
                string uri = string.Format("{0}persongroups/{1}/persons", uriBase(), personGroup.ToLower());

                // Assemble the body of the POST request.
                StringContent content = new StringContent(getCreatePersonContent(personName, userData));
                content.Headers.ContentType = new MediaTypeHeaderValue("application/json");

                HttpResponseMessage Response = await client.PostAsync(uri, content);

                string responseContent = await Response.Content.ReadAsStringAsync();

                if (Response.StatusCode == HttpStatusCode.OK)
                {
                    // The returned personId is the only handle to the new person. AddFaceToPerson,
                    // getPerson and DeletePerson all need it.
                    ReturnValue = extractPersonID(responseContent);
                }
                else
                {
                    throw new Exception(extractErrorMessage(responseContent));
                }

                if (Callback != null)
                {
                    Callback(ReturnValue);
                }


            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CreatePerson"), ex);
            }
            return ReturnValue;
        }

        /// <summary>
        /// Despite its parameter name, the first argument is the person's name, written
        /// lower-cased. For example, "Ann Lee" is stored as "ann lee".
        /// </summary>
        private static string getCreatePersonContent(string personID, string userData)
        {
            StringBuilder sb = new StringBuilder();

            using (JsonTextWriter writer = new JsonTextWriter(new StringWriter(sb)))
            {
                writer.Formatting = Formatting.Indented;
                writer.WriteStartObject();
                writer.WritePropertyName("name");
                writer.WriteValue(personID.ToLower());
                writer.WritePropertyName("userData");
                writer.WriteValue(userData);

                writer.WriteEndObject();
            }

            return sb.ToString();

        }

        /// <summary>
        /// Extracts the person from a Json Message.
        /// </summary>
        /// <param name="contentString"></param>
        /// <returns></returns>
        private static person extractPerson(string contentString)
        {
            person ReturnValue = new person();
            try
            {
                JObject jo = JObject.Parse(contentString);

                // The JObject indexer returns null for an absent property, so a reply without name
                // or userData throws on ToString and is rethrown with the extractPersonID tag.
                ReturnValue.personId = jo["personId"].ToString();
                ReturnValue.name = jo["name"].ToString();
                ReturnValue.userData = jo["userData"].ToString();
                ReturnValue.persistedFaceIds = new List<string>();

                // The face ID array is turned back into text and reparsed. An empty array gives an
                // empty list rather than null.
                foreach (JToken prffID in JArray.Parse(jo["persistedFaceIds"].ToString()))
                {
                    ReturnValue.persistedFaceIds.Add((string)prffID);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersonID"), ex);
            }
            return ReturnValue;
        }

        /// <summary>
        /// Extracts the person ID from a Json Message.
        /// </summary>
        /// <param name="contentString"></param>
        /// <returns></returns>
        protected static string extractPersonID(string contentString)
        {
            try
            {
                JObject jo = JObject.Parse(contentString);

                return jo["personId"].ToString();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersonID"), ex);
            }

        } // extractPersonID
        #endregion



        #region " Face Methods "
        /// <summary>
        /// Detects a face in the Image
        /// </summary>
        /// <param name="ImageToCheck"></param>
        /// <returns></returns>
        protected static async Task<string> DetectFace(byte[] ImageToCheck)
        {
            // Stays empty unless a 200 reply contains at least one face.
            string faceID = string.Empty;
            HttpClient client = new HttpClient();

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                // Request parameters.
                string requestParameters = "returnFaceId=true&returnFaceLandmarks=false";

                // Assemble the URI for the REST API Call.
                string uri = string.Format("{0}detect?{1}", uriBase(), requestParameters);

                // Request body. Posts the image bytes.
                using (ByteArrayContent content = new ByteArrayContent(ImageToCheck))
                {
                    // This example uses content type "application/octet-stream".
                    // The other content types you can use are "application/json"
                    // and "multipart/form-data".                    
                    content.Headers.ContentType = new MediaTypeHeaderValue("application/octet-stream");

                    // Make the REST API call.
                    HttpResponseMessage response = await client.PostAsync(uri, content);

                    // Get the JSON response
                    string contentString = await response.Content.ReadAsStringAsync();

                    // Unlike the other request methods, a non-OK status raises no error here. The
                    // empty face ID simply flows on, and callers treat it as no face found.
                    if (response.StatusCode == HttpStatusCode.OK)
                    {
                        faceID = extractFaceID(contentString);
                    }
                }

            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DetectFace"), ex);
            }


            return faceID;


        }

        /// <summary>
        /// Removes one stored face from a person. An empty faceID skips the request, and the path
        /// segments other than the group ID are used as given, without lower-casing.
        /// </summary>
        public static async Task DeleteFace(string faceID, string personID, string PersonGroup)
        {

            HttpClient client = new HttpClient();

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                if (faceID != string.Empty)
                {

                    // Request headers.
                    client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                    // Only the group ID is lower-cased. The person and face IDs go into the path
                    // exactly as passed.
                    string uri = string.Format("{0}persongroups/{1}/persons/{2}/persistedFaces/{3}", uriBase(), PersonGroup.ToLower(), personID, faceID);

                    HttpResponseMessage Response = await client.DeleteAsync(uri);

                    string responseContent = await Response.Content.ReadAsStringAsync();

                    if (Response.StatusCode != HttpStatusCode.OK)
                    {
                        throw new Exception(extractErrorMessage(responseContent));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DeleteFace"), ex);
            }
        }

        /// <summary>
        /// Posts one face ID to the identify endpoint and returns its candidates. An empty face ID
        /// returns an empty list without a request, but a missing key still throws first.
        /// </summary>
        protected static async Task<List<PeopleCandidates>> IdentifyFace(string faceID, string PersonGroup)
        {
            HttpClient client = new HttpClient();

            List<PeopleCandidates> ReturnValue = new List<PeopleCandidates>();

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                if (faceID != string.Empty)
                {

                    // Request headers.
                    client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                    string uri = String.Format("{0}identify", uriBase());

                    // Assemble the body of the POST request.
                    StringContent content = new StringContent(getFaceJsonContent(faceID, PersonGroup));
                    content.Headers.ContentType = new MediaTypeHeaderValue("application/json");

                    HttpResponseMessage Response = await client.PostAsync(uri, content);

                    string responseContent = await Response.Content.ReadAsStringAsync();

                    if (Response.StatusCode == HttpStatusCode.OK)
                    {
                        ReturnValue = extractFaceCandidatesContent(responseContent);
                    }
                    else
                    {
                        // A non-OK status throws with the service's message. Its wrapper tag reads
                        // DetectFace, so traces from this method show that tag.
                        throw new Exception(extractErrorMessage(responseContent));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DetectFace"), ex);
            }
            return ReturnValue;
        }

        protected static List<PeopleCandidates> extractFaceCandidatesContent(string contentString)
        {
            List<PeopleCandidates> ReturnValue = new List<PeopleCandidates>();

            try
            {
                // Reads the reply as an array of per-face results and takes the first entry's
                // candidates array. Since only one face ID is sent, only the first entry is read.
                // An empty outer array makes the index throw.
                foreach (JToken jt in JArray.Parse(JObject.Parse(JArray.Parse(contentString)[0].ToString())["candidates"].ToString()))
                {
                    JObject jo = (JObject)jt;

                    PeopleCandidates pc;
                    pc.personID = jo["personId"].ToString();
                    // The explicit cast reads the confidence as a float. An absent confidence
                    // property makes the cast fail and throws.
                    pc.confidence = (float)jo["confidence"];
                    ReturnValue.Add(pc);
                }

            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractFaceCandidatesContent"), ex);
            }
            return ReturnValue;

        }

        /// <summary>
        /// Builds the identify request body for a single face. The group ID is lower-cased to match
        /// the path segments used elsewhere.
        /// </summary>
        protected static string getFaceJsonContent(string faceID, string groupID)
        {
            StringBuilder sb = new StringBuilder();

            using (JsonTextWriter writer = new JsonTextWriter(new StringWriter(sb)))
            {
                writer.Formatting = Formatting.Indented;
                writer.WriteStartObject();
                writer.WritePropertyName("faceIds");
                writer.WriteStartArray();
                writer.WriteValue(faceID);
                writer.WriteEndArray();
                writer.WritePropertyName("personGroupId");
                writer.WriteValue(groupID.ToLower());
                writer.WritePropertyName("maxNumOfCandidatesReturned");
                // Caps the reply at five candidates per face and drops any scored below 0.5, so
                // results reaching IdentifyPerson already meet that score.
                writer.WriteValue(5);
                writer.WritePropertyName("confidenceThreshold");
                writer.WriteValue(.5);
                writer.WriteEndObject();
            }

            return sb.ToString();
        }


        /// <summary>
        /// Returns the first detected face's ID. An empty array gives an empty string, and other
        /// faces in the image are ignored.
        /// </summary>
        protected static string extractFaceID(string contentString)
        {
            string ReturnValue = string.Empty;

            try
            {
                JArray ja = JArray.Parse(contentString);

                if (ja.Count > 0)
                {
                    // The element is reserialised and reparsed as an object. A face entry without
                    // faceId makes ToString throw, which is rethrown with the getFaceID tag.
                    ReturnValue = JObject.Parse(ja[0].ToString())["faceId"].ToString();
                }
                else
                {
                    ReturnValue = string.Empty;
                }
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getFaceID"), ex);
            }

            return ReturnValue;

        } // getFaceID


        #endregion


        #region " Person Group "
        /// <summary>
        /// Ensures the group exists: an empty result from getPersonGroup means the group is
        /// missing, so it is created with empty userData.
        /// </summary>
        public static async Task CheckAndCreatePersonGroup(string PersonGroup, Action<string> Callback = null)
        {
            try
            {
                /* Check if there is a person group for this Job. */
                if ((await getPersonGroup(PersonGroup)) == string.Empty)
                {
                    /* No person group so create one. */
                    if (!(await createPersonGroup(PersonGroup)))
                    {
                        // createPersonGroup reports a non-OK status as false rather than throwing,
                        // so this is where a failed creation becomes an exception, with the
                        // localised message formatted with the group name.
                        throw new Exception(string.Format(DalviTra.Localistaion.Strings.Fail_PersonGroup_Create, PersonGroup));
                    }
                }

                // The flag is set only after the group is confirmed or created. A failure leaves
                // it false, so the next IdentifyPerson or TrainPersonGroup call checks again.
                booPersonGroupChecked = true;

                // The callback receives the group name as passed in, not the lower-cased form.
                if (Callback != null)
                {
                    Callback(PersonGroup);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CheckAndCreatePersonGroup"), ex);
            }
        } // CheckAndCreatePersonGroup


        /// <summary>
        /// Get person group information.
        /// </summary>
        /// <param name="groupName"></param>
        /// <returns></returns>
        public static async Task<string> getPersonGroup(string groupName)
        {
            try
            {

                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }
                HttpClient client = new HttpClient();

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                String uri = String.Format("{0}persongroups/{1}", uriBase(), groupName.ToLower());

                // Adds TLS 1.2 to the process-wide protocol setting with a bitwise OR, keeping the
                // protocols already enabled. This affects every connection in the process, not
                // just this client.
                System.Net.ServicePointManager.SecurityProtocol |= SecurityProtocolType.Tls12;

                HttpResponseMessage Response = await client.GetAsync(uri);

                string responseContent = await Response.Content.ReadAsStringAsync();

                // Returns the service's personGroupId on 200. Any other status, or a reply that
                // cannot be parsed, returns an empty string rather than throwing, which is how
                // CheckAndCreatePersonGroup detects a missing group.
                if (Response.StatusCode == HttpStatusCode.OK)
                {
                    try
                    {
                        groupName = extractPersonGroupID(responseContent);
                    }
                    catch (Exception)
                    {
                        groupName = string.Empty;
                    }
                }
                else
                {
                    groupName = string.Empty;
                }
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroup"), ex);
            }


            return groupName;

        } // getPersonGroup

        /// <summary>
        /// Trains the person group.
        /// </summary>
        public static async Task TrainPersonGroup(string groupName)
        {

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }

                // Ensures the group exists before training, under the same shared flag as
                // IdentifyPerson.
                if (!booPersonGroupChecked)
                {
                    await CheckAndCreatePersonGroup(groupName);
                }

                HttpClient client = new HttpClient();

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                String uri = string.Format("{0}persongroups/{1}/train", uriBase(), groupName.ToLower());

                // Assemble the body of the POST request.
                StringContent content = new StringContent(string.Empty);

                // The empty body is posted without a content type, since the train request carries
                // no data.
                HttpResponseMessage Response = await client.PostAsync(uri, content);

                string responseContent = await Response.Content.ReadAsStringAsync();

                // Training is accepted for background processing, so success is status 202, not
                // 200. Only the acceptance is checked; completion is not awaited here.
                if (Response.StatusCode != HttpStatusCode.Accepted)
                {
                    throw new Exception(extractErrorMessage(responseContent));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "TrainPersonGroup"), ex);
            }



        } // TrainPersonGroup

        /// <summary>
        /// Creates the group with a PUT to the lower-cased ID, using the same lower-cased value as
        /// its name. It returns true only on 200; any other status returns false without reading
        /// the error body.
        /// </summary>
        public static async Task<Boolean> createPersonGroup(string groupName, string userData = "")
        {
            bool ReturnValue = false;

            try
            {
                if (subscriptionKey == null || subscriptionKey == string.Empty)
                {
                    throw new Exception(Strings.SubscriptionKeyMissing);
                }
                HttpClient client = new HttpClient();

                // Request headers.
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);

                string uri = String.Format("{0}persongroups/{1}", uriBase(), groupName.ToLower());

                // Assemble the body of the PUT request.
                StringContent content = new StringContent(getCreatePersonGroupContent(groupName.ToLower(), userData));
                content.Headers.ContentType = new MediaTypeHeaderValue("application/json");

                HttpResponseMessage Response = await client.PutAsync(uri, content);

                string responseContent = await Response.Content.ReadAsStringAsync();
                if (Response.StatusCode == HttpStatusCode.OK)
                {
                    ReturnValue = true;
                }
            }
            catch (Exception ex)
            {
                // Failures here are tagged getPersonGroup, so a wrapped creation error shows that
                // tag.
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroup"), ex);
            }


            return ReturnValue;
        } // createPersonGroup

        /// <summary>
        /// Generates the JSon for createPersonGroup Method.
        /// </summary>
        /// <param name="userData"></param>
        /// <returns></returns>
        protected static string getCreatePersonGroupContent(string groupID, string userData)
        {
            StringBuilder sb = new StringBuilder();

            using (JsonTextWriter writer = new JsonTextWriter(new StringWriter(sb)))
            {
                writer.Formatting = Formatting.Indented;
                writer.WriteStartObject();
                writer.WritePropertyName("name");
                // The caller passes the already lower-cased group ID, so name and ID match.
                writer.WriteValue(groupID);
                writer.WritePropertyName("userData");
                writer.WriteValue(userData);
                writer.WriteEndObject();
            }

            return sb.ToString();

        }

        /// <summary>
        /// Used by getPersonGroup, which swallows this method's exception and treats it as the
        /// group being absent.
        /// </summary>
        protected static string extractPersonGroupID(string contentString)
        {
            try
            {
                JObject jo = JObject.Parse(contentString);

                return jo["personGroupId"].ToString();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroupID"), ex);
            }

        } // extractPersonGroupID

        #endregion


        #region " Error message "
        /// <summary>
        /// Expects a body of the form {"error":{"message":...}}. If the body is empty, not JSON or
        /// lacks either level, this method throws instead, and that exception replaces the service
        /// message.
        /// </summary>
        protected static string extractErrorMessage(string contentString)
        {
            try
            {
                JObject jo = JObject.Parse(contentString);

                return JObject.Parse(jo["error"].ToString())["message"].ToString();
            }

            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractErrorMessage"), ex);
            }

        } // extractErrorMessage
        #endregion


    } // FacialRecognition
}
