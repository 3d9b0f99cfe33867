/*
 * Holds the text, table and picture style names for content under a heading; the constructor sets
 * all three, and since they are private they cannot be read from outside.
 */
using Service;
using Service.Common;

namespace Service.template
{
    public class ContentNode
    {
        private string textStyle { get; set; }
        private string tableStyle { get; set; }
        private string pictureStyle { get; set; }

        public ContentNode(string textStyle, string tableStyle, string pictureStyle)
        {
            this.textStyle = textStyle;
            this.tableStyle = tableStyle;
            this.pictureStyle = pictureStyle;
        }
    }
}
