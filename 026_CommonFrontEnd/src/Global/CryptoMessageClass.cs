using System;
using System.IO;
using System.Security.Cryptography;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Decrypts the institution gateway's encrypted replies (and the logged copies of them): AES in
    /// CBC mode with PKCS7 padding, under the key and initial vector that Bolt.ini's [INST] section
    /// gives (MessageKey, MessageIV, base 64).
    /// </summary>
    public static class CryptoMessageClass
    {
        public static byte[] Decrypt(byte[] data)
        {
            string key = MainWindowVM.ParserBoltIni.GetSetting("INST", "MessageKey");
            string iv = MainWindowVM.ParserBoltIni.GetSetting("INST", "MessageIV");
            if (string.IsNullOrEmpty(key) || string.IsNullOrEmpty(iv))
                throw new InvalidOperationException("Bolt.ini [INST] MessageKey and MessageIV are needed to read the institution's encrypted replies.");
            using (Aes aes = Aes.Create())
            {
                aes.Mode = CipherMode.CBC;
                aes.Padding = PaddingMode.PKCS7;
                aes.Key = Convert.FromBase64String(key);
                aes.IV = Convert.FromBase64String(iv);
                using (ICryptoTransform decryptor = aes.CreateDecryptor())
                using (MemoryStream plain = new MemoryStream())
                {
                    using (CryptoStream stream = new CryptoStream(new MemoryStream(data), decryptor, CryptoStreamMode.Read))
                        stream.CopyTo(plain);
                    return plain.ToArray();
                }
            }
        }
    }
}
