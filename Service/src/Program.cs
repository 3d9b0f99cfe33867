/*
 * Entry point: decodes the template file at a fixed share path and passes the resulting XML text
 * to ParseXML.readXml.
 */
using Service.Common;
using DAO;
using DAO.template;
using Service.template;

namespace Service
{
    class Program
    {
        static void Main(string[] args)
        {
            ParseXML.readXml(DecodeTemplate.decodeFile("\\\\VBOXSVR\\workspace\\template.xml"));
        }
    }
}
