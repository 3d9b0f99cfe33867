/*
 * Sends text features to the server's core endpoints and returns the string found at extra.extra
 * in a successful reply, or null when status is false or missing. coreService Base64-encodes each
 * non-empty entry of dn on its own, while coreService2 joins all features first and encodes the
 * joined text once.
 */
using DAO;
using Service.Variables;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Service;
using Service.Common;

namespace Service.Function
{
    public class CoreService
    {
        public string coreService(string[] dn, string dm1, string dm2, int ctsl,
            string csw1, string csw2, string psw1, string psw2, string ssw1, string ssw2, string usw_all)
        {
            StringBuilder bf = new StringBuilder();
            foreach (string n in dn)
            {
                // Empty entries are skipped, so {"a", "", "b"} yields "YQ==@Yg==@", with each
                // encoded piece followed by @.
                if (n.Length > 0)
                {
                    bf.Append(Base64.encode(n) + "@");
                }
            }

            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("dn", bf.ToString());
            param.Add("dm1", dm1);
            param.Add("dm2", dm2);
            // ctsl + "" turns the count into decimal text, since every parameter is sent as a
            // string.
            param.Add("ctsl", ctsl + "");
            param.Add("csw1", csw1);
            param.Add("csw2", csw2);
            param.Add("psw1", psw1);
            param.Add("psw2", psw2);
            param.Add("ssw1", ssw1);
            param.Add("ssw2", ssw2);
            param.Add("usw_all", usw_all);

            Dictionary<string, object> res = DAO.HttpRequest.SendPostRequest("coreService", param);
            if (Utils.Service.GetBooleanFromDictionary(res, "status"))
            {
                // The result text sits at extra.extra; if either layer is missing, the readers
                // return null instead of throwing.
                return Utils.Service.GetStringFromDictionary(
                    Utils.Service.GetDicFromDictionary(res, "extra"), "extra");
            }
            else
            {
                return null;
            }
        }

        public string coreService2(string[] features)
        {
            StringBuilder sb = new StringBuilder();
            foreach (string f in features)
            {
                // Each feature gets a trailing "@@", so {"x","y"} becomes "x@@y@@" before the
                // whole string is encoded.
                sb.Append(f + "@@");
            }

            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("feature", Base64.encode(sb.ToString()));
            Dictionary<string, object> res = DAO.HttpRequest.SendPostRequest("coreService2", param);
            if (Utils.Service.GetBooleanFromDictionary(res, "status"))
            {
                return Utils.Service.GetStringFromDictionary(
                    Utils.Service.GetDicFromDictionary(res, "extra"), "extra");
            }
            else
            {
                return null;
            }
        }

    }
}
