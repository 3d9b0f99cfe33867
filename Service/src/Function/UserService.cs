/*
 * Wraps user-account calls to the backend. Each method except getUserDisplayInfo builds a request
 * dictionary, posts it to a named endpoint through DAO.HttpRequest.SendPostRequest and returns the
 * response dictionary. getUserDisplayInfo goes through DaoAccess.Service instead. Passwords pass
 * through Common.Utils.Service.EncryptP before they are put into a request.
 */
using System;
using System.Collections.Generic;
using System.Collections;

using Service.Variables;
using Service.Common;

namespace Service.Function
{
    /// <summary>
    /// 用户操作相关的
    /// </summary>
    public class UserService
    {
        public Dictionary<string, Object> getUserInfo()
        {
            // The request is sent with a null argument dictionary.
            return DAO.HttpRequest.SendPostRequest("privilegeInfo", null);
        }

        public Dictionary<string, Object> getUserDisplayInfo()
        {
            return DaoAccess.Service.getUserInfo();
        }


        /// <summary>
        /// Returns either the server response or, when no password is supplied, a local failure map
        /// with "status" false and "extra" holding a "message".
        /// </summary>
        public IDictionary Register(Dictionary<string, string> info) 
        {
            Dictionary<string, object> mapReturn = null;
            if (!info.ContainsKey("password"))
            {
                mapReturn = new Dictionary<string, object>();

                Dictionary<string, Object> inner = new Dictionary<string, Object>();
                inner.Add("message", "注册用户需要输入密码");

                mapReturn.Add("status", false);
                mapReturn.Add("extra", inner);
            }
            else
            {
                // 加密当前的明文储存的密码
                info["password"] = Common.Utils.Service.EncryptP(info["password"]);
                mapReturn = DAO.HttpRequest.SendPostRequest("register", info);
            }
            return mapReturn;
        }


        public IDictionary updatePass(string passOrigin, string passNew)
        {
            Dictionary<string, string> args = new Dictionary<string, string>();
            // Both the old and the new password are passed through EncryptP before sending.
            args.Add("old", Common.Utils.Service.EncryptP(passOrigin));
            args.Add("new", Common.Utils.Service.EncryptP(passNew));
            return DAO.HttpRequest.SendPostRequest("updatePass", args);
        }


        public IDictionary ForgetPassword(string account, string password, string authcode) 
        {
            Dictionary<string, string> args = new Dictionary<string, string>();
            args.Add("account", account);
            args.Add("passNew", Common.Utils.Service.EncryptP(password));
            // The account and auth code are sent as given; only the new password is encrypted.
            args.Add("authCode", authcode);

            return DAO.HttpRequest.SendPostRequest("forgetPass", args);
        }
    }
}
