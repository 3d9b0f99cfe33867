/*
 * Detects which Word release is installed by probing HKEY_LOCAL_MACHINE for an InstallRoot key
 * under each Office version number. judgeWordVersion tries 15.0, then 12.0, then 11.0, and returns
 * the major number of the first one found, or "no word" if none is found.
 */
using log4net;
using Microsoft.Win32;
using System;

namespace Service.word
{
    public class WordCommon
    {
        public static string judgeWordVersion()
        {
            RegistryKey machineKey = Registry.LocalMachine;

            //判断 Office 2013 
            if (WordCommon.IsInstallWordByVersion("15.0", machineKey))
            {
                return "15";
            }
            //判断 Office 2007 
            else if (WordCommon.IsInstallWordByVersion("12.0", machineKey))
            {
                return "12";
            }
            //判断 Office 2003 
            else if (WordCommon.IsInstallWordByVersion("11.0", machineKey))
            {
                return "11";
            }
            else
            {
                return "no word";
            }
        }
        /// <summary>
        /// 判断当前系统中是否安装了Word软件
        /// </summary>
        /// <param name="strVersion">Office的语言版本号（例如 Office 2003 的版本号是 11.0）</param>
        /// <param name="machineKey">注册表中 HKEY_LOCAL_MACHINE 的标识</param>
        /// <returns>已安装返回true，未安装返回false</returns>
        private static bool IsInstallWordByVersion(string strVersion, RegistryKey machineKey)
        {
            try
            {
                // For 15.0 the path is Software\Microsoft\Office\15.0\Word\InstallRoot; a missing
                // key returns null rather than throwing.
                RegistryKey officeKey = machineKey.OpenSubKey("Software\\Microsoft\\Office\\" + strVersion + "\\Word\\InstallRoot");
                if (officeKey == null)
                {
                    return false;
                }
                // The key is opened only to test whether it exists, so it is closed at once.
                officeKey.Close();
                return true;
            }
            catch (Exception ex)
            {
                // Any registry error, such as denied access, counts as not installed.
                return false;
            }
        }
    }
}
