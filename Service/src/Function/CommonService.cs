/*
 * Wraps startup and phone auth calls to the server: initApp loads balance, records and keywords
 * into shared state, and the other methods send a single POST and return the parsed reply.
 */
using Service.Common;
using System;
using System.Collections;
using System.Collections.Generic;

namespace Service.Function
{
    public class CommonService
    {
        public bool initApp()
        {
            Dictionary<string,object> res = DAO.HttpRequest.SendPostRequest("clientInitData",null);
            // A false status returns before balance, records or keywords are changed.
            if (!Convert.ToBoolean(res["status"]))
            {
                return false;
            }
            // From here res is the extra object; if extra is absent, the readers below get null,
            // so balance becomes 0 and FillRecords receives null and returns.
            res = Utils.Service.GetDicFromDictionary(res, "extra");
            DAO.Model.UserInfo.Balance = Utils.Service.GetDoubleFromDictionary(res, "balance");
            Variables.DaoAccess.Service.FillRecords(Utils.Service.GetListFromDictionary(res, "records"));

            Dictionary<string, object> keywords = Utils.Service.GetDicFromDictionary(res, "keywords");
            DAO.Model.KeyWords.dao.putData(keywords);
                return true;
        }

        public IDictionary getLatestVersion() {
            return DAO.HttpRequest.SendPostRequest("versionInfo", null);
        }

        public string GetCurrentVersion() { return "1.0.0"; }

        public IDictionary getAuthCode(string phoneNumber) {
            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("phoneNumber", phoneNumber);
            // Both auth-code methods send the phone number the same way and differ only in the
            // endpoint name.
            return DAO.HttpRequest.SendPostRequest("authCode", param);
        }
        public IDictionary getAuthCode2(string phoneNumber)
        {
            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("phoneNumber", phoneNumber);
            return DAO.HttpRequest.SendPostRequest("authCode2", param);
        }
    }
}
