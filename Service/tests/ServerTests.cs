using DAO;
using DAO.Model;
using Service.Common;
using Service.Function;
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using Newtonsoft.Json.Linq;
using Xunit;

namespace Service.Tests
{
    // Starts the back-end server's stand-in (stubs/server) on a free loopback port and points
    // the client at it.
    public class ServerFixture : IDisposable
    {
        private readonly Process server;
        private readonly BlockingCollection<string> output = new BlockingCollection<string>();

        public ServerFixture()
        {
            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            server = Process.Start(new ProcessStartInfo("python3",
                "\"" + Path.Combine(Paths.Root, "stubs", "server", "server.py") + "\" --port " + port)
            {
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
            });
            server.OutputDataReceived += (sender, e) => { if (e.Data != null) output.Add(e.Data); };
            server.BeginOutputReadLine();
            WaitFor("listening");
            HttpRequest.ServerAddress = "http://127.0.0.1:" + port + "/";
        }

        // The next line the stand-in printed that starts with the given words.
        public string WaitFor(string prefix)
        {
            string line;
            while (output.TryTake(out line, 10000))
            {
                if (line.StartsWith(prefix)) return line;
            }
            throw new TimeoutException("the server printed no " + prefix);
        }

        public void SetBalance(string account, double balance)
        {
            server.StandardInput.WriteLine("balance " + account + " " + balance);
            WaitFor("balance " + account);
        }

        public void Dispose()
        {
            server.Kill();
        }
    }

    public class ServerTests : IClassFixture<ServerFixture>
    {
        private readonly ServerFixture server;
        private readonly string account = "139" + new Random().Next(10000000, 99999999);

        public ServerTests(ServerFixture server)
        {
            this.server = server;
            UserInfo.Token = null;
            UserInfo.UserName = null;
        }

        private static object Extra(IDictionary reply, string key)
        {
            return ((JObject)reply["extra"])[key].ToString();
        }

        private void RegisterAndLogin(string password = "secret")
        {
            IDictionary registered = new UserService().Register(new Dictionary<string, string>
                { { "account", account }, { "password", password }, { "name", "王五" } });
            Assert.Equal(true, registered["status"]);
            Assert.Equal(true, new LoginService().login(account, password)["status"]);
        }

        [Fact]
        public void SignIn()
        {
            new UserService().Register(new Dictionary<string, string> { { "account", account }, { "password", "secret" } });
            Assert.Equal(false, new UserService().Register(new Dictionary<string, string> { { "account", account }, { "password", "x" } })["status"]);

            IDictionary<string, object> refused = new LoginService().login(account, "wrong");
            Assert.Equal(false, refused["status"]);
            Assert.Null(UserInfo.Token);
            Assert.Null(UserInfo.UserName);

            Assert.Equal(true, new LoginService().login(account, "secret")["status"]);
            Assert.Equal(32, UserInfo.Token.Length);
            Assert.Equal(account, UserInfo.UserName);
        }

        [Fact]
        public void StartUpDataAndRecords()
        {
            RegisterAndLogin();
            Assert.True(RecordService.uploadRecord("报告.docx", 1, 1200, 800, 3, 0, 2, 10.5f, "第一章 总则", 1));
            Assert.True(RecordService.uploadRecord("方案.docx", 2, 10, 5, 1, 1, 0, 12f, "前言", 0));
            server.SetBalance(account, 7.5);

            Assert.True(new CommonService().initApp());
            Assert.Equal(7.5, UserInfo.Balance);
            string[] records = new RecordService().RecentRecords().Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
            Assert.Equal(2, records.Length);
            Assert.StartsWith("name=报告.docx, type=1, charCount=1200, wordCount=800", records[0]);
            Assert.StartsWith("name=方案.docx", records[1]);
            GetLocalDataService local = new GetLocalDataService();
            Assert.Equal("Fig,Tab", local.getKeyWordByName("图表英文关键字"));
            Assert.Equal("", local.getKeyWordByName("未知"));
            Assert.Equal("", local.getKeyWordByName(null));

            UserInfo.Token = "not a token";
            Assert.False(new CommonService().initApp());
            Assert.False(RecordService.uploadRecord("x", 0, 0, 0, 0, 0, 0, 0, "", 0));
        }

