/*
 * Holds a process-wide list of templates and the SQLite connection string.
 */
using System;
using System.Collections.Generic;

namespace Service.Variables
{
    public class GlobalSettings
    {


        /// <summary>
        /// Assigning to Templates appends rather than replaces, and nothing in this class clears
        /// the list.
        /// </summary>
        private static List<Template> templates = new List<Template>();

        //添加模板
        public static Template Templates { set { templates.Add(value); } }

        //根据名称查询
        public static string getTemplateByName(String name)
        {
            foreach (var obj in templates)
            {
                // Returns the first template whose Name equals name exactly, and null when none
                // matches.
                if (obj.Name.Equals(name))
                {
                    return "图表英文关键字：" + obj.TBEnKeyword + "|图表中文关键字：" + obj.TBZhKeyword +
                        "|编号英文关键字：" + obj.NumEnKeyword + "|编号中文关键字：" + obj.NumZhKeyword;
                }
            }

            return null;
        }
        //查询目录
        public static string getTemplateOutline()
        {
            string res = "拥有模板:";
            foreach (var obj in templates)
            {
                res += "图表英文关键字：" + obj.TBEnKeyword + "|图表中文关键字：" + obj.TBZhKeyword +
                        "|编号英文关键字：" + obj.NumEnKeyword + "|编号中文关键字：" + obj.NumZhKeyword + "；";
            }
            // Drops the last character: the trailing full-width semicolon after the last template,
            // or the colon of the header when the list is empty.
            return res.Remove(res.Length - 1);
        }
        /// <summary>
        /// FailIfMissing=false lets SQLite create test.db3 in the working directory when it does
        /// not exist.
        /// </summary>
        private static String connect_string = "Data Source=test.db3;Pooling=true;FailIfMissing=false";

        public static String getConnetString() { return connect_string; }
    }
}
