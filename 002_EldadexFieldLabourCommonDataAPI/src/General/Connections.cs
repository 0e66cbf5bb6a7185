namespace Eldadex.Field.Labour.Common.Data.API.General
{
    /// <summary>
    /// Contains information on how to connect to the rest service
    /// </summary>
    public class Connections
    {
        /// <summary>
        /// keeps track of what the apps connect mode should be. 
        /// </summary>
        public static ConnectionModes ConnectionMode = ConnectionModes.Live;

        /// <summary>
        /// connection modes an application can be run in. 
        /// </summary>
        public enum ConnectionModes{
            /// <summary>
            /// Run against a local (non live) version of the rest service
            /// </summary>
            LocalDebug,
            /// <summary>
            /// Run against the azure debug service (linked to the azure debug database)
            /// </summary>
            AzureDebug,
            /// <summary>
            /// Runs against the azure debug service linked to the azure live database
            /// </summary>
            Live
        };

        /// <summary>
        /// Returns the URI for the set connection mode
        /// </summary>
        public static string uriBase()
        {
            // Every address ends in "api/", because callers append paths such as "Field_User/"
            // directly.
            // The appSettings entry FieldLabourServiceUri of the running program's config, when given, is used instead.
            string Setting = System.Configuration.ConfigurationManager.AppSettings["FieldLabourServiceUri"];
            if (!string.IsNullOrEmpty(Setting)) { return Setting; }
            if (ConnectionMode == ConnectionModes.LocalDebug)
            {
                return @"https://localhost:44383/api/";
            }else if(ConnectionMode == ConnectionModes.AzureDebug)
            {
                return @"https://workforce-dev.example/api/";
            }
            else
            {  ///ie. Live
                return @"https://workforce-api.example/api/";
            }

        }
    }
}
