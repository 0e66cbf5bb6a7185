using System;

namespace PritaRia
{
    /// <summary>
    /// Grants a role to a user by Guid, with an admin flag and who added it and when.
    /// </summary>
    public class User_Roles
    {
        public Guid ID { get; set; }

        public Guid User { get; set; }

        public Guid Role { get; set; }

        public Guid AddedBy { get; set; }

        public bool Admin { get; set; }

        public DateTime DateAdded { get; set; }
    }
}
