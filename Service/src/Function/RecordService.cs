/*
 * Uploads the statistics of one document to the server and reads back the recent-records text held
 * locally.
 */
using Service.Common;
using Service.Variables;
using System.Collections.Generic;

namespace Service.Function
{
    public class RecordService
    {
        public static bool uploadRecord(string name,int type,int charCount,int chineseCount,int  pageCount,int floatImgCount,int insertImgCount,
                                        float fontSize,string firstParagraph,int tableCount) {
            Dictionary<string, string> param = new Dictionary<string, string>();
            param.Add("name", name);
            // Numbers go out as their default string forms, for example fontSize 10.5f becomes
            // "10.5" under a culture that uses a dot, and chineseCount is sent under the name
            // wordCount.
            param.Add("type",type+"");
            param.Add("charCount", charCount + "");
            param.Add("wordCount", chineseCount + "");
            param.Add("pageCount", pageCount + "");
            param.Add("floatImgCount", floatImgCount + "");
            param.Add("insertImgCount", insertImgCount + "");
            param.Add("fontSize", fontSize + "");
            param.Add("firstParagraph", firstParagraph);
            param.Add("tableCount", tableCount + "");

            Dictionary<string, object> res = DAO.HttpRequest.SendPostRequest("upLoadRecord", param);
            // Returns true only when the reply's status reads as true; a missing or unreadable
            // status maps to false.
            if (Utils.Service.GetBooleanFromDictionary(res, "status"))
            {
                return true;
            }
            else {
                return false;
            }
        }

        public string RecentRecords() {
            return DaoAccess.Service.Records();
        }
    }
}
