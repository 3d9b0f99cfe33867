/*
 * Creates RSA key pairs and encrypts text with a fixed embedded public key. Main then posts an
 * encrypted sample string as the "data" field to the "test" endpoint through
 * DAO.HttpRequest.SendPostRequest. RSAEncrypt does not use keys from createKeyPair; it imports its
 * own modulus and exponent, so its output can only be decrypted with the private key matching that
 * embedded modulus.
 */
using System;
using System.Collections.Generic;
using System.Web;
using Newtonsoft.Json;
using System.Text;
using System.Security.Cryptography;
namespace Service.Common
{
    public class RSA_
    {
        public static Dictionary<string, string> createKeyPair()
        {
            Dictionary<string, string> keyValue = new Dictionary<string, string>();
            // The argument is the key size in bits.
            RSACryptoServiceProvider provider = new RSACryptoServiceProvider(1024);
            // ToXmlString(false) exports only modulus and exponent, while ToXmlString(true) also
            // includes the private parameters, so only the PRIVATE entry can decrypt.
            keyValue.Add("PUBLIC", provider.ToXmlString(false));
            keyValue.Add("PRIVATE", provider.ToXmlString(true));
            return keyValue;
        }

        public static string RSAEncrypt(string content) 
        {
            // 公钥加密
            RSACryptoServiceProvider rsa = new RSACryptoServiceProvider();
            RSAParameters rsaParameter = new RSAParameters();
            // Base64形式
            rsaParameter.Exponent = Convert.FromBase64String("AQAB");  
            rsaParameter.Modulus = Convert.FromBase64String("kNlE3xpW1lh5SwItQWrJG4zhlKt5DeRpmWwwr6hwkibMwYXBwqDeSzdRDndAkexPsoa1uYVWIMXxpuTBBVkFyQ5Jf30pNJ4UVC/ugB4g4XfNoOGqDzQrvr5OWikZoOoX+gDnlWuut+6e9FBQRteRK8NbCnbLE4+O27KgQboksFk=");  
            rsa.ImportParameters(rsaParameter);

            // With false (PKCS#1 v1.5 padding) the UTF-8 bytes must be at least 11 bytes shorter
            // than the modulus or Encrypt throws; Chinese characters take three bytes each in
            // UTF-8.
            byte[] encryptedData = rsa.Encrypt(Encoding.UTF8.GetBytes(content), false);  
            return Convert.ToBase64String(encryptedData);
        }

        public static void Main() 
        {
            createKeyPair();

            Dictionary<string, string> kvPair = new Dictionary<string, string>();
            string plainText = "这是一行没有任何意义的文字，你看完了等于没看";

            kvPair.Add("data", RSAEncrypt(plainText));
            DAO.HttpRequest.SendPostRequest("test", kvPair);
        }
    }
}
