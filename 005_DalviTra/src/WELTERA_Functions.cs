/*
 * Provides unrelated static helpers: GZip compression of byte arrays, and a free-text search that
 * builds a DataColumn filter expression. It also checks connectivity to the internet, to a host
 * and to the SQL server, and reads the database server's clock. The rest creates DataColumns with
 * default values, toggles child controls and fetches text from a web API. The database helpers use
 * Database_Connection's connection string and shared timeout. Most helpers wrap failures with the
 * helper's name, while the connectivity checks turn any failure into false. A status enum and
 * struct at the end pair a save outcome with a message.
 */
using PritaRia;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Windows.Forms;

namespace DalviTra
{
    public class WELTERA_Functions : DalviTra_Portable.WELTERA_Functions
    {
        #region Methods
        /// <summary>
        /// The GZipStream is opened with leaveOpen set to true, so closing it writes the final
        /// block and GZip trailer into Stream while leaving Stream usable for ToArray.
        /// </summary>
        public static Byte[] Compress(Byte[] Source)
        {
            Byte[] Data;
            MemoryStream Stream = new MemoryStream();

            try
            {
                GZipStream zip;

                MemoryStream m = new MemoryStream(Source);
                zip = new GZipStream(Stream, CompressionMode.Compress, true);
                m.CopyTo(zip);
                zip.Close();

                Data = Stream.ToArray();
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Compress"), ex); }

            return Data;
        }

        /// <summary>
        /// Source must be complete GZip data. Anything else throws during CopyTo, and the error is
        /// wrapped with this method's name.
        /// </summary>
        public static Byte[] Decompress(Byte[] Source)
        {
            Byte[] Data;
            MemoryStream Stream = new MemoryStream();
            try
            {
                GZipStream zip = new GZipStream(new MemoryStream(Source), CompressionMode.Decompress, true);
                zip.CopyTo(Stream);
                zip.Close();
                Data = Stream.ToArray();
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Decompress"), ex); }

            return Data;
        }

        /// <summary>
        /// Builds an OR-joined filter over every column of the view's table. An empty table yields
        /// an empty string. Example: "12" over Name (string), Qty (int) and Price (decimal) gives
        /// "[Name] LIKE '%12%' OR [Qty] = '12' OR [Price] = '12' ", which ends with a trailing
        /// space.
        /// </summary>
        public static string Search(DataView dvSearch, string PassedSearchString)
        {
            StringBuilder fltrTxt = new StringBuilder();

            // Single quotes are doubled so the text stays inside the quoted LIKE pattern. The
            // numeric and date branches use the untrimmed original text.
            string UpperSearchStr = PassedSearchString.Trim().Replace("'", "''");
            decimal Number = new decimal();
            DateTime SearchDate = new DateTime();

            try
            {
                if (dvSearch.Table.Rows.Count > 0)
                {
                    foreach (DataColumn Column in dvSearch.Table.Columns)
                    {
                        if (Column.DataType == typeof(string))
                        {
                            fltrTxt.Append(string.Format("[{0}] LIKE '%{1}%' OR ", Column.ColumnName , UpperSearchStr));
                        }
                        else
                        {
                            if (decimal.TryParse(PassedSearchString, out Number))
                            {
                                // Whole numbers match decimal, int, Int64 and float columns, while
                                // "12.5" skips the int and Int64 columns. Double columns are not
                                // listed and never receive a term.
                                if (Column.DataType == typeof(decimal) || ((Column.DataType == typeof(int) || Column.DataType == typeof(Int64)) && Number == decimal.Truncate(Number)) || Column.DataType == typeof(float))
                                {
                                    fltrTxt.Append(string.Format("[{0}] = '{1}' OR ", Column.ColumnName ,PassedSearchString));
                                    // Skips the date test, so one column gets at most one term.
                                    continue;
                                }
                            }

                            if (DateTime.TryParse(PassedSearchString, out SearchDate) && Column.DataType == typeof(DateTime))
                            {
                                fltrTxt.Append(string.Format("[{0}] = '{1}' OR ", Column.ColumnName, PassedSearchString));
                            }
                        }
                    }

                    // Removes only the three characters " OR" of the final separator, so one
                    // trailing space remains.
                    if (fltrTxt.Length > 3)
                    { fltrTxt = fltrTxt.Remove(fltrTxt.ToString().LastIndexOf(" OR"), 3); }
                }
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.WELTERA_Functions.Search(Dataview)"), ex); }

            return fltrTxt.ToString();
        }

        /// <summary>
        /// Returns true as soon as a response stream opens from a fixed external web address.
        /// Nothing is read, and any exception means false.
        /// </summary>
        public static bool CheckForInternetConnection()
        {
            try
            {
                using (var client = new WebClient())
                {
                    using (var stream = client.OpenRead("http://www.google.com"))
                    { return true; }
                }
            }
            catch
            { return false; }
        }

        /// <summary>
        /// Uses Ping's default timeout. An unresolvable Address or any other exception gives false
        /// instead of throwing.
        /// </summary>
        public static bool CheckForServerConnection(string Address)
        {
            bool Connected = false;

            try
            {
                System.Net.NetworkInformation.Ping pingSender = new System.Net.NetworkInformation.Ping();

                if (pingSender.Send(Address).Status == System.Net.NetworkInformation.IPStatus.Success)
                {
                    Connected = true;
                }
                else
                {
                    Connected = false;
                }
            }
            catch
            { Connected = false; }

            return Connected;
        }

        /// <summary>
        /// Appends a 5-second connection timeout to the configured string. Success needs two
        /// successive opens, and any exception gives false.
        /// </summary>
        public static bool AttemptSQLConnection()
        {
            bool Success = false;
            try
            {
                SqlConnection Cnn = new SqlConnection(Database_Connection.ConnectionString + ";Connection Timeout = 5");
                Cnn.Open();
                if (Cnn.State == ConnectionState.Open)
                {
                    Cnn.Close();
                    Cnn.Open();
                    if (Cnn.State == ConnectionState.Open)
                    { Success = true; Cnn.Close(); }
                }
            }
            catch
            { Success = false; }

            return Success;
        }

        /// <summary>
        /// Takes the time from a database function, so the result follows the server's clock rather
        /// than the local machine's. A NULL result fails the DateTime cast and is rethrown.
        /// </summary>
        public static DateTime CurrentDateTime()
        {
            DateTime Result = DateTime.MinValue;

            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
            SqlCommand cmd = new SqlCommand("SELECT [dbo].[rppfn_GetDate]()", cnn);

            try
            {
                cnn.Open();

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.Text;

                Result = (DateTime)cmd.ExecuteScalar();

            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message, ex);
            }
            finally
            {
                if (cnn.State == ConnectionState.Open)
                { cnn.Close(); }
            }

            return Result;
        }

        public static DataColumn DataColumnWithDefaultValueZero(string Name, Type DataType)
        {
            DataColumn dtcNewColumn;

            try
            {
                dtcNewColumn = new DataColumn(Name, DataType);
                // The int 0 is converted to DataType when DefaultValue is set, which throws for
                // types that cannot hold it.
                dtcNewColumn.DefaultValue = 0;
            }
            catch (Exception ex)
            { throw ex; }

            return (dtcNewColumn);
        }

        public static DataColumn DataColumnWithDefaultValueBoolean(string Name, Type DataType, bool Value)
        {
            DataColumn dtcNewColumn;

            try
            {
                dtcNewColumn = new DataColumn(Name, DataType);
                // As with the zero default, Value must be convertible to DataType or setting
                // DefaultValue throws.
                dtcNewColumn.DefaultValue = Value;
            }
            catch (Exception ex)
            { throw ex; }

            return (dtcNewColumn);
        }

        /// <summary>
        /// Acts only on direct children, not nested controls. Listed controls are disabled and all
        /// others are enabled, and a null or empty list enables every child. Returns the same
        /// container.
        /// </summary>
        public static Control EnabledExcludingMembers(Control Container, Control[] ExludedMembers = null)
        {
            try
            {
                foreach (Control Control in Container.Controls)
                {
                    if (ExludedMembers != null && ExludedMembers.Count() > 0)
                    {
                        if (!ExludedMembers.Contains(Control)) { Control.Enabled = true; }
                        else { Control.Enabled = false; }
                    }
                    else { Control.Enabled = true; }
                }
            }
            catch (Exception ex)
            { throw new Exception(string.Format("{0} {1} {2}", ex.Message, Environment.NewLine, "WELTERA_Functions.EnabledExcludingMembers"), ex); }

            return Container;
        }

        /// <summary>
        /// A null Params is replaced with an empty dictionary. Only the Authorization header is
        /// forwarded, as the token, and other headers are ignored. Any status other than OK throws,
        /// with the status and message placed into the localised WebServiceError text.
        /// </summary>
        public static string WebData(string Server, string API, Dictionary<string, string> Params, Dictionary<string, string> Headers = null)
        {
            string Result = null;

            try
            {
                Core_Details_Portable.DataTransfer_Web dtw = new Core_Details_Portable.DataTransfer_Web(Server);

                if (Params == null)
                { Params = new Dictionary<string, string>(); }

                Core_Details_Portable.DataTransfer_Web.Response r = dtw.GetData(API, Params, Headers != null && Headers.TryGetValue("Authorization", out string AuthToken) ? AuthToken : null);

                if (r.Status == HttpStatusCode.OK)
                {
                    Result = r.Data;
                }
                else
                { throw new Exception(String.Format(Localistaion.Strings.WebServiceError, r.Status, r.Message)); }
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra_Portable.WELTERA_Functions._WebService_Get"), ex); }

            return Result;
        }
        #endregion

        #region Structs and Enums

        public enum Save_Return_Status
        {
            OK = 0,
            Failed = 1
        }

        /// <summary>
        /// Pairs a save outcome with an explanatory message. Failed is 1 and OK is 0, so a
        /// default-initialised struct reads as OK.
        /// </summary>
        public struct Save_Return_Struct
        {
            public Save_Return_Status Status;
            public string Message;
        }

        #endregion

    }
}
