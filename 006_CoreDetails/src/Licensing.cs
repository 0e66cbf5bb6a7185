/*
 * Checks a license key by recomputing it: the key is an MD5 hash, computed through Encryption, of
 * the application name, module name, version, expiry date and licensee joined without separators.
 * IsValid compares the entered LicenseKey with the instance GenerateLicenseKey and records the
 * outcome in StatusDescription. The static overloads compute the same kind of key from explicit
 * arguments, and one of them leaves out the expiry date. Each generator builds a helper Licensing
 * with the internal module name and passes it to Encryption as its second argument.
 */
using System;
using System.Data.SqlClient;

namespace Core_Details
{
    public class Licensing
    {


        protected string strApplicaiotnName;
        /// <summary>
        /// While unset, it falls back to the assembly-qualified name of Licensing, which includes
        /// the assembly's name and version, so keys generated without setting it depend on those.
        /// </summary>
        public string ApplicationName
        {
            get
            {
                if (this.strApplicaiotnName == null)
                {

                    return typeof(Licensing).AssemblyQualifiedName;
                }
                else
                {
                    return this.strApplicaiotnName;
                }
            }
            set
            {
                this.strApplicaiotnName = value;
            }
        }

        public string LicenseKey;
        public DateTime ExpiryDate;
        public string LicensedTo;
        public string ModuleName;


        protected string _StatusDescription;
        public string StatusDescription
        {
            get
            {
                return this._StatusDescription;
            }
        }



        /// <summary>
        /// Fixed at 1 and part of every key built from an instance.
        /// </summary>
        public int Version
        {
            get
            {
                return 1;
            }
        }

        /// <summary>
        /// Reading this property also sets StatusDescription. The internal module name skips the
        /// comparison. Otherwise an empty key fails, and a null key throws, which is rethrown with
        /// a failure prefix. The entered key is trimmed and upper-cased, while the generated key is
        /// only upper-cased.
        /// </summary>
        public Boolean IsValid
        {
            get
            {
                Boolean Status = false;


                try
                {
                    if (this.ModuleName != "LICENSE_GENERATOR_INTERNAL")
                    {
                        if (LicenseKey.Length == 0)
                        {
                            _StatusDescription = "The License Key was not provided";
                            Status = false;
                        }
                        else
                        {
                            if (LicenseKey.ToString().ToUpper().Trim() == GenerateLicenseKey().ToString().ToUpper())
                            {
                                _StatusDescription = "License Valid";
                                Status = true;
                            }
                            else
                            {
                                _StatusDescription = "The license data is invalid, please check the license has been entered correctly";
                                Status = false;
                            }

                        }
                    }
                    else
                    {
                        _StatusDescription = "License Valid - Internal Bypass in place";
                        Status = true;
                    }

                }
                catch (Exception e)
                {
                    throw new Exception(string.Format("The license failed.{0}{0}Reason: {1}", Environment.NewLine, e.Message));


                }
                return Status;

            }
        }

        /// <summary>
        /// In the dd/MM/yyyy format, / stands for the current culture's date separator, so the same
        /// inputs can give different keys under different cultures.
        /// </summary>
        public string GenerateLicenseKey()
        {
            Encryption EmailMD5 = null;

            string LicenseKey = null;
            Licensing Lic = new Licensing();

            try
            {
                Lic.LicensedTo = "Sample Software Limited";
                Lic.ModuleName = "LICENSE_GENERATOR_INTERNAL";
                Lic.ApplicationName = "Core Details";

                EmailMD5 = new Encryption(string.Format("{0}{1}{2}{3}{4}",
                        this.ApplicationName,
                        this.ModuleName,
                        this.Version, 
                        Convert.ToDateTime(this.ExpiryDate).ToString("dd/MM/yyyy"), 
                        this.LicensedTo), Lic);


                LicenseKey = EmailMD5.MD5();
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}", e.Message, " (Licensing.GenerateLicenseKey)"));
            }

            return LicenseKey;

        }

        /// <summary>
        /// The static form of the instance generator. To reproduce a key that IsValid accepts, it
        /// must receive the same values and run under the same culture.
        /// </summary>
        public static string GenerateLicenseKey(string ApplicationName, string ModuleName, int Version, DateTime ExpiryDate, string LicensedTo)
        {
            Encryption EmailMD5 = null;

            string LicenseKey = null;
            Licensing Lic = new Licensing();


            try
            {
                Lic.LicensedTo = "Sample Software Limited";
                Lic.ModuleName = "LICENSE_GENERATOR_INTERNAL";
                Lic.ApplicationName = "Core Details";
                EmailMD5 = new Encryption(string.Format("{0}{1}{2}{3}{4}",
                            ApplicationName, ModuleName, Version, ExpiryDate.ToString("dd/MM/yyyy"), LicensedTo), Lic);
                LicenseKey = EmailMD5.MD5();
            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}", e.Message, " {Licensing.GenerateLicenseKey(String, String, Int32, Date, Stirng)}"));
            }

            return LicenseKey;

        }

        /// <summary>
        /// Hashes the same parts without any expiry date, whereas the key compared by IsValid
        /// always includes one.
        /// </summary>
        public static string GenerateLicenseKey(string ApplicationName, string ModuleName, int Version, string LicensedTo)
        {
            Encryption EmailMD5 = null;

            string LicenseKey = null;
            Licensing Lic = new Licensing();
            try
            {
                Lic.LicensedTo = "Sample Software Limited";
                Lic.ModuleName = "LICENSE_GENERATOR_INTERNAL";
                Lic.ApplicationName = "Core Details";
                EmailMD5 = new Encryption(string.Format("{0}{1}{2}{3}",
                                      ApplicationName, ModuleName, Version, LicensedTo), Lic);
                LicenseKey = EmailMD5.MD5();

            }
            catch (Exception e)
            {
                throw new Exception(string.Format("{0}{1}", e.Message, " {Licensing.GenerateLicenseKey(String, String, Int32, Stirng)}"));
            }

            return LicenseKey;

        }



    }
}
