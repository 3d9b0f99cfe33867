using Newtonsoft.Json.Linq;
using Service.Common;
using Service.Function;
using Service.template;
using Service.Variables;
using Service.word;
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Security.Cryptography;
using System.Xml;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Service.Tests
{
    public class LocalTests
    {
        // Program reads \\VBOXSVR\workspace\template.xml, which MONO_IOMAP=all maps here.
        private static string RunService(string template)
        {
            Directory.CreateDirectory("/VBOXSVR/workspace");
            File.WriteAllText("/VBOXSVR/workspace/template.xml", template);
            ProcessStartInfo start = new ProcessStartInfo("mono", "\"" + typeof(Utils).Assembly.Location + "\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
            };
            start.EnvironmentVariables["MONO_IOMAP"] = "all";
            using (Process process = Process.Start(start))
            {
                string output = process.StandardOutput.ReadToEnd();
                process.WaitForExit();
                Assert.Equal(0, process.ExitCode);
                return output;
            }
        }

        [Fact]
        public void StartPrintsTheNodeNamesOfTheTemplate()
        {
            string sample = File.ReadAllText(Path.Combine(Paths.Root, "Service", "template.xml"));
            Assert.Equal("chaptersectionparagraph#textappendix", RunService(sample));
            // A byte-order mark is honoured; head, content and comments print nothing.
            Assert.Equal("partbody#text", RunService("\uFEFF<document><head><get/></head><part><content/><!-- c --><body>t</body></part></document>"));
            Assert.Equal("", RunService("<other><part/></other>"));
        }

        [Fact]
        public void LoginStateIsRememberedAndUpdated()
        {
            File.Delete("test.db3");
            LoginService service = new LoginService();
            service.SaveLoginState(new Dictionary<string, string> { { "userName", "张三" }, { "password", "p'1" }, { "rememberPassword", "True" } });
            service.SaveLoginState(new Dictionary<string, string> { { "userName", "李四" }, { "password", "p'2" }, { "rememberPassword", "False" } });
            Dictionary<string, object> last = service.GetLastLoginData();
            Assert.Equal(3, last.Count);
            Assert.Equal("李四", last["userName"]);
            Assert.Equal("p'2", last["password"]);
            Assert.Equal("False", last["rememberPassword"]);
        }

        [Fact]
        public void RsaKeysAndEncryption()
        {
            Dictionary<string, string> pair = RSA_.createKeyPair();
            Assert.DoesNotContain("<D>", pair["PUBLIC"]);
            Assert.Contains("<D>", pair["PRIVATE"]);
            string first = RSA_.RSAEncrypt("这是一行没有任何意义的文字");
            Assert.Equal(128, Convert.FromBase64String(first).Length);
            Assert.NotEqual(first, RSA_.RSAEncrypt("这是一行没有任何意义的文字"));
            Assert.Equal(128, Convert.FromBase64String(RSA_.RSAEncrypt(new string('字', 39))).Length);
            Assert.ThrowsAny<CryptographicException>(() => RSA_.RSAEncrypt(new string('a', 118)));
        }

        [Fact]
        public void HashingIsMd5TwiceInUpperCaseHex()
        {
            Assert.Equal("E10ADC3949BA59ABBE56E057F20F883E", Utils.Service.GetHash("123456"));
            Assert.Equal("F59BD65F7EDAFB087A81D4DCA06C4910", Utils.Service.EncryptP("123456"));
        }

        [Fact]
        public void DictionaryGettersReadJsonAndFallBackToDefaults()
        {
            JObject reply = JObject.Parse("{status: true, extra: {balance: 2.5, records: [{name: 'a'}, {name: 'b'}]}}");
            Dictionary<string, object> res = reply.ToObject<Dictionary<string, object>>();
            Dictionary<string, object> extra = Utils.Service.GetDicFromDictionary(res, "extra");
            Assert.True(Utils.Service.GetBooleanFromDictionary(res, "status"));
            Assert.Equal(2.5, Utils.Service.GetDoubleFromDictionary(extra, "balance"));
            Assert.Equal(2, Utils.Service.GetListFromDictionary(extra, "records").Count);
            Assert.Equal("2.5", Utils.Service.GetStringFromDictionary(extra, "balance"));
            Dictionary<string, object> plain = new Dictionary<string, object> { { "inner", new Dictionary<string, object> { { "k", 1 } } } };
            Assert.Equal(1, Utils.Service.GetDicFromDictionary(plain, "inner")["k"]);

            Assert.Equal(0, Utils.Service.GetDoubleFromDictionary(extra, "missing"));
            Assert.False(Utils.Service.GetBooleanFromDictionary(extra, "missing"));
            Assert.Null(Utils.Service.GetStringFromDictionary(extra, "missing"));
            Assert.Null(Utils.Service.GetDicFromDictionary(extra, "missing"));
            Assert.Null(Utils.Service.GetListFromDictionary(extra, "missing"));
            Assert.Null(Utils.Service.GetDicFromDictionary(null, "extra"));
        }

        [Fact]
        public void TemplatesAreFoundByNameAndListed()
        {
            // A new application domain holds GlobalSettings as a start leaves it, with no template yet.
            AppDomain fresh = AppDomain.CreateDomain("fresh", null, AppDomain.CurrentDomain.SetupInformation);
            try
            {
                fresh.DoCallBack(LookUpBeforeAnyTemplate);
            }
            finally
            {
                AppDomain.Unload(fresh);
            }
            GlobalSettings.Templates = new Template { Name = "公文", TBZhKeyword = "图", TBEnKeyword = "Fig", NumZhKeyword = "第", NumEnKeyword = "No" };
            GlobalSettings.Templates = new Template { Name = "论文", TBZhKeyword = "表", TBEnKeyword = "Tab", NumZhKeyword = "章", NumEnKeyword = "Ch" };
            Assert.Equal("图表英文关键字：Tab|图表中文关键字：表|编号英文关键字：Ch|编号中文关键字：章", GlobalSettings.getTemplateByName("论文"));
            Assert.Null(GlobalSettings.getTemplateByName("无"));
            Assert.Equal("拥有模板:图表英文关键字：Fig|图表中文关键字：图|编号英文关键字：No|编号中文关键字：第；" +
                "图表英文关键字：Tab|图表中文关键字：表|编号英文关键字：Ch|编号中文关键字：章", GlobalSettings.getTemplateOutline());
        }

        private static void LookUpBeforeAnyTemplate()
        {
            Assert.Null(GlobalSettings.getTemplateByName("公文"));
            Assert.StartsWith("拥有模板", GlobalSettings.getTemplateOutline());
        }

        [Fact]
        public void HeadNodeFitsOnPatternAndLength()
        {
            HeadNode head = new HeadNode { min = 3, max = 6 };
            head.setRegular("^第 [一二三]+ 章");
            Assert.True(head.fit("第一章"));
            Assert.True(head.fit("第二章 总则"));
            Assert.False(head.fit("第二章 总则总则"));
            Assert.False(head.fit("总则"));
            Assert.False(head.fit("附录一章"));

            // The sample template's head: its get and set sections fill the HeadNode.
            XmlDocument sample = new XmlDocument();
            sample.Load(Path.Combine(Paths.Root, "Service", "template.xml"));
            HeadNode read = (HeadNode)typeof(Utils).Assembly.GetType("Service.template.ParseXML")
                .GetMethod("makeHeadNode", BindingFlags.NonPublic | BindingFlags.Static)
                .Invoke(null, new object[] { sample.SelectSingleNode("document/head") });
            Assert.Equal(30, read.max);
            Assert.Equal("标题1", read.getStyle());
            Assert.True(read.fit("第三章 附则"));
            Assert.False(read.fit("附则"));
        }

        [Fact]
        public void WordVersionComesFromTheRegistry()
        {
            Assert.Equal("no word", WordCommon.judgeWordVersion());
            Registry.LocalMachine.CreateSubKey(@"Software\Microsoft\Office\15.0\Word\InstallRoot").Close();
            try
            {
                Assert.Equal("15", WordCommon.judgeWordVersion());
            }
            finally
            {
                Registry.LocalMachine.DeleteSubKeyTree(@"Software\Microsoft\Office\15.0");
            }
        }
    }

    internal static class Paths
    {
        // The checkout's root: the folder above this test's build output that holds stubs/.
        public static readonly string Root = Find(AppDomain.CurrentDomain.BaseDirectory);

        private static string Find(string dir)
        {
            return Directory.Exists(Path.Combine(dir, "stubs")) ? dir : Find(Path.GetDirectoryName(dir.TrimEnd('/')));
        }
    }
}
