/*
 * Parses template XML rooted at a "document" element into a tree of Node objects. The nodes are
 * linked by sub (first child), brother (next sibling) and father. readXml loads the string, then
 * loadNodes walks the child elements depth-first. Content and comment children are skipped. A
 * "head" child becomes a HeadNode stored on its parent Node rather than a node in the tree.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using Word = Microsoft.Office.Interop.Word;
using Office = Microsoft.Office.Interop.Word;

namespace Service.template
{
    class ParseXML
    {
        private static Dictionary<string, List<XmlNode>> list = new Dictionary<string, List<XmlNode>>();

        // document是目前文档中最外层的一个节点
        // 目前是在递归的加载所有节点
        public static void readXml(String xmlString)
        {
            // 读取xml文档，解析出相应的节点
            XmlDocument xmlDoc = new XmlDocument();
            // With a null resolver, external DTDs and entities are not fetched while loading.
            xmlDoc.XmlResolver = null;
            xmlDoc.LoadXml(xmlString);
            // 解析获取document节点
            XmlNode document = xmlDoc.SelectSingleNode("document");
            // document内容为空则结束
            if (document == null)
            {
                return;
            }
            Node root = new Node();
            root.style = "document";
            loadNodes(root, document);
        }

        private static void loadNodes(Node document, XmlNode root)
        {
            // Comment nodes end the recursion at once and get no Node.
            if (root.NodeType.Equals(XmlNodeType.Comment)) // 检测属性是否为注释
            {
                return;
            }

            XmlNodeList info = root.ChildNodes; // 获取当前节点的所有子节点
            Node previous = null;

            // 加载其他节点
            foreach (XmlNode node in info)
            {
                // Any name not listed below, including "#text" for text content, takes the default
                // branch and becomes a Node.
                string style = node.Name; // 获取当前子节点的名称
                switch (style)
                {
                    case "content":
                        // 这里什么都不要做，目前无用
                        break;
                    case "#comment":
                        // 跳过注释不管他
                        break;
                    case "head":
                        document.head = makeHeadNode(node);
                        break;
                    default:
                        Console.Write(style);
                        Node myNode = new Node();
                        myNode.style = style;
                        // Only the first child is set as document.sub and gets its father; later
                        // siblings are reached through brother links. For children a, b and c:
                        // document.sub = a, a.father = document, a.brother = b and b.brother = c.
                        if (previous != null)
                        {
                            previous.brother = myNode;
                        }
                        else
                        {
                            myNode.father = document;
                            document.sub = myNode;
                        }

                        // The recursion runs before previous moves on, so each child's whole
                        // subtree is built before its next sibling.
                        loadNodes(myNode, node);
                        previous = myNode;
                        break;
                }

            }
        }

        /// <summary>
        /// Reads the optional get/regular, get/maxlength and set/style children. Missing ones leave
        /// the HeadNode fields unset.
        /// </summary>
        private static HeadNode makeHeadNode(XmlNode node)
        {
            HeadNode headNode = new HeadNode();
            XmlNode destNode = null;
            XmlNode get = node.SelectSingleNode("get");
            if (get != null)
            {
                destNode = get.SelectSingleNode("regular");
                if (destNode != null)
                {
                    headNode.setRegular(destNode.InnerText);
                    destNode = null;
                }
                destNode = get.SelectSingleNode("maxlength");
                if (destNode != null)
                {
                    // int.Parse throws FormatException if the maxlength text is not an integer.
                    headNode.max = int.Parse(destNode.InnerText);
                    destNode = null;
                }
            }
            XmlNode set = node.SelectSingleNode("set");
            if (set != null)
            {

                destNode = set.SelectSingleNode("style");
                if (destNode != null)
                {
                    headNode.setStyle(destNode.InnerText);
                    destNode = null;
                }
            }

            return headNode;
        }

    }
}
