using System.Collections.Generic;

namespace DAO.Model
{
    public class UserInfo
    {
        public static string AuthCode { get; set; }
        public static string Token { get; set; }
        public static string UserName { get; set; }
        public static double Balance { get; set; }

        public static Dictionary<string, object> getUserInformation()
        {
            Dictionary<string, object> info = new Dictionary<string, object>();
            info.Add("userName", UserName);
            info.Add("balance", Balance);
            return info;
        }
    }
}
