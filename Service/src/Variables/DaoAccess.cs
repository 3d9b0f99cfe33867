/*
 * Shared gateway from the service layer to DAO state: it reads the stored auth code, passes record
 * lists on to Vars, and returns user info and record display text.
 */
using DAO;
using DAO.Model;
using Newtonsoft.Json;
using Service.Common;
using System.Collections.Generic;

namespace Service.Variables
{
    public class DaoAccess
    {
        public static DaoAccess Service = new DaoAccess();
        public string getHDS()
        {
            string authCode = UserInfo.AuthCode;
            // A null AuthCode becomes an empty string, so the login parameter is never null.
            if (authCode == null) {
                authCode = "";
            }
            return authCode;
        }

        public void FillRecords(List<object> data) {
            if (data == null) {
                return;
            }
            Vars.Service.FillRecords(data);
        }

        public string Records() {
            return Vars.Service.RecordsDisplay();
        }

        public Dictionary<string,object> getUserInfo() {
            return UserInfo.getUserInformation();
        }
    }
}
