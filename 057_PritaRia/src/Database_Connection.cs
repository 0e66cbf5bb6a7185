namespace PritaRia
{
    /// <summary>
    /// Whether data goes through the web service at WebServiceURI instead of the database.
    /// </summary>
    public class Database_Connection
    {
        public static bool UseWebService;

        public static bool IsWebService;

        public static string WebServiceURI;
    }
}
