using Constants;
using Xunit;

namespace Constants.Tests
{
    public class EncryptDecryptTests
    {
        [Fact]
        public void EncryptedPasswordDecryptsToItself()
        {
            foreach (var text in new[] { "A", "Secret123", "PASS WORD!" })
            {
                var cipher = EncryptDecrypt.InternalEncrypt(text);
                // Three digits per character, plus the split position and the random key.
                Assert.Equal(3 * (text.Length + 2), cipher.Length);
                Assert.NotEqual(text, cipher);
                Assert.Equal(text, EncryptDecrypt.InternalDecrypt(cipher));
            }
        }

        [Fact]
        public void DecryptSkipsTheKeyAtTheSplitPositionAndSubtractsIt()
        {
            // Split after the first character (001), key 010: "AB" is 075, [key 010], 076.
            Assert.Equal("AB", EncryptDecrypt.InternalDecrypt("001075010076"));
            // Split at the end: the key is the last group.
            Assert.Equal("AB", EncryptDecrypt.InternalDecrypt("002067068002"));
        }
    }
}