        [Fact]
        public void Versions()
        {
            CommonService common = new CommonService();
            Assert.Equal("1.0.1", Extra(common.getLatestVersion(), "version"));
            Assert.Equal("1.0.0", common.GetCurrentVersion());
        }

        [Fact]
        public void CodesAndPasswords()
        {
            RegisterAndLogin("old");
            UserService users = new UserService();
            Assert.Equal(false, users.updatePass("wrong", "new")["status"]);
            Assert.Equal(true, users.updatePass("old", "new")["status"]);
            UserInfo.Token = null;
            Assert.Equal(false, new LoginService().login(account, "old")["status"]);
            Assert.Equal(true, new LoginService().login(account, "new")["status"]);

            Assert.Equal(true, new CommonService().getAuthCode(account)["status"]);
            string first = server.WaitFor("authCode " + account).Split(' ')[2];
            new CommonService().getAuthCode2(account);
            string code = server.WaitFor("authCode " + account).Split(' ')[2];
            if (first != code)
            {
                Assert.Equal(false, users.ForgetPassword(account, "lost", first)["status"]);
            }
            Assert.Equal(true, users.ForgetPassword(account, "lost", code)["status"]);
            Assert.Equal(true, new LoginService().login(account, "lost")["status"]);

            Dictionary<string, string> noPassword = new Dictionary<string, string> { { "account", "x" } };
            IDictionary local = users.Register(noPassword);
            Assert.Equal(false, local["status"]);
            Assert.Equal("注册用户需要输入密码", ((Dictionary<string, object>)local["extra"])["message"]);
        }

        [Fact]
        public void Account()
        {
            RegisterAndLogin();
            Dictionary<string, object> info = new UserService().getUserInfo();
            Assert.Equal("王五", Extra(info, "name"));
            Assert.Null(((JObject)info["extra"])["password"]);
            UserInfo.Balance = 3;
            Dictionary<string, object> display = new UserService().getUserDisplayInfo();
            Assert.Equal(account, display["userName"]);
            Assert.Equal(3.0, display["balance"]);
        }

        [Fact]
        public void CoreServicesArePaid()
        {
            RegisterAndLogin();
            CoreService core = new CoreService();
            string[] names = { "标题", "", "正文" };
            Assert.Null(core.coreService(names, "a", "b", 2, "c1", "c2", "p1", "p2", "s1", "s2", "all"));
            Assert.Null(core.coreService2(new[] { "f1" }));
            server.SetBalance(account, 1);
            Assert.Equal("标题, 正文", core.coreService(names, "a", "b", 2, "c1", "c2", "p1", "p2", "s1", "s2", "all"));
            Assert.Equal("字号, 加粗", core.coreService2(new[] { "字号", "加粗" }));
        }

        [Fact]
        public void StandardsNamedInTheTextAreFound()
        {
            IDictionary reply = new StandardService().searchStandards("依据 GB/T 7714-2015、GB/T 1.1-2020 和 GB 0000-1999 编写");
            JArray found = (JArray)((JObject)reply["extra"])["standards"];
            Assert.Equal(2, found.Count);
            Assert.Equal("GB/T 1.1-2020", found[0]["number"]);
            Assert.Equal("现行", found[1]["state"]);
        }

        [Fact]
        public void RsaTestPostSendsTheCiphertext()
        {
            RSA_.Main();
            Assert.Equal("test 128", server.WaitFor("test"));
        }

        [Fact]
        public void UnreachableServerGivesNull()
        {
            string address = HttpRequest.ServerAddress;
            TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            HttpRequest.ServerAddress = "http://127.0.0.1:" + ((IPEndPoint)probe.LocalEndpoint).Port + "/";
            probe.Stop();
            try
            {
                Assert.Null(new UserService().getUserInfo());
                Assert.Null(new StandardService().searchStandards("GB/T 7714-2015"));
                Assert.Null(new CoreService().coreService2(new[] { "f" }));
                Assert.False(RecordService.uploadRecord("x", 0, 0, 0, 0, 0, 0, 0, "", 0));
                Assert.Null(new LoginService().login("a", "b"));
                Assert.Null(UserInfo.Token);
                Assert.Throws<NullReferenceException>(() => new CommonService().initApp());
            }
            finally
            {
                HttpRequest.ServerAddress = address;
            }
        }
    }
}
