using System;
using System.Collections.Generic;
using System.Text;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net;

namespace Core_Details_Portable
{
    public class DataTransfer_Web
    {
        /// <summary>
        /// The core web server to pull information from; protected for subclasses
        /// and the server should not be visible publically or shared
        /// </summary>
        protected string Server;

        /// <summary>
        /// Constructors the the DataTransfer object for the current web service
        /// </summary>
        /// <param name="Address">Extended URL path or server address for web service.</param>
        public DataTransfer_Web(string Address)
        {
            //store the server address
            Server = Address;
        }

        /// <summary>
        /// Get Data from the Web Service API and Parameters passed in; assuming the core
        /// server has already been established and stored in the https://host/  format.
        /// </summary>
        /// <param name="API">String of the API.  For Script API, do not include API.</param>
        /// <param name="Params">Dictionary of Parameters passed, may be null for no params. </param>
        /// <returns>Object representing this class, such as a struct that should represent the data you're pulling.</returns>
        public Response GetData(string API, Dictionary<string, string> Params, string AuthToken = null)
        {
            //create returnable object to return the data we get
            Core_Details_Portable.DataTransfer_Web.Response ReturnableObject = new Response();
            //String Builder starts with an API which we already interpreted in the constructor or web val
            StringBuilder URLBuilder = new StringBuilder();

            //await for a reply whether we're using the Data Web Service or Script Web Service
            try
            {                
                //check for the existance of a forward slash at the beginning
                //WATCH OUT FOR DUPLICATE FORWARD SLASHES DUE TO USER ERROR
                if (!API.StartsWith("/"))
                {
                    //properly format API to include a forward slash at the beginning
                    API = string.Format("/{0}", API);
                }

                //Create the parameter string if its not null and there's stuff in Dictionary
                if (Params != null && Params.Count > 0)
                {
                    // The query string starts with "?", so Server plus API must not already
                    // contain one or the URL gets two.
                    URLBuilder.Append("?");
                    // Keys are appended as given and values are URL encoded. For example
                    // {a:"1", b:"2"} yields "?a=1&b=2" after the trailing "&" is trimmed.
                    foreach (KeyValuePair<string, string> Pair in Params)
                    {
                        //optional\/
                        URLBuilder.Append(string.Format("{0}={1}&", Pair.Key, Uri.EscapeDataString(Pair.Value ?? string.Empty)));
                    }
                    //remove the "&" part on the end of the string builder
                    URLBuilder = URLBuilder.Remove(URLBuilder.Length - 1, 1);
                }

                //finish the URL by appending the params and finalizing it
                //format the URL address with the server follow by API and URLBuilder as one string 
                string URL = string.Format("{0}{1}{2}", Server, API, URLBuilder);

                //create a HTTP client and setup for get response from server
                //note: it's better to initalize the client and serializer once to save resources
                HttpClient client = new HttpClient();

                //check if we're using a token by looking for one
                //or else, our request will get rejected from the server
                if (AuthToken != null)
                {
                    //add the token as a header to the request so that we can insert it into the request
                    client.DefaultRequestHeaders.Add("Authorization", AuthToken);
                }

                //find the response from the web server and get back the result content
                var Task = client.GetAsync(new System.Uri(URL));
                // Blocks the calling thread until the request completes; calling this from a
                // thread with a synchronization context that the continuation needs can deadlock.
                // A failed request surfaces here as an AggregateException, not a WebException.
                HttpResponseMessage ResponseMessage = Task.Result;

                //we got the result, fill in the ReturnableObject
                //convert the serialized content to an actual C# object and fill it with its corespending values
                //note: the models can be null so we need the following string at the minimum
                ReturnableObject.Status = Task.Result.StatusCode;
                // Message stays empty on any completed request, including 4xx and 5xx replies, so
                // callers must check Status rather than Message to detect a failure.
                ReturnableObject.Message = string.Empty;
                // The body is read even for error statuses, so Data can hold a server error page
                // or error JSON.
                ReturnableObject.Data = ResponseMessage.Content.ReadAsStringAsync().Result;
            }

            //catch the web exception that the server returns and return it to finish cleanly
            catch (WebException ExceptionError)
            {
                ReturnableObject.Data = string.Empty;
                // The cast assumes the exception carries an HTTP response; when the exception has
                // no response this line itself throws before Message is set.
                ReturnableObject.Status = ((HttpWebResponse)ExceptionError.Response).StatusCode;
                
                //inform the web user of the reason why the data didn't what well
                ReturnableObject.Message = ExceptionError.Message;
            }

            //catch all others and either inform the user or pass it down
            //a .net exception probably means the the Web Server is not valid
            //needs to know which web address you intended for calling the server
            catch (Exception ExceptionError)
            {
                // Rethrowing as a new Exception keeps only the message, so the original type,
                // inner exception and stack trace are lost to the caller.
                throw new Exception(ExceptionError.Message);
            }

            //spit back the object... should be modified from subclass though
            //to handle return results such as an object model
            return ReturnableObject;
        }

