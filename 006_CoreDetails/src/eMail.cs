/*
 * Sends one mail message: the caller fills in the public fields, then Send builds the message and
 * the SMTP client from them and disposes both after sending.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Mail;

namespace Core_Details
{
    /// <summary>
    /// Sends one message through the SMTP server it is given; usable only under a valid licence.
    /// </summary>
    public class eMail
    {
        public string Body = string.Empty;
        public string Subject = string.Empty;
        public bool HTML;
        public string Domain = string.Empty;
        public string Server = string.Empty;
        public string Sender = string.Empty;
        public string Username = string.Empty;
        public string Password = string.Empty;
        public bool SSL;
        public List<string> Recipients = new List<string>();

        /// <summary>
        /// An invalid licence throws at once, with its status text as the message.
        /// </summary>
        public eMail(Licensing License)
        {
            if (!License.IsValid)
                throw new Exception(License.StatusDescription);
        }

        public void Send()
        {
            // Sender must be a valid address, or MailAddress throws before anything is sent.
            using (var Message = new MailMessage { From = new MailAddress(Sender), Subject = Subject, Body = Body, IsBodyHtml = HTML })
            using (var Client = new SmtpClient(Server) { EnableSsl = SSL, Credentials = new NetworkCredential(Username, Password, Domain) })
            {
                // Each entry goes on the To line; if the list is empty, SmtpClient refuses to
                // send.
                foreach (string Recipient in Recipients)
                    Message.To.Add(Recipient);
                Client.Send(Message);
            }
        }
    }
}
