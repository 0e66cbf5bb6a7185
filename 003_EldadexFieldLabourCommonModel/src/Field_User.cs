/*
 * A plain data holder for a field user account: its ID, partner, name, login, password and salt,
 * enabled flag, and a flag that defaults to false.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_User
    {
        public Guid ID { get; set; }
        public Guid Partner { get; set; }
        public String Name { get; set; }
        public String Username { get; set; }
        public String Password { get; set; }
        public String PasswordSalt { get; set; }
        public Boolean Enabled { get; set; }
        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