        /// <summary>
        /// Send data from one machine to the Web Server using POST; assuming that the core server
        /// exists with the host, server, and data directory.
        /// </summary>
        /// <param name="API">String of the API to send to</param>
        /// <param name="Params">Parameters to pass in, dictionary format so you can name sub</param>
        /// <param name="Data">A translated object into the type that your web server will put up.</param>
        /// <param name="Type">The type of class transfer that you're sending back.</param>
        /// <returns>Web Response object describing the data sent</returns>
        public Response SendData(string API, Dictionary<string, string> Params, string Data,
            DataType Type = DataType.Other, string AuthToken = null)
        {
            //get an HTTP client by starting the instance
            HttpClient client = new HttpClient();

            //create the serialized content for the data body
            StringContent SerializedObject = new StringContent(Data, Encoding.UTF8, ClientHeader(Type));

            //create response object to deliver to
            Core_Details_Portable.DataTransfer_Web.Response ReturnableObject = new Response();

            //create the params, WATCH OUT FOR & symbol in the end
            StringBuilder URLBuilder = new StringBuilder();

            //send it to the server and wait for response... handle it...
            try
            {
                //check if the API has a forward slash if it doesn't add one to avoid invalid url
                if (!API.StartsWith("/"))
                {
                    API = string.Format("/{0}", API);
                }

                //check if we are sending a token in with the request
                //do this by looking to see if we have an object
                if (AuthToken != null)
                {
                    //take the token and add it to the request and send it along
                    client.DefaultRequestHeaders.Add("Authorization", AuthToken);
                }

                //now we need to add the Get params on to the URL if we have any
                if (Params != null && Params.Count > 0)
                {
                    // This runs only when at least one parameter exists, so the trim after the
                    // loop always has a "&" to remove.
                    URLBuilder.Append("?");
                    foreach (KeyValuePair<string, string> Pair in Params)
                    {
                        // Pairs are written with URL-encoded values and a trailing "&" that is
                        // removed after the loop, so {x:"5"} becomes "?x=5".
                        URLBuilder.Append(string.Format("{0}={1}&", Pair.Key, Uri.EscapeDataString(Pair.Value ?? string.Empty)));
                    }
                    //remove the "&" part on the end of the string builder
                    URLBuilder = URLBuilder.Remove(URLBuilder.Length - 1, 1);
                }

                //attempt to send the object and wait for an response, attempt to use the  .NET stuff
                var Task = client.PostAsync(new System.Uri(string.Format("{0}{1}{2}", Server, API, URLBuilder)), SerializedObject);
                // Blocks on the POST the same way as GetData; a transport failure arrives wrapped
                // in an AggregateException and lands in the general catch below, where it is
                // rethrown with only the outer message.
                HttpResponseMessage ResponseMessage = Task.Result;

                //the response was okay and we had an object
                ReturnableObject.Status = Task.Result.StatusCode;
                // A non-success status still reaches here because PostAsync does not throw on
                // error codes; Status is the only failure signal.
                ReturnableObject.Message = string.Empty;
                // Data holds whatever body came back, which may be an error payload when Status is
                // not a success code.
                ReturnableObject.Data = ResponseMessage.Content.ReadAsStringAsync().Result;
            }

            //catch the web exception that the server returns and return it to finish cleanly
            catch (WebException ExceptionError)
            {
                ReturnableObject.Data = string.Empty;
                // Same assumption as in GetData: the exception must carry an HttpWebResponse or
                // this cast fails.
                ReturnableObject.Status = ((HttpWebResponse)ExceptionError.Response).StatusCode;

                //inform the web user of the reason why the data didn't what well
                ReturnableObject.Message = ExceptionError.Message;
            }

            //catch all others and either inform the user or pass it down
            //a .net exception probably means the the Web Server is not valid
            //needs to know which web address you intended for connecting to
            catch (Exception ExceptionError)
            {
                // Only the message survives this rethrow; callers cannot tell a bad address from a
                // timeout by exception type.
                throw new Exception(ExceptionError.Message);
            }

            // On a WebException the result carries an empty Data and the error text in Message
            // rather than throwing.
            return ReturnableObject;
        }

        /// <summary>
        /// Maps the body type to the media type passed to StringContent; Other yields an empty
        /// string.
        /// </summary>
        protected string ClientHeader(DataType Type)
        {
            // Any value outside the named members, such as a cast integer, falls to the default
            // branch.
            switch (Type)
            {
                //case on Json
                case DataType.Json:
                    return "application/json";

                //case on XML
                case DataType.XML:
                    return "application/xml";

                //case on other
                default:
                    // An empty media type is handed to the StringContent constructor for
                    // DataType.Other; what the header becomes then depends on that constructor.
                    return string.Empty;
            }
        }

        /// <summary>
        /// List of supported types; other indicates that you're on your own.
        /// </summary>
        public enum DataType
        {
            /// <summary>
            /// Json is explicitly 0, so default(DataType) is Json, while SendData's parameter
            /// default is Other.
            /// </summary>
            Json = 0,
            XML,
            Other
        }

        /// <summary>
        /// Structure of the data body for sending a packet back or requesting a packet.  Some of
        /// this data will be left out.
        /// </summary>
        public struct Response
        {
            /// <summary>
            /// Left at default(HttpStatusCode), which is 0 and not a real status, if nothing
            /// assigns it.
            /// </summary>
            public System.Net.HttpStatusCode Status;
            public string Message;
            public string Data;
        }
    }
}
