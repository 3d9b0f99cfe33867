using DAO.Model;
using Newtonsoft.Json;
using Service.Common;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Configuration;
using System.Net;
using System.Text;

namespace DAO
{
    public class HttpRequest
    {
        // The back-end server's address, from the program's .config (appSettings "ServerAddress").
        public static string ServerAddress = ConfigurationManager.AppSettings["ServerAddress"];

        public static Dictionary<string, object> SendPostRequest(string action, Dictionary<string, string> args)
        {
            NameValueCollection form = new NameValueCollection();
            if (args != null)
            {
                foreach (KeyValuePair<string, string> pair in args)
                {
                    form.Add(pair.Key, pair.Value);
                }
            }
            if (UserInfo.Token != null)
            {
                form.Add("token", UserInfo.Token);
            }
            try
            {
                using (WebClient client = new WebClient())
                {
                    byte[] reply = client.UploadValues(ServerAddress + action, "POST", form);
                    return JsonConvert.DeserializeObject<Dictionary<string, object>>(Encoding.UTF8.GetString(reply));
                }
            }
            catch (Exception e)
            {
                Logger.getLogger().Error("post to " + action + " failed:" + e.Message);
                return null;
            }
        }
    }
}
