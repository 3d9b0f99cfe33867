/*
 * Plain data holder for a template's name and four keyword strings; Name is backed by a private
 * field, while each keyword property stores its own value.
 */
namespace Service.Variables
{
    public class Template
    {

        private string name;

        private string tBZhKeyword;
        private string tBEnKeyword;
        private string numZhKeyword;
        private string numEnKeyword;
        public string Name {
            get { return name; }
            set { name = value; }
        }

        public string TBZhKeyword { get; set; }
        public string TBEnKeyword { get; set; }
        public string NumZhKeyword { get; set; }
        public string NumEnKeyword { get; set; }

        public static string decodeTemplate() { return null; }

    }
}
