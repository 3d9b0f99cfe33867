/*
 * Logs in against the server and keeps the last login fields in a local SQLite keypair table.
 * login sends the account, a double-hashed password and the stored auth code, and on success it
 * records the token and user name in UserInfo. GetLastLoginData and SaveLoginState read and write
 * the same three keys: userName, password and rememberPassword.
 */
using DAO;
using DAO.Model;
using Service.Common;
using Service.Variables;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;

namespace Service.Function
{
    public class LoginService
    {
        public IDictionary<string, object> login(string userName, string pass)
        {
            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("account", userName);
            // Only the double MD5 hex from EncryptP is sent, not the typed password.
            param.Add("password", Utils.Service.EncryptP(pass));
            param.Add("authcode", DaoAccess.Service.getHDS());
            Dictionary<string, object> res = HttpRequest.SendPostRequest("login",param);
            bool status = Utils.Service.GetBooleanFromDictionary(res, "status");
            if (status)
            {
                // The token is read from extra.token; if that is missing, Token is set to null
                // while UserName is still stored.
                UserInfo.Token = Utils.Service.GetStringFromDictionary(Utils.Service.GetDicFromDictionary(res,"extra"),"token");
                UserInfo.UserName = userName;
            }
            // The whole reply is returned so callers can read status and the other fields
            // themselves.
            return res;
        }

        public Dictionary<string,object> GetLastLoginData()
        {
            using (DataSet ds = SQLite.dao.SELECT("keypair",
                "key IN ('userName', 'password','rememberPassword')", new string[] { "key", "value" }))
            {
                Dictionary<string, object> res = new Dictionary<string, object>();
                if (ds != null)
                {
                    foreach (System.Data.DataRow row in ds.Tables[0].Rows)
                    {
                        // Rows come back as key-to-value text, and keys with no row are simply
                        // absent from the result.
                        res.Add(row["key"].ToString(), row["value"].ToString());
                    }
                }
                return res;
            }
        }

        public void SaveLoginState(Dictionary<string,string> state) 
        {
            Dictionary<String, string> p = new Dictionary<String, string>();
            // state must hold userName, password and rememberPassword; a missing key throws,
            // either before or partway through the writes.
            p.Add("value", state["userName"].ToString());
            p.Add("key", "userName");
            // Inserts when no row with this key exists, and otherwise updates that row in place.
            if (!SQLite.dao.CheckExsit("keypair", "key='userName'"))
            {
                SQLite.dao.INSERTONE("keypair", p);
            }
            else {
                SQLite.dao.UPDATEONE("keypair", p, "key='userName'");
            }

            // p is reused, so it is cleared before the next key's pair is added.
            p.Clear();
            p.Add("value", state["password"].ToString());
            p.Add("key", "password");
            if (!SQLite.dao.CheckExsit("keypair", "key='password'"))
            {
                SQLite.dao.INSERTONE("keypair", p);
            }
            else
            {
                SQLite.dao.UPDATEONE("keypair", p, "key='password'");
            }

            p.Clear();
            p.Add("key", "rememberPassword");
            p.Add("value", state["rememberPassword"].ToString());
            if (!SQLite.dao.CheckExsit("keypair", "key='rememberPassword'"))
            {
                SQLite.dao.INSERTONE("keypair", p);
            }
            else
            {
                SQLite.dao.UPDATEONE("keypair", p, "key='rememberPassword'");
            }
        }
    }
}
