/*
 * Looks up a keyword value held by KeyWords.dao and returns its Base64-decoded text, or an empty
 * string for a null name or a null or empty value.
 */
using DAO.Model;
using Service.Common;

namespace Service.Function
{
    public class GetLocalDataService
    {
        public string getKeyWordByName(string name)
        {
            if (name == null) {
                return "";
            }
            string value = KeyWords.dao.getValue(name);
            if (string.IsNullOrEmpty(value))
            {
                return "";
            }
            return Base64.decode(value);
        }
    }
}
