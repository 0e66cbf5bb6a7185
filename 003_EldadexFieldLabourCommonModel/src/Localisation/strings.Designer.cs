namespace Eldadex.Field.Labour.Common.Model.Localisation
{
    /// <summary>Strongly-typed access to Eldadex.Field.Labour.Common.Model.Localisation.strings.resx.</summary>
    public class strings
    {
        private static global::System.Resources.ResourceManager resourceMan;

        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("Eldadex.Field.Labour.Common.Model.Localisation.strings", typeof(strings).Assembly);
                return resourceMan;
            }
        }

        public static global::System.Globalization.CultureInfo Culture { get; set; }

        public static string ErrorMessageBase => ResourceManager.GetString("ErrorMessageBase", Culture);

        public static string SQLError_Duplicate => ResourceManager.GetString("SQLError_Duplicate", Culture);

        public static string DefaultErrorMessage => ResourceManager.GetString("DefaultErrorMessage", Culture);
    }
}
