using System;

namespace DalviTra
{
    /// <summary>
    /// The keys that the stored procedures encrypt and decrypt each kind of record with.
    /// </summary>
    public class Encryption
    {
        public static string Key_Users = "Users";
        public static string Key_People = "People";
        public static string Key_Customers = "Customers";
        public static string Key_Suppliers = "Suppliers";
        public static string Key_MarketingOrg = "MarketingOrg";
        public static string Key_Settings = "Settings";
        public static string Key_UserPasswords = "UserPasswords";

        public Guid ID;

        public Encryption(Guid ID)
        {
            this.ID = ID;
        }
    }
}
