/*
 * Tests the three data sinks from outside, checking only what each one leaves behind. cDS_Datei is
 * checked by the lines it writes into a temp folder. cDS_FTP and cDS_Mail are checked by the files
 * that the local FTP, SSH and SMTP servers from LocalServer.cs store. xUnit's IClassFixture starts
 * one server per test class and shares it among that class's tests. Each test instance gets its
 * own TempDir, which holds the source files and is deleted again in Dispose.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using Xunit;

namespace Sinks.Tests
{
	/// <summary>
	/// Write returns only the bare file name, because the sinks take folder and name apart (pPfad,
	/// pDateiname). Dispose swallows errors, so a file still held open cannot fail a test that
	/// already passed.
	/// </summary>
	public class TempDir : IDisposable
	{
		public readonly string Path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "sinks-" + Guid.NewGuid().ToString("N"));
		public TempDir() { Directory.CreateDirectory(Path); }
		public string Write(string name, string text) { File.WriteAllText(System.IO.Path.Combine(Path, name), text); return name; }
		public void Dispose() { try { Directory.Delete(Path, true); } catch (Exception) { } }
	}

	public class DateiTests : IDisposable
	{
		private readonly TempDir tmp = new TempDir();
		public void Dispose() { tmp.Dispose(); }

		/// <summary>
		/// The second row holds the separator and a quote character, which forces the CSV quoting
		/// that the first test expects.
		/// </summary>
		private static DataTable Scans()
		{
			var dt = new DataTable();
			dt.Columns.Add("Code");
			dt.Columns.Add("Menge");
			dt.Rows.Add("4711", "3");
			dt.Rows.Add("a;b", "x\"y");
			return dt;
		}

		/// <summary>
		/// Each call starts from the same two rows with ";" as separator; set adjusts the mode or
		/// template before SaveData, and the result is read back from pPfad combined with
		/// pDateiname.
		/// </summary>
		private string[] Save(string name, Action<cDS_Datei.cDS_Datei> set)
		{
			var datei = new cDS_Datei.cDS_Datei { pPfad = tmp.Path, pDateiname = name, pTrennzeichen = ";", pDatensatz = Scans() };
			set(datei);
			datei.SaveData();
			return File.ReadAllLines(Path.Combine(tmp.Path, name), Encoding.Default);
		}

		[Fact]
		public void ListModeWritesRowsWithSeparatorAndCsvQuoting()
		{
			// A field containing ";" or a quote is wrapped in quotes and its inner quotes are
			// doubled, so x"y becomes "x""y" while 4711 stays bare.
			Assert.Equal(new[] { "4711;3", "\"a;b\";\"x\"\"y\"" }, Save("scans.csv", d => d.pSchreibmodus = false));
		}

		[Fact]
		public void AppendKeepsTheFileAndOverwriteReplacesIt()
		{
			// The first append writes 2 lines and the second append adds 2 more for 4; the
			// following overwrite leaves only the 2 new lines.
			Save("scans.txt", d => d.pSchreibmodus = true);
			Assert.Equal(4, Save("scans.txt", d => d.pSchreibmodus = true).Length);
			Assert.Equal(2, Save("scans.txt", d => d.pSchreibmodus = false).Length);
		}

		[Fact]
		public void TemplateFillsHeaderFromFirstRowAndBodyPerRow()
		{
			var lines = Save("scans.csv", d =>
			{
				d.pSchreibmodus = false;
				d.pFormatvorlage = true;
				d.pFormatTop = "Kopf [col.Code]";
				d.pFormatBody = "[col.row]: [col.Code] x [col.Menge]";
				d.pFormatBottom = "Ende";
			});
			// The top line takes its [col.Code] from the first row only; [col.row] counts from 1;
			// template values get the same CSV quoting as list mode.
			Assert.Equal(new[] { "Kopf 4711", "1: 4711 x 3", "2: \"a;b\" x \"x\"\"y\"", "Ende" }, lines);
		}
	}

	public class FtpTests : IClassFixture<FtpServer>, IDisposable
	{
		private readonly FtpServer server;
		private readonly TempDir tmp = new TempDir();
		/// <summary>
		/// pZielPfad "in/" is relative to the FTP root Dir, so the folder must exist there;
		/// CreateDirectory does nothing when an earlier test on the shared server already made it.
		/// </summary>
		public FtpTests(FtpServer server) { this.server = server; Directory.CreateDirectory(Path.Combine(server.Dir, "in")); }
		public void Dispose() { tmp.Dispose(); }

		private string Upload(string name, bool aktiv, bool binaer)
		{
			var ftp = new cDS_FTP.cDS_FTP();
			ftp.pServer = "ftp://127.0.0.1/";
			ftp.pPort = server.Port;
			ftp.pBenutzername = FtpServer.User;
			ftp.pPasswort = FtpServer.Password;
			ftp.pModusAktiv = aktiv;
			ftp.pBinaer = binaer;
			ftp.pZielPfad = "in/";
			ftp.pPfad = tmp.Path;
			ftp.pDateiname = tmp.Write(name, "4711;3\r\n4712;1\r\n");
			ftp.SendSync();
			return File.ReadAllText(Path.Combine(server.Dir, "in", name));
		}

		[Fact]
		public void PassiveBinaryUploadReachesThePortGivenApart()
		{
			Assert.Equal("4711;3\r\n4712;1\r\n", Upload("passiv.csv", false, true));
		}

		[Fact]
		public void ActiveUploadWithoutBinaerIsSentAsAscii()
		{
			// In ASCII mode the CRLF line ends arrive as LF in the file on this Linux server,
			// whereas binary mode keeps the bytes unchanged.
			Assert.Equal("4711;3\n4712;1\n", Upload("aktiv.csv", true, false));
		}
	}

	public class SftpTests : IClassFixture<SshServer>, IDisposable
	{
		private readonly SshServer server;
		private readonly TempDir tmp = new TempDir();
		public SftpTests(SshServer server) { this.server = server; }
		public void Dispose() { tmp.Dispose(); }

		[Fact]
		public void SftpUploadReachesTheTargetFolder()
		{
			var ftp = new cDS_FTP.cDS_FTP();
			ftp.pServer = "127.0.0.1";
			ftp.pPort = server.Port;
			ftp.pBenutzername = SshServer.User;
			ftp.pPasswort = SshServer.Password;
			ftp.pSFTP = true;
			// An absolute path is needed because sshd_config sets no ChrootDirectory; Upload has
			// mode 1777, so ralsftp may write into a folder owned by the test user.
			ftp.pZielPfad = server.Upload + "/";
			ftp.pPfad = tmp.Path;
			ftp.pDateiname = tmp.Write("sftp.csv", "4711;3\r\n");
			ftp.SendSync();
			Assert.Equal("4711;3\r\n", File.ReadAllText(Path.Combine(server.Upload, "sftp.csv")));
		}
	}

	public class MailTests : IClassFixture<SmtpServer>, IDisposable
	{
		private readonly SmtpServer server;
		private readonly TempDir tmp = new TempDir();
		public MailTests(SmtpServer server) { this.server = server; }
		public void Dispose() { tmp.Dispose(); }

		[Fact]
		public void MailWithAttachmentReachesTheSmtpServer()
		{
			var mail = new cDS_Mail.cDS_Mail();
			// Host and port are passed together as "host:port".
			mail.pSmtp = "127.0.0.1:" + server.Port;
			mail.pAbsender = "scanner@example.com";
			mail.pEmpfaenger = "lager@example.com";
			mail.pMailBetreff = "Scans 4711";
			mail.pMailText = "Anbei die Scans";
			mail.pPfad = tmp.Path;
			mail.pDateiname = tmp.Write("scans.csv", "4711;3\r\n");
			mail.sendEmailSync();

			// aiosmtpd's Mailbox handler writes each received message as one file in mail/new;
			// Single also asserts that exactly one mail arrived.
			string raw = File.ReadAllText(Directory.GetFiles(Path.Combine(server.Dir, "mail", "new")).Single());
			Assert.Contains("To: lager@example.com", raw);
			// The body and the attachment are both expected Base64-encoded in the raw message, so
			// plain text would fail these checks.
			Assert.Contains(Convert.ToBase64String(Encoding.ASCII.GetBytes("Anbei die Scans")), raw);
			Assert.Contains("scans.csv", raw);
			Assert.Contains(Convert.ToBase64String(Encoding.ASCII.GetBytes("4711;3\r\n")), raw);
		}
	}
}
