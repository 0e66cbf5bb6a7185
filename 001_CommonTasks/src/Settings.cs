using System;
using System.Collections.Generic;
using System.IO;

namespace Common_Tasks
{
    /// <summary>
    /// This machine's user settings that the screens read: the label printer to use and whether
    /// the screens run in tablet (touch) mode. They are kept as Name=Value lines in Settings.txt
    /// under the user's local application data folder; each assignment saves the file.
    /// </summary>
    public class Settings
    {
        private static Dictionary<string, string> Values;

        /// <summary>
        /// Name or address of the label printer this machine prints to (the screens print to its
        /// port 9100). Empty when none is chosen.
        /// </summary>
        public static string PreferredLabelPrinter
        {
            get { return Read("PreferredLabelPrinter"); }
            set { Write("PreferredLabelPrinter", value); }
        }

        /// <summary>
        /// Screens enlarge their controls for a touch screen (TabletMode.ResizeControls).
        /// </summary>
        public static bool TabletMode
        {
            get { return ReadBoolean("TabletMode"); }
            set { Write("TabletMode", value.ToString()); }
        }

        /// <summary>
        /// Pallet labels that would go to the database's consignment pallet label printer
        /// (setting "Consignment_Pallet_Label_Printer_Address") go to PreferredLabelPrinter.
        /// </summary>
        public static bool OverrideConsignmentPrinter
        {
            get { return ReadBoolean("OverrideConsignmentPrinter"); }
            set { Write("OverrideConsignmentPrinter", value.ToString()); }
        }

        /// <summary>
        /// Production touchscreen pallet labels go to PreferredLabelPrinter instead of the
        /// production line's printer.
        /// </summary>
        public static bool OverrideProductionPrinter
        {
            get { return ReadBoolean("OverrideProductionPrinter"); }
            set { Write("OverrideProductionPrinter", value.ToString()); }
        }

        /// <summary>
        /// The settings file of the current user on this machine.
        /// </summary>
        public static string FileName
        {
            get
            {
                return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Common_Tasks", "Settings.txt");
            }
        }

        private static string Read(string Name)
        {
            lock (typeof(Settings))
            {
                Load();
                string Value;
                return Values.TryGetValue(Name, out Value) ? Value : string.Empty;
            }
        }

        private static bool ReadBoolean(string Name)
        {
            bool Value;
            return bool.TryParse(Read(Name), out Value) && Value;
        }

        private static void Write(string Name, string Value)
        {
            lock (typeof(Settings))
            {
                Load();
                Values[Name] = (Value ?? string.Empty).Replace("\r", string.Empty).Replace("\n", string.Empty);

                Directory.CreateDirectory(Path.GetDirectoryName(FileName));
                List<string> Lines = new List<string>();
                foreach (KeyValuePair<string, string> Item in Values)
                    Lines.Add(Item.Key + "=" + Item.Value);
                File.WriteAllLines(FileName, Lines);
            }
        }

        private static void Load()
        {
            if (Values != null) return;

            Values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (!File.Exists(FileName)) return;

            foreach (string Line in File.ReadAllLines(FileName))
            {
                int Split = Line.IndexOf('=');
                if (Split > 0) Values[Line.Substring(0, Split).Trim()] = Line.Substring(Split + 1);
            }
        }
    }
}
