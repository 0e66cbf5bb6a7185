/*
 * Turns an error reply from the REST service into an Exception for the API classes to throw. A 400
 * reply keeps its raw body as the message. Other replies are parsed as a JSON error object, and
 * any failure while parsing falls back to a default localized message.
 */
using Eldadex.Field.Labour.Common.Model.Localisation;
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using System.Net;

namespace Eldadex.Field.Labour.Common.Data.API.General
{
    /// <summary>
    /// Handing of any errors that the rest service throws back.
    /// </summary>
    public class ErrorHandler
    {
        internal static Exception GenericErrorResponse(string Message, HttpStatusCode StatusCode)
        {
            try
            {
                if (StatusCode == HttpStatusCode.BadRequest)
                {
                    return new Exception(Message);
                }
                // Json.NET fills the fields by matching names in the body. A duplicate SQL error
                // yields only ExceptionMessage, and other errors add Message as an inner
                // exception.
                var response = JsonConvert.DeserializeObject<ErrorMessage>(Message);
                if(response.Message == strings.SQLError_Duplicate)
                {
                    Exception Value = new Exception(response.ExceptionMessage);
                    return Value;
                }
                return new Exception(
                    response.ExceptionMessage,
                    new Exception(response.Message));
            }
            catch
            {
                return new Exception(
                    strings.DefaultErrorMessage
                    );
            }
        }
        struct ErrorMessage
        {
            public string Message;
            public string ExceptionMessage;
            public string ExceptionType;
            public string StackTrace;
        }
        protected void StopCodeWarning()
        {
            ErrorMessage x = new ErrorMessage();
            x.ExceptionMessage = "";
            x.ExceptionType = "";
            x.Message = "";
            x.StackTrace = "";
        }
    }
}
