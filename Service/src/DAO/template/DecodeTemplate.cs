using System.IO;
using System.Text;

namespace DAO.template
{
    public class DecodeTemplate
    {
        // Reads the template file as text: UTF-8, or the encoding its byte-order mark names.
        public static string decodeFile(string path)
        {
            return File.ReadAllText(path, Encoding.UTF8);
        }
    }
}
