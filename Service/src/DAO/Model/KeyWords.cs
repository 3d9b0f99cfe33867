using System.Collections.Generic;

namespace DAO.Model
{
    public class KeyWords
    {
        public static KeyWords dao = new KeyWords();
        // Names to Base64 values, as the server sent them.
        private Dictionary<string, object> data = new Dictionary<string, object>();

        public void putData(Dictionary<string, object> keywords)
        {
            data = keywords ?? new Dictionary<string, object>();
        }

        public string getValue(string name)
        {
            object value;
            return data.TryGetValue(name, out value) && value != null ? value.ToString() : null;
        }
    }
}
