/*
 * Checks that a password hashed with Argon2 verifies against its own pair and that a different
 * password is refused.
 */
using Core_Details;
using Xunit;

namespace Tests.CSharp
{
    public class CoreDetailsTests
    {
        [Fact]
        public void Argon2_PasswordVerifies_AndAWrongOneIsRefused()
        {
            Encryption.PasswordPair Pair = new Encryption("Secret1", "").Argon2();

            Assert.True(new Encryption(Pair).Argon2_Verify("Secret1"));
            Assert.False(new Encryption(Pair).Argon2_Verify("Secret2"));
        }
    }
}
