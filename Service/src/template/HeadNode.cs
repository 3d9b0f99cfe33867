/*
 * Decides whether a piece of text counts as a heading: fit requires the regex to match and the
 * length to lie within min..max inclusive, and the style string is stored alongside.
 */
using System.Text.RegularExpressions;
using Service;
using Service.Common;

namespace Service.template
{
    public class HeadNode
    {
        public Regex regular { get; set; }

        public int min { get; set; }
        public int max {get;set;}

        private string style { get; set; }


        public void setRegular(string regular) {
                    
            // IgnorePatternWhitespace drops spaces from the pattern, so a literal space must be
            // escaped; setRegular has to run before fit, which throws on a null regex.
            this.regular = new Regex(regular ,
                RegexOptions.IgnoreCase | RegexOptions.Multiline |
                RegexOptions.Compiled | RegexOptions.IgnorePatternWhitespace);
        
        }

        public bool fit(string content) {
            if (regular.IsMatch(content) && content.Length <= max && content.Length >= min)
            {
                return true;
            }
            else {
                return false;
            }
        }


        public string getStyle() { return style; }

        public void setStyle(string style) { this.style = style; }
    }
}
