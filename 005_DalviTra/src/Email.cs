using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Threading.Tasks;

namespace DalviTra
{
    /// <summary>
    /// An e-mail sent through the SMTP server named in the database settings of ConnectionString:
    /// "SMTP Server" (host, or host:port), "SMTP Sender", "SMTP Username", "SMTP Password",
    /// "SMTP Domain" and "SMTP SSL" (True/False).
    /// </summary>
    public class Email
    {
        /// <summary>
        /// The database whose settings name the SMTP server; the program's database unless set.
        /// </summary>
        public string ConnectionString { get; set; } = Database_Connection.ConnectionString;

        public bool HTML { get; set; }

        public string Subject { get; set; } = string.Empty;

        public string Body { get; set; } = string.Empty;

        public List<string> Recipients { get; set; } = new List<string>();

        /// <summary>
        /// Files sent with the message: file name and its content.
        /// </summary>
        public Dictionary<string, Stream> Attachments { get; set; } = new Dictionary<string, Stream>();

        /// <summary>
        /// Sends the message to every recipient.
        /// </summary>
        public void Send()
        {
            try
            {
                string Server = Setting("SMTP Server", true);
                string Sender = Setting("SMTP Sender", true);
                string Username = Setting("SMTP Username", true);
                string Password = Setting("SMTP Password", true);
                string Domain = Setting("SMTP Domain", false);
                bool SSL;
                bool.TryParse(Setting("SMTP SSL", false), out SSL);

                if (Server == string.Empty) throw new Exception("The setting \"SMTP Server\" is not set.");
                if (Sender == string.Empty) throw new Exception("The setting \"SMTP Sender\" is not set.");

                int Port = 25;
                int PortAt = Server.LastIndexOf(':');
                if (PortAt > 0 && int.TryParse(Server.Substring(PortAt + 1), out Port))
                    Server = Server.Substring(0, PortAt);
                else
                    Port = 25;

                using (MailMessage Message = new MailMessage { From = new MailAddress(Sender), Subject = Subject ?? string.Empty, Body = Body ?? string.Empty, IsBodyHtml = HTML })
                using (SmtpClient Client = new SmtpClient(Server, Port) { EnableSsl = SSL })
                {
                    foreach (string Recipient in Recipients)
                        if (!string.IsNullOrWhiteSpace(Recipient)) Message.To.Add(Recipient.Trim());

                    foreach (KeyValuePair<string, Stream> Item in Attachments)
                    {
                        if (Item.Value.CanSeek) Item.Value.Position = 0;
                        Message.Attachments.Add(new Attachment(Item.Value, Item.Key));
                    }

                    if (Username != string.Empty)
                        Client.Credentials = new NetworkCredential(Username, Password, Domain);

                    Client.Send(Message);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{Email.Send}"), ex);
            }
        }

        /// <summary>
        /// Sends the message in the background; a failure is written to the log.
        /// </summary>
        public Task Send_Async()
        {
            return Task.Run(() =>
            {
                try
                {
                    Send();
                }
                catch (Exception ex)
                {
                    Log.Exception(null, ex);
                }
            });
        }

        /// <summary>
        /// A setting of the database at ConnectionString, read as Settings.Setting reads it;
        /// empty when the setting has no row.
        /// </summary>
        private string Setting(string Name, bool NeedsDecryption)
        {
            using (SqlConnection SQLConn = new SqlConnection(ConnectionString))
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_Detail_Select", SQLConn);
                SQLCmd.Parameters.AddWithValue("@Setting", Name);
                SQLCmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Settings);
                SQLCmd.Parameters.AddWithValue("@NeedsDecryption", NeedsDecryption);
                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();
                string Value = string.Empty;
                using (SqlDataReader SQLDR = SQLCmd.ExecuteReader())
                {
                    while (SQLDR.Read())
                        Value = Convert.ToString(SQLDR["Value"]);
                }
                return Value.Trim();
            }
        }
    }
}
