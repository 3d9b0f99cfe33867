/*
 * Provides an uppercase hex MD5 helper and tolerant readers that pull typed values out of
 * string-keyed dictionaries such as server replies. Each reader returns a default (0, false or
 * null) when the dictionary or key is null, and it catches any lookup or conversion failure, logs
 * it and returns that default, so callers can chain the readers without checks.
 */
using Newtonsoft.Json.Linq;
using Service.Common;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;

namespace Service.Common
{
    public class Utils
    {
        /// <summary>
        /// Single shared instance that the service classes call through as Utils.Service.
        /// </summary>
        public static Utils Service = new Utils();
        public string GetHash(string source)
        {
            MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider();
            string pwd = BitConverter.ToString(md5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(source))); //加密Byte[]类型数组   
            // BitConverter gives pairs like "0A-1F-..."; removing the dashes and uppercasing
            // leaves 32 hex characters for the 16-byte digest.
            pwd = pwd.Replace("-", "").ToUpper();
            return pwd;
        }

        public string EncryptP(string source) {
            // Hashes twice: the second MD5 runs over the 32-character uppercase hex text of the
            // first, not over its raw bytes.
            return GetHash(GetHash(source));
        }

        public double GetDoubleFromDictionary(IDictionary<string,object> dic, string key) {
            double res = 0;

            if (dic != null && key != null) {
                try
                {
                    // A missing key throws KeyNotFoundException when dic is a Dictionary; that
                    // case and a failed conversion such as "abc" both end in the catch and give 0.
                    res = Convert.ToDouble(dic[key]);
                }
                catch (Exception e) {
                    res = 0;
                    Logger.getLogger().Error("try get double from dictionary error:" + e.Message);
                }
            }

            return res;
        }
        public bool GetBooleanFromDictionary(IDictionary<string, object> dic, string key)
        {
            bool res = false;

            if (dic != null && key != null)
            {
                try
                {
                    res = Convert.ToBoolean(dic[key]);
                }
                catch (Exception e)
                {
                    res = false;
                    Logger.getLogger().Error("try get double from dictionary error:" + e.Message);
                }
            }

            return res;
        }
        public Dictionary<string,object> GetDicFromDictionary(IDictionary<string, object> dic, string key)
        {
            Dictionary<string, object> res = null;

            if (dic != null && key != null)
            {
                // With a non-null dictionary and key the result starts empty, so a value that is
                // neither IDictionary nor JObject gives back an empty dictionary rather than null.
                res = new Dictionary<string, object>();
                try
                {
                    if (dic[key] is IDictionary)
                    {
                        Dictionary<string, object> tmp = dic[key] as Dictionary<string, object>;
                        foreach (string k in tmp.Keys)
                        {
                            // Entries are copied into res, so later changes to res do not touch
                            // the source dictionary.
                            res.Add(k, tmp[k]);
                        }
                    }
                    else if (dic[key] is JObject) {
                        JObject tmp = dic[key] as JObject;
                        foreach (JProperty pp in tmp.Properties()) {
                            res.Add(pp.Name, pp.Value);
                        }
                    }

                }
                catch (Exception e)
                {
                    res = null;
                    Logger.getLogger().Error("try get object from dictionary error:" + e.Message);
                }
            }

            return res;
        }
        public List<object> GetListFromDictionary(IDictionary<string, object> dic, string key)
        {
            List<object> res = null;

            if (dic != null && key != null)
            {
                res = new List<object>();
                try
                {
                    // Only a JArray value is read; any other value leaves array null, the loop
                    // throws and the method returns null, and the same happens if an element is
                    // not a JObject.
                    JArray array = dic[key] as JArray;
                    foreach (JObject tmp in array) {
                        res.Add(tmp);
                    }

                }
                catch (Exception e)
                {
                    res = null;
                    Logger.getLogger().Error("try get object from dictionary error:" + e.Message);
                }
            }

            return res;
        }
        public string GetStringFromDictionary(IDictionary<string, object> dic, string key)
        {
            string res = null;

            if (dic != null && key != null)
            {
                try
                {
                    // ToString on a JValue gives the raw text without JSON quotes; a null value
                    // throws here and the method returns null.
                    res = dic[key].ToString();
                }
                catch (Exception e)
                {
                    res = null;
                    Logger.getLogger().Error("try get string from dictionary error:"+e.Message);
                }
            }

            return res;
        }


    }
}
