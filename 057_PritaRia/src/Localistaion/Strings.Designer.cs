namespace PritaRia.Localistaion
{
    /// <summary>Strongly-typed access to PritaRia.Localistaion.Strings.resx.</summary>
    public class Strings
    {
        private static global::System.Resources.ResourceManager resourceMan;

        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("PritaRia.Localistaion.Strings", typeof(Strings).Assembly);
                return resourceMan;
            }
        }

        public static global::System.Globalization.CultureInfo Culture { get; set; }

        public static string AccessCodesIncorrect => ResourceManager.GetString("AccessCodesIncorrect", Culture);

        public static string Access_Denied => ResourceManager.GetString("Access_Denied", Culture);

        public static string Despatch_Invalid => ResourceManager.GetString("Despatch_Invalid", Culture);

        public static string Despatch_Pallet_Invalid => ResourceManager.GetString("Despatch_Pallet_Invalid", Culture);

        public static string Error_Message => ResourceManager.GetString("Error_Message", Culture);

        public static string ExceededLicensedProductionLines => ResourceManager.GetString("ExceededLicensedProductionLines", Culture);

        public static string Graded => ResourceManager.GetString("Graded", Culture);

        public static string Invalid_Licensed_Message => ResourceManager.GetString("Invalid_Licensed_Message", Culture);

        public static string Invalid_Start_Up => ResourceManager.GetString("Invalid_Start_Up", Culture);

        public static string LicenseMessage_Title => ResourceManager.GetString("LicenseMessage_Title", Culture);

        public static string Missing_Licensed_Message => ResourceManager.GetString("Missing_Licensed_Message", Culture);

        public static string Multiple_Weeks_Incorrectly_Selected => ResourceManager.GetString("Multiple_Weeks_Incorrectly_Selected", Culture);

        public static string Not_Licensed_Module_Message => ResourceManager.GetString("Not_Licensed_Module_Message", Culture);

        public static string WebServiceError => ResourceManager.GetString("WebServiceError", Culture);
    }
}
