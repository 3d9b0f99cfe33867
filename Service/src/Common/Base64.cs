/*
 * Converts strings to and from Base64 text using UTF-8 bytes, so decode(encode(s)) gives back s;
 * decode throws on text that is not valid Base64.
 */
using System;
using System.Text;

namespace Service.Common
{
    public class Base64
    {

        public static string encode(string source)
        {
            byte[] buffer = Encoding.UTF8.GetBytes(source);
            return Convert.ToBase64String(buffer);
        }

        public static string decode(string source)
        {
            byte[] buffer = Convert.FromBase64String(source);
            return Encoding.UTF8.GetString(buffer);
        }
    }
}
