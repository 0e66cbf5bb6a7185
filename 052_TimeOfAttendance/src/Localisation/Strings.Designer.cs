//------------------------------------------------------------------------------
// The clocking terminal's texts. PersonFoundStatus(_WithTime) and Clocking_Failed take {0} the status
// (In, Out or Never), {1} its date and time and {2} the person's name.
//------------------------------------------------------------------------------

namespace TimeOfAttendance.Localisation {


    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Strings {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Strings() {
        }

        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("TimeOfAttendance.Localisation.Strings", typeof(Strings).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Admin password.
        /// </summary>
        internal static string AdminPassword {
            get {
                return ResourceManager.GetString("AdminPassword", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to assigned to.
        /// </summary>
        internal static string AssignedTo {
            get {
                return ResourceManager.GetString("AssignedTo", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocked in.
        /// </summary>
        internal static string Clocked_In {
            get {
                return ResourceManager.GetString("Clocked_In", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocked in successfully.
        /// </summary>
        internal static string Clocked_in_Successfully {
            get {
                return ResourceManager.GetString("Clocked_in_Successfully", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocked out successfully.
        /// </summary>
        internal static string Clocked_out_Successfully {
            get {
                return ResourceManager.GetString("Clocked_out_Successfully", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocking not recorded. {0} {1}.
        /// </summary>
        internal static string Clocking_Failed {
            get {
                return ResourceManager.GetString("Clocking_Failed", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Face detected.
        /// </summary>
        internal static string Face_Detected {
            get {
                return ResourceManager.GetString("Face_Detected", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Face not detected.
        /// </summary>
        internal static string Face_Not_Detected {
            get {
                return ResourceManager.GetString("Face_Not_Detected", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocked in.
        /// </summary>
        internal static string In {
            get {
                return ResourceManager.GetString("In", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Never clocked.
        /// </summary>
        internal static string Never {
            get {
                return ResourceManager.GetString("Never", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to Clocked out.
        /// </summary>
        internal static string Out {
            get {
                return ResourceManager.GetString("Out", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to {0}.
        /// </summary>
        internal static string PersonFoundStatus {
            get {
                return ResourceManager.GetString("PersonFoundStatus", resourceCulture);
            }
        }

        /// <summary>
        ///   Looks up a localized string similar to {0} {1}.
        /// </summary>
        internal static string PersonFoundStatus_WithTime {
            get {
                return ResourceManager.GetString("PersonFoundStatus_WithTime", resourceCulture);
            }
        }
    }
}
