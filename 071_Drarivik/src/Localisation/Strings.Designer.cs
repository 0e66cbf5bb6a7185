namespace Drarivik.Localisation
{
    /// <summary>Strongly-typed access to Drarivik.Localisation.Strings.resx.</summary>
    internal class Strings
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("Drarivik.Localisation.Strings", typeof(Strings).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture { get; set; }

        internal static string Packing => ResourceManager.GetString("Packing", Culture);
    }
}
