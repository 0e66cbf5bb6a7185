using System;

namespace PritaRia
{
    /// <summary>
    /// A named template: its value text, display text, an HTML flag and a parameters string.
    /// </summary>
    public class Template
    {
        public string Value { get; set; }

        public Guid ID { get; set; }

        public string Name { get; set; }

        public string DisplayText { get; set; }

        public bool IsHTML { get; set; }

        public string Parameters { get; set; }
    }
}
