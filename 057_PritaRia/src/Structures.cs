namespace PritaRia.Structures
{
    /// <summary>A text result, and whether producing it failed.</summary>
    public class StringResult
    {
        public string Result { get; set; }

        public bool Errored { get; set; }
    }
}
