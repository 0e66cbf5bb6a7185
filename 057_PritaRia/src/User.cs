using System;
using System.Collections.Generic;

namespace PritaRia
{
    /// <summary>
    /// An account: its name, username, stored password fields with a version number, flags, e-mail
    /// and two role-name lists.
    /// </summary>
    public class User
    {
        public Guid ID { get; set; }

        public string Name { get; set; }

        public string PasswordEnc { get; set; }

        public int PasswordVersion { get; set; }

        public string PasswordSalt { get; set; }

        public string Username { get; set; }

        public bool Field_User { get; set; }

        public bool Enabled { get; set; }

        /// <summary>
        /// Both lists are null until assigned; nothing here creates them.
        /// </summary>
        public List<string> Roles { get; set; }

        public string eMailAddress { get; set; }

        public List<string> AdminRoles { get; set; }
    }
}
