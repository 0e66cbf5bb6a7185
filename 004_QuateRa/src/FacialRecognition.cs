/*
 * Wraps the Azure Face REST API for finding who is in a photo, using static methods that each
 * build an endpoint, attach the subscription key header, send one request and parse the JSON reply
 * with Newtonsoft. IdentifyPerson drives the main path: it makes sure the person group exists,
 * posts the image to detect for a face ID, then posts that ID to identify and takes the first
 * candidate. People are enrolled with CreatePerson, given images with AddFaceToPerson, and the
 * group is then trained with TrainPersonGroup. State is static and shared by all callers: the key,
 * the region, and one flag recording that a group check has succeeded. The request and parsing
 * methods rethrow failures as a new Exception whose message gains the method tag in parentheses.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net.Http.Headers;
using System.Net.Http;
using System.IO;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using QuateRa.Localisation;

namespace QuateRa
{
    /// <summary>
    /// Every member is static, so the class is used without an instance and its settings apply to
    /// the whole process.
    /// </summary>
    public class FacialRecognition
    {
        /// <summary>
        /// Sent as the Ocp-Apim-Subscription-Key header; each request method throws
        /// SubscriptionKeyMissing when it is null or empty, so setSubscriptionKey has to be called
        /// before any request.
        /// </summary>
        protected static string subscriptionKey = string.Empty;
        /// <summary>
        /// Region name placed between protocol and address by uriBase; replaced by setDatacentre
        /// and ignored when the FaceServiceUri app setting is present.
        /// </summary>
        protected static string uriBase_Datacentre = "uksouth";
        /// <summary>
        /// Ends in a slash so request paths such as "detect" or "persongroups/..." are appended
        /// directly by string.Format without a separator.
        /// </summary>
        protected const string uriBase_Address = ".api.cognitive.microsoft.com/face/v1.0/";
        protected const string uriBase_Protocol = "https://";
        /// <summary>
        /// Set only after CheckAndCreatePersonGroup completes without throwing; IdentifyPerson and
        /// TrainPersonGroup read it to skip the check. It is one flag for all group names, so once
        /// any group has been checked no later group name is checked by those two methods.
        /// </summary>
        private static bool booPersonGroupChecked = false;

        /// <summary>
        /// Returned by IdentifyPerson when a face was detected but no candidate passed identify; an
        /// empty string from IdentifyPerson means no face was detected at all.
        /// </summary>
        public const string constPersonNotRecognised = "PERSON_NOT_RECOGNISED";
        /// <summary>
        /// One entry of an identify reply: the matched person ID and the service's confidence,
        /// which is at least 0.5 because getFaceJsonContent sets that threshold.
        /// </summary>
        public struct PeopleCandidates
        {
            public string personID;
            public float confidence;
        }

        /// <summary>
        /// Mirrors the JSON object returned for a single person; filled field by field in
        /// extractPerson.
        /// </summary>
        public struct person
        {
            public string personId;
            public List<string> persistedFaceIds;
            public string name;
            public string userData;
        }

        /// <summary>
        /// This is rebuilt on each call, so a change made through setDatacentre applies to the next
        /// request. The appSettings entry FaceServiceUri of the running program's config, when given, is used instead.
        /// </summary>
        protected static string uriBase()
        {
            // An override from config is returned as it stands, so it needs the same trailing
            // slash as the built value because request paths are appended to it directly.
            string Setting = System.Configuration.ConfigurationManager.AppSettings["FaceServiceUri"];
            if (!string.IsNullOrEmpty(Setting)) { return Setting; }
            // Built as protocol, then region, then address, so with the default region the host
            // starts with the region name followed by the fixed address.
            return (string.Format("{0}{1}{2}", uriBase_Protocol, uriBase_Datacentre, uriBase_Address));
        }
        #region Setup and configuruation
        /// <summary>
        /// Write-only: there is no getter, and the value is read only through the static field by
        /// the request methods.
        /// </summary>
        public static string setSubscriptionKey { set { subscriptionKey = value; } }
        /// <summary>
        /// Takes effect on the next request, because uriBase rebuilds the endpoint every time.
        /// </summary>
        public static string setDatacentre { set { uriBase_Datacentre = value; } }
        #endregion
        #region Run commands
        /// <summary>
        /// Identifies a person given their facial image
        /// </summary>
        /// <param name="PersonGroup">Person group that works in the group</param>
        /// <param name="Callback">Returns a PersonID string, or standard definition "PERSON_NOT_RECOGNISED"</param>
        public static async Task<string> IdentifyPerson(byte[] ImageToCheck, string PersonGroup, Action<string> Callback = null)
        {
            try
            {
                // The group check runs before detection so a missing group is created rather than
                // failing identify; after the first success the flag skips it.
                if (!booPersonGroupChecked)
                    await CheckAndCreatePersonGroup(PersonGroup);
                // DetectFace returns an empty string both when the image has no face and when
                // detect returns a status other than 200.
                string faceID = await DetectFace(ImageToCheck);
                // With an empty face ID IdentifyFace sends nothing and returns an empty list,
                // which lands in the no-candidate branch below.
                List<PeopleCandidates> candidates = await IdentifyFace(faceID, PersonGroup);
                string personID = string.Empty;
                // Three outcomes: no face gives an empty string, a face with no candidates gives
                // PERSON_NOT_RECOGNISED, otherwise the first candidate's ID is taken in the order
                // the service returned them, with no re-sorting by confidence.
                if (candidates?.Count == 0)
                {
                    if (faceID != string.Empty)
                        personID = constPersonNotRecognised;
                }
                else
                {
                    personID = candidates[0].personID;
                }

                // The callback receives exactly the value that is returned, including the empty
                // string and the not-recognised constant.
                if (!(Callback is null))
                    Callback(personID);
                return personID;
            }
            catch (Exception ex)
            {
                // Tags stack as the exception climbs: a detect failure with message "m" becomes "m
                // (DetectFace)" and then "m (DetectFace) (IdentifyPerson )", keeping the original
                // as InnerException.
                throw new Exception(string.Format("{0} ({1})", ex.Message, "IdentifyPerson "), ex);
            }
        }

        #region Face functions
        /// <summary>
        /// Add a image for a known person, try and get a variety or views for best use
        /// </summary>
        public static async Task<string> AddFaceToPerson(byte[] faceImage, string personID, string personGroupId, Action<string> Callback = null)
        {
            string faceID = string.Empty;
            try
            {
                // Checked before building the client so a missing key surfaces as
                // SubscriptionKeyMissing rather than a rejected request.
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                HttpClient client = new HttpClient();
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                // Group and person IDs are lowercased before going into the path.
                string uri = string.Format("{0}persongroups/{1}/persons/{2}/persistedFaces", uriBase(), personGroupId.ToLower(), personID.ToLower());
                // The image goes as raw bytes with an octet-stream content type rather than as a
                // URL in JSON.
                ByteArrayContent content = new ByteArrayContent(faceImage);
                content.Headers.ContentType = new MediaTypeHeaderValue("application/octet-stream");
                HttpResponseMessage Response = await client.PostAsync(uri, content);
                string contentString = await Response.Content.ReadAsStringAsync();
                // Only 200 counts as success; any other status has its body parsed for the
                // service's error message, which becomes the thrown exception's message.
                if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    // get the persisted face ID
                    faceID = extractPersistedFaceId(contentString);
                }
                else
                    throw new Exception(extractErrorMessage(contentString));
                // Reached only on success, since every failure above throws first; the callback
                // gets the persisted face ID that is also returned.
                if (!(Callback is null))
                    Callback(faceID);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "AddFaceToPerson"), ex);
            }

            return faceID;
        }

        public static async Task DeletePerson(string personID, string PersonGroup)
        {
            HttpClient Client = new HttpClient();
            List<PeopleCandidates> candidates = new List<PeopleCandidates>();
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                // An empty person ID skips the request and returns without error.
                if (personID != string.Empty)
                {
                    Client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                    // Group and person IDs go into the path as passed, without lowercasing.
                    string uri = string.Format("{0}persongroups/{1}/persons/{2}", uriBase(), PersonGroup, personID);
                    HttpResponseMessage Response = await Client.DeleteAsync(uri);
                    string contentString = await Response.Content.ReadAsStringAsync();
                    // Any status other than 200 is turned into an exception carrying the service's
                    // error message.
                    if (Response.StatusCode != System.Net.HttpStatusCode.OK)
                        throw new Exception(extractErrorMessage(contentString));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DeletePerson"), ex);
            }
        }

        /// <summary>
        /// Reads persistedFaceId from the add-face reply; a missing property makes the indexer
        /// return null, the ToString call throws, and that is rethrown tagged with this method's
        /// name.
        /// </summary>
        private static string extractPersistedFaceId(string contentString)
        {
            string PersistedFaceId;
            try
            {
                JObject Response = JObject.Parse(contentString);
                PersistedFaceId = Response["persistedFaceId"].ToString();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersistedFaceId"), ex);
            }
            return PersistedFaceId;
        }

        /// <summary>
        /// A null or empty person ID skips the request and the callback, returning a default person
        /// whose fields are all null.
        /// </summary>
        public static async Task<person> getPerson(string personID, string personGroup, Action<person> Callback = null)
        {
            person person = new person();
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                if (!(personID is null) && personID != string.Empty)
                {
                    HttpClient client = new HttpClient();
                    client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                    // Group and person IDs are lowercased in the path, matching AddFaceToPerson.
                    string uri = string.Format("{0}persongroups/{1}/persons/{2}", uriBase(), personGroup.ToLower(), personID.ToLower());
                    StringContent content = new StringContent(string.Empty);
                    HttpResponseMessage Response = await client.GetAsync(uri);
                    string contentString = await Response.Content.ReadAsStringAsync();
                    // Only 200 is parsed into a person; any other status throws with the service's
                    // error message.
                    if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        // get the person
                        person = extractPerson(contentString);
                    }
                    else
                        throw new Exception(extractErrorMessage(contentString));
                    if (!(Callback is null))
                        Callback(person);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CreatePerson"), ex);
            }
            return person;
        }
        /// <summary>
        /// Create a Person structure, with no facial images, these are added later
        /// </summary>
        /// <param name="personName">Name of person</param>
        /// <param name="userData">User components to store against this user</param>
        /// <param name="personGroup">works within this personGroup</param>
        /// <param name="Callback">Returns the PersonID ofthe created person</param>
        /// <returns>Returns the personID of the created person</returns>
        public static async Task<string> CreatePerson(string personName, string userData, string personGroup, Action<string> Callback = null)
        {
            string personID = string.Empty;
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                HttpClient client = new HttpClient();
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                string uri = string.Format("{0}persongroups/{1}/persons", uriBase(), personGroup.ToLower());
                // The body comes from getCreatePersonContent, which lowercases the name, so the
                // stored name differs from personName when it has capitals.
                StringContent content = new StringContent(getCreatePersonContent(personName, userData));
                content.Headers.ContentType = new MediaTypeHeaderValue("application/json");
                HttpResponseMessage Response = await client.PostAsync(uri, content);
                string contentString = await Response.Content.ReadAsStringAsync();
                // Success is 200 only; the person ID is then read from the personId property of
                // the reply.
                if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    // get the personID
                    personID = extractPersonID(contentString);
                }
                else
                    throw new Exception(extractErrorMessage(contentString));
                // The callback runs only after the ID has been read, so it never sees an empty ID
                // from this method.
                if (!(Callback is null))
                    Callback(personID);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CreatePerson"), ex);
            }

            return personID;
        }
        /// <summary>
        /// The first argument is written as the "name" property, lowercased; for ("ABC", "u") the
        /// result is an indented object with name "abc" and userData "u".
        /// </summary>
        private static string getCreatePersonContent(string personID, string userData)
        {
            StringBuilder sb = new StringBuilder();
            // Disposing the writer at the end of the using block closes it and flushes everything
            // into sb before ToString reads it.
            using (JsonWriter jw = new JsonTextWriter(new StringWriter(sb)))
            {
                jw.Formatting = Newtonsoft.Json.Formatting.Indented;
                jw.WriteStartObject();
                jw.WritePropertyName("name");
                jw.WriteValue(personID.ToLower());
                jw.WritePropertyName("userData");
                jw.WriteValue(userData);
                jw.WriteEndObject();
            }
            return sb.ToString();
        }
        /// <summary>
        /// Needs all four properties in the reply; a missing one makes the indexer return null and
        /// the ToString call throw, which is rethrown with a tag.
        /// </summary>
        private static person extractPerson(string contentString)
        {
            person person = new person();
            try
            {
                JObject Response = JObject.Parse(contentString);
                person.personId= Response["personId"].ToString();
                person.name = Response["name"].ToString();
                person.userData = Response["userData"].ToString();
                person.persistedFaceIds = new List<string>();
                // The face ID array is turned back into text and parsed again as a JArray, then
                // each element is cast to string in reply order.
                JArray jArray = JArray.Parse(Response["persistedFaceIds"].ToString());
                foreach (var x in jArray)
                {
                    person.persistedFaceIds.Add((string)x);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersonID"), ex);
            }

            return person;
        }
        /// <summary>
        /// Shared by CreatePerson; reads only personId and ignores other properties of the reply.
        /// </summary>
        protected static string extractPersonID(string contentString)
        {
            string PersonID;
            try
            {
                JObject Response = JObject.Parse(contentString);
                PersonID = Response["personId"].ToString();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractPersonID"), ex);
            }

            return PersonID;
        }

        /// <summary>
        /// Identifies a face within an image, if found it returns a unique identifier, see Identify to find which person the face belongs to. 
        /// </summary>
        /// <param name="ImageToCheck">Image data to check</param>
        /// <returns>the face identifier, or an empty string if no face was found</returns>
        protected static async Task<string> DetectFace(byte[] ImageToCheck)
        {
            string faceID = string.Empty;
            HttpClient Client = new HttpClient();
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                Client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                // Many face attributes are requested, but extractFaceID reads only faceId from the
                // reply.
                string requestParameters = "returnFaceId=true&returnFaceLandmarks=false&returnFaceAttributes=age,gender,headPose,smile,facialHair,glasses,emotion,hair,makeup,occlusion,accessories,blur,exposure,noise";
                string uri = string.Format("{0}detect?{1}", uriBase(), requestParameters);
                // The using block disposes the content once the response body has been read.
                using (ByteArrayContent content = new ByteArrayContent(ImageToCheck))
                {
                    content.Headers.ContentType = new MediaTypeHeaderValue("application/octet-stream");
                    HttpResponseMessage Response = await Client.PostAsync(uri, content);
                    string contentString = await Response.Content.ReadAsStringAsync();
                    if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                        faceID = extractFaceID(contentString);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DetectFace"), ex);
            }

            return faceID;
        }

        /// <summary>
        /// DeleteFace by faceID
        /// </summary>
        public static async Task DeleteFace(string faceID, string personID, string PersonGroup)
        {
            HttpClient Client = new HttpClient();
            List<PeopleCandidates> candidates = new List<PeopleCandidates>();
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                if (faceID != string.Empty)
                {
                    Client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                    string uri = string.Format("{0}persongroups/{1}/persons/{2}/persistedFaces/{3}"
                        , uriBase(), PersonGroup, personID, faceID);
                    HttpResponseMessage Response = await Client.DeleteAsync(uri);
                    string contentString = await Response.Content.ReadAsStringAsync();
                    // Only 200 is taken as success; the error body is parsed for the thrown
                    // message.
                    if (Response.StatusCode != System.Net.HttpStatusCode.OK)
                        throw new Exception(extractErrorMessage(contentString));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DeleteFace"), ex);
            }
        }

        /// <summary>
        /// identify a person from images of people in a person group. The function returns a list of potential people with a confidence weighting, see PeopleCandidates
        /// </summary>
        protected static async Task<List<PeopleCandidates>> IdentifyFace(string faceID, string PersonGroup)
        {
            HttpClient Client = new HttpClient();
            List<PeopleCandidates> candidates = new List<PeopleCandidates>();
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                if (faceID != string.Empty)
                {
                    Client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                    // Identify is posted to the service root, with the group named in the JSON
                    // body rather than in the path.
                    string uri = string.Format("{0}identify", uriBase());
                    string jsonContent = getFaceJsonContent(faceID, PersonGroup);
                    StringContent content = new StringContent(jsonContent);
                    content.Headers.ContentType = new MediaTypeHeaderValue("application/json");
                    HttpResponseMessage Response = await Client.PostAsync(uri, content);
                    string contentString = await Response.Content.ReadAsStringAsync();
                    // On 200 the reply is parsed into candidates; other statuses throw with the
                    // service's error message.
                    if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        candidates = extractFaceCandidatesContent(contentString);
                    }
                    else
                        throw new Exception(extractErrorMessage(contentString));
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "DetectFace"), ex);
            }

            return candidates;
        }
        /// <summary>
        /// The reply has one entry per face ID sent; getFaceJsonContent sends one, so only element
        /// 0 is read. An empty candidates array gives an empty list, and an empty reply array makes
        /// Response[0] throw.
        /// </summary>
        protected static List<PeopleCandidates>
        extractFaceCandidatesContent(string contentString)
        {
            List<PeopleCandidates> candidates = new List<PeopleCandidates>();
            try
            {
                JArray Response = JArray.Parse(contentString);
                JObject faces = JObject.Parse(Response[0].ToString());
                JArray peopleCandidates = JArray.Parse(faces["candidates"].ToString());
                foreach (JObject candidate in peopleCandidates)
                {
                    PeopleCandidates personCandidate = new PeopleCandidates();
                    personCandidate.personID = candidate["personId"].ToString();
                    // The explicit float conversion reads the JSON number; a missing confidence
                    // property throws and is rethrown with this method's tag.
                    personCandidate.confidence = (float)candidate["confidence"];
                    candidates.Add(personCandidate);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractFaceCandidatesContent"), ex);
            }

            return candidates;
        }
        /// <summary>
        /// For face ID "f" and group "G" the body holds faceIds ["f"], personGroupId "g",
        /// maxNumOfCandidatesReturned 5 and confidenceThreshold 0.5, so at most five candidates at
        /// 0.5 or above come back.
        /// </summary>
        protected static string getFaceJsonContent(string faceID, string groupID)
        {
            StringBuilder sb = new StringBuilder();
            using (JsonWriter jw = new JsonTextWriter(new StringWriter(sb)))
            {
                jw.Formatting = Newtonsoft.Json.Formatting.Indented;
                jw.WriteStartObject();
                jw.WritePropertyName("faceIds");
                jw.WriteStartArray();
                jw.WriteValue(faceID);
                jw.WriteEndArray();
                jw.WritePropertyName("personGroupId");
                jw.WriteValue(groupID.ToLower());
                jw.WritePropertyName("maxNumOfCandidatesReturned");
                jw.WriteValue(5);
                jw.WritePropertyName("confidenceThreshold");
                jw.WriteValue(0.5);
                jw.WriteEndObject();
            }
            return sb.ToString();
        }
        /// <summary>
        /// An empty array, meaning the image had no face, gives an empty string rather than an
        /// exception; with several faces only the first is read.
        /// </summary>
        protected static string extractFaceID(string contentString)
        {
            string FaceID;
            try
            {
                JArray Response = JArray.Parse(contentString);
                if (Response.Count > 0)
                {
                    JObject Faces = JObject.Parse(Response[0].ToString());
                    FaceID = Faces["faceId"].ToString();
                }
                else
                    FaceID = string.Empty;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getFaceID"), ex);
            }

            return FaceID;
        }

        #endregion

        #region Person group functions
        /// <summary>
        /// Check if the cognitive service has the right person grou, and create it if it does not exist
        /// </summary>
        public static async Task CheckAndCreatePersonGroup(string PersonGroup, Action<string> Callback = null)
        {
            // The group is created only when getPersonGroup returns empty, which happens for any
            // status other than 200 or a reply without a readable ID.
            try
            {
                string personGroup = await getPersonGroup(PersonGroup);
                if (personGroup == string.Empty)
                {
                    // createPersonGroup returns false for a non-200 status instead of throwing, so
                    // the failure message is built here from Fail_PersonGroup_Create and the group
                    // name.
                    if (await createPersonGroup(PersonGroup))
                        personGroup = PersonGroup;
                    else
                        throw new Exception(string.Format(strings.Fail_PersonGroup_Create, PersonGroup));
                }
                // Set only on this success path, so a failed create leaves the flag false and the
                // next IdentifyPerson or TrainPersonGroup checks again.
                booPersonGroupChecked=true;
                // The callback gets the group name as passed in, not the lowercased ID returned by
                // the service.
                if (!(Callback is null))
                    Callback(PersonGroup);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "CheckAndCreatePersonGroup"),ex);
            }

        }
        /// <summary>
        /// Returns the service's personGroupId on 200 and an empty string otherwise; a parse
        /// failure on a 200 reply also gives an empty string, while a missing key still throws.
        /// </summary>
        public static async Task<string> getPersonGroup(string groupName)
        {
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                HttpClient client = new HttpClient();
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                string uri = string.Format("{0}persongroups/{1}", uriBase(), groupName.ToLower());
                // Adds TLS 1.2 to the process-wide ServicePointManager protocols with a bitwise
                // OR, so existing flags stay and the change also covers later requests from other
                // methods.
                System.Net.ServicePointManager.SecurityProtocol |= System.Net.SecurityProtocolType.Tls12;
                StringContent content = new StringContent(string.Empty);
                HttpResponseMessage Response = await client.GetAsync(uri);
                string contentString = await Response.Content.ReadAsStringAsync();
                if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    // get the personGroupID
                    try
                    {
                        // The inner catch turns a malformed 200 reply into "group not found"
                        // rather than an exception, which makes CheckAndCreatePersonGroup try to
                        // create it.
                        groupName = extractPersonGroupID(contentString);
                    }
                    catch (Exception ex)
                    {
                        groupName = string.Empty;
                    }
                }
                else
                    groupName = string.Empty;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroup"), ex);
            }
            return groupName;
        }
        /// <summary>
        /// Runs the group check first when the flag is unset, so training a group that does not yet
        /// exist creates it beforehand.
        /// </summary>
        public static async Task TrainPersonGroup(string groupName)
        {
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                if(!booPersonGroupChecked)
                    await CheckAndCreatePersonGroup(groupName);
                HttpClient client = new HttpClient();
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                string uri = string.Format("{0}persongroups/{1}/train", uriBase(), groupName.ToLower());
                StringContent content = new StringContent(string.Empty);
                HttpResponseMessage Response = await client.PostAsync(uri, content);
                string contentString = await Response.Content.ReadAsStringAsync();
                // Training succeeds on 202 Accepted, not 200; the method returns once the request
                // is accepted and does not wait for training to finish.
                if (Response.StatusCode != System.Net.HttpStatusCode.Accepted)
                    throw new Exception(extractErrorMessage(contentString));
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "TrainPersonGroup"), ex);
            }
        }
        /// <summary>
        /// Creates the group with PUT at its lowercased ID; returns true only on 200, and other
        /// statuses return false without reading the error body, leaving the message to the caller.
        /// </summary>
        public static async Task<bool> createPersonGroup(string groupName, string userData = "")
        {
            bool ReturnValue = false;
            try
            {
                if (subscriptionKey is null || subscriptionKey == string.Empty)
                    throw new Exception(strings.SubscriptionKeyMissing);
                HttpClient client = new HttpClient();
                client.DefaultRequestHeaders.Add("Ocp-Apim-Subscription-Key", subscriptionKey);
                string uri = string.Format("{0}persongroups/{1}", uriBase(), groupName.ToLower());
                // The lowercased group name is used both in the path and as the group's "name"
                // property.
                StringContent content = new StringContent(getCreatePersonGroupContent(groupName.ToLower(), userData));
                content.Headers.ContentType = new MediaTypeHeaderValue("application/json");
                HttpResponseMessage Response = await client.PutAsync(uri, content);
                string contentString = await Response.Content.ReadAsStringAsync();
                if (Response.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    ReturnValue=true;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroup"), ex);
            }

            return ReturnValue;
        }
        /// <summary>
        /// Writes groupID as given, since createPersonGroup has already lowercased it; userData
        /// defaults to an empty string from createPersonGroup.
        /// </summary>
        protected static string getCreatePersonGroupContent(string groupID, string userData)
        {
            StringBuilder sb = new StringBuilder();
            using (JsonWriter jw = new JsonTextWriter(new StringWriter(sb)))
            {
                jw.Formatting = Newtonsoft.Json.Formatting.Indented;
                jw.WriteStartObject();
                jw.WritePropertyName("name");
                jw.WriteValue(groupID);
                jw.WritePropertyName("userData");
                jw.WriteValue(userData);
                jw.WriteEndObject();
            }
            return sb.ToString();
        }
        /// <summary>
        /// Reads personGroupId from a group reply; getPersonGroup catches this method's exception
        /// and treats it as a missing group.
        /// </summary>
        protected static string extractPersonGroupID(string contentString)
        {
            string PersonGroupId;
            try
            {
                JObject personGroup = JObject.Parse(contentString);
                PersonGroupId = personGroup["personGroupId"].ToString();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "getPersonGroupID"), ex);
            }

            return PersonGroupId;
        }
        #endregion

        /// <summary>
        /// Expects a body shaped as an "error" object with a "message" property; a body of any
        /// other shape, such as an empty one, throws here, so the caller's exception carries this
        /// parse error tagged extractErrorMessage instead of the service's message.
        /// </summary>
        protected static string extractErrorMessage(string contentString)
        {
            string ErrorMessage;
            try
            {
                JObject Response = JObject.Parse(contentString);
                JObject errorMessageDetail = JObject.Parse(Response["error"].ToString());
                ErrorMessage = errorMessageDetail["message"].ToString();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} ({1})", ex.Message, "extractErrorMessage"), ex);
            }

            return ErrorMessage;
        }
        #endregion
    }
}
