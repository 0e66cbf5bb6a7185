/*
 * Hashes text: MD5 and SHA512 return lowercase hex of the UTF-8 bytes, and Argon2 makes a salted
 * Argon2id pair in Base64. Argon2_Verify hashes a plain password again with the stored salt and
 * compares the result. The two string constructors set the text that gets hashed, and the pair
 * constructor sets what Argon2_Verify checks.
 */
using System;
using System.Security.Cryptography;
using System.Text;
using Konscious.Security.Cryptography;

namespace Core_Details
{
    /// <summary>
    /// Hashes a source text: MD5 and SHA-512 as hex, and Argon2id password pairs (hash and salt in
    /// Base64).
    /// </summary>
    public class Encryption
    {
        public struct PasswordPair
        {
            public string Password { get; set; }
            public string Salt { get; set; }
        }

        private readonly string Source;
        private PasswordPair Pair;

        public Encryption(string Source, string Key)
        {
            // The key is appended, so ("abc", "k") hashes "abck", and the same inputs always give
            // the same digests.
            this.Source = Source + Key;
        }

        public Encryption(string Source, Licensing License)
        {
            // An invalid licence stops construction, with its status text as the message.
            if (!License.IsValid)
                throw new Exception(License.StatusDescription);
            this.Source = Source;
        }

        public Encryption(PasswordPair Pair)
        {
            // Source stays null here, so this constructor only serves Argon2_Verify.
            this.Pair = Pair;
        }

        public string MD5()
        {
            using (var Hash = System.Security.Cryptography.MD5.Create())
                return Hex(Hash.ComputeHash(Encoding.UTF8.GetBytes(Source)));
        }

        public string SHA512()
        {
            using (var Hash = System.Security.Cryptography.SHA512.Create())
                return Hex(Hash.ComputeHash(Encoding.UTF8.GetBytes(Source)));
        }

        public PasswordPair Argon2()
        {
            // Each call draws a fresh 16-byte salt, so one password gives a different pair every
            // time.
            byte[] Salt = new byte[16];
            using (var Random = RandomNumberGenerator.Create())
                Random.GetBytes(Salt);
            return new PasswordPair { Password = Convert.ToBase64String(Argon2Hash(Source, Salt)), Salt = Convert.ToBase64String(Salt) };
        }

        public bool Argon2_Verify(string PlainPassword)
        {
            byte[] Expected = Convert.FromBase64String(Pair.Password);
            byte[] Actual = Argon2Hash(PlainPassword, Convert.FromBase64String(Pair.Salt));
            // A length mismatch is folded into the difference, and every byte is still compared
            // without stopping early.
            int Difference = Expected.Length ^ Actual.Length;
            for (int i = 0; i < Math.Min(Expected.Length, Actual.Length); i++)
                Difference |= Expected[i] ^ Actual[i];
            return Difference == 0;
        }

        private static byte[] Argon2Hash(string Text, byte[] Salt)
        {
            // These settings and the 32-byte output must match those used for stored pairs, or
            // every check fails.
            using (var Argon = new Argon2id(Encoding.UTF8.GetBytes(Text)) { Salt = Salt, DegreeOfParallelism = 2, Iterations = 3, MemorySize = 16384 })
                return Argon.GetBytes(32);
        }

        /// <summary>
        /// Each byte becomes two lowercase digits, so MD5 gives 32 characters and SHA512 gives 128.
        /// </summary>
        private static string Hex(byte[] Bytes)
        {
            var Result = new StringBuilder(Bytes.Length * 2);
            foreach (byte b in Bytes)
                Result.Append(b.ToString("x2"));
            return Result.ToString();
        }
    }
}
