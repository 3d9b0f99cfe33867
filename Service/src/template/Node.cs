/*
 * Tree node with links named father, sub and brother, plus a style string and its HeadNode and
 * ContentNode.
 */
using Service;
using Service.Common;

namespace Service.template
{
    class Node
    {
        public Node father { get; set; }
        public Node sub { get; set; }
        public Node brother { get; set; }
        public string style { get; set; }
        public HeadNode head { get; set; }
        public ContentNode content { get; set; }

    }
}
