/*
 * Integration tests that start a Python web shop stub as a child process and send uploads to it,
 * plus a check on form URL validation. An xUnit class fixture creates one server per test class;
 * its URL comes from the first line the stub prints, so that line must appear before the tests
 * run. Dispose stops the server, then removes its temporary data folder.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using Xunit;

namespace Web.Tests
{
    /// <summary>Runs stubs/WebShop/webshop.py on 127.0.0.1 (free port, data in a temp folder).</summary>
    public class WebShopFixture : IDisposable
    {
        public readonly string Folder = Path.Combine(Path.GetTempPath(), "webshop-" + Guid.NewGuid().ToString("N"));
        public readonly string Url;
        private readonly Process server;

        public WebShopFixture()
        {
            string script = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "stubs", "WebShop", "webshop.py"));
            // Port 0 lets the system choose a free port, and the stub accepts uploads under the
            // form field "file" and keeps its data in Folder.
            var info = new ProcessStartInfo("python3", "\"" + script + "\" --port 0 --field file --dir \"" + Folder + "\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true
            };
            server = Process.Start(info);
            string line = server.StandardOutput.ReadLine() ?? "";
            Url = line.Substring(line.IndexOf("http://"));
        }

        public void Dispose()
        {
            // Waiting for exit before deleting means the server no longer writes into Folder while
            // it is removed.
            server.Kill();
            server.WaitForExit();
            Directory.Delete(Folder, true);
        }
    }

    public class SolviLiaTests : IClassFixture<WebShopFixture>
    {
        private readonly WebShopFixture shop;

        public SolviLiaTests(WebShopFixture shop)
        {
            this.shop = shop;
        }

        private solviLia.solviLia Upload(string formName, string file)
        {
            var web = new solviLia.solviLia();
            web.pUrl = shop.Url + "upload.php";
            web.pFILEFORMNAME = formName;
            web.pRET_OK = "http://127.0.0.1";
            web.pDatei = file;
            return web;
        }

        [Fact]
        public void ScriptUploadIsStoredAndOkReplyAccepted()
        {
            string file = Path.Combine(shop.Folder, "scans.csv");
            File.WriteAllText(file, "4711;2\r\n4712;1\r\n");
            Upload("file", file).SendFile();
            // The stub saves uploads under Folder/uploads with the original file name, so this
            // file must match the text written above.
            Assert.Equal("4711;2\r\n4712;1\r\n", File.ReadAllText(Path.Combine(shop.Folder, "uploads", "scans.csv")));
        }

        [Fact]
        public void ReplyWithoutOkStringThrows()
        {
            string file = Path.Combine(shop.Folder, "other.csv");
            File.WriteAllText(file, "1");
            // "wrongfield" differs from the field the stub was started with, so it rejects the
            // upload.
            var ex = Assert.Throws<WebException>(() => Upload("wrongfield", file).SendFile());
            Assert.Contains("ERROR", ex.Message);
        }
    }

    public class WebRequestTests
    {
        [Fact]
        public void MalformedFormUrlIsRejectedWithTheResourceMessage()
        {
            var request = new alveTro.WebRequest();
            // The space and angle brackets make this an invalid URI, so the setter throws.
            var ex = Assert.Throws<UriFormatException>(() => request.FormURL = "http://127.0.0.1/shop page?a=<b>");
            Assert.Equal("The URI has a wrong format.", ex.Message);
        }
    }
}
