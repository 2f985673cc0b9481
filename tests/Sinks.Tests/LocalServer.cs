using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace Sinks.Tests
{
	/// <summary>A Debian server program started on 127.0.0.1 on a free port, with its data in a temp folder.</summary>
	public abstract class LocalServer : IDisposable
	{
		public readonly int Port = FreePort();
		public readonly string Dir = Path.Combine(Path.GetTempPath(), "sinks-" + Guid.NewGuid().ToString("N"));
		private Process proc;

		protected LocalServer() { Directory.CreateDirectory(Dir); }

		protected void Start(string program, string args)
		{
			proc = Process.Start(new ProcessStartInfo(program, args) { UseShellExecute = false, RedirectStandardError = true, RedirectStandardOutput = true });
			proc.OutputDataReceived += (s, e) => { };
			proc.ErrorDataReceived += (s, e) => { };
			proc.BeginOutputReadLine();
			proc.BeginErrorReadLine();
			for (int i = 0; i < 100; i++)
			{
				if (proc.HasExited) throw new Exception(program + " ended with " + proc.ExitCode);
				try { using (new TcpClient("127.0.0.1", Port)) return; } catch (SocketException) { Thread.Sleep(100); }
			}
			throw new TimeoutException(program + " does not listen on " + Port);
		}

		public static int FreePort()
		{
			var l = new TcpListener(IPAddress.Loopback, 0);
			l.Start();
			int port = ((IPEndPoint)l.LocalEndpoint).Port;
			l.Stop();
			return port;
		}

		public static void Run(string program, string args)
		{
			var p = Process.Start(new ProcessStartInfo(program, args) { UseShellExecute = false, RedirectStandardOutput = true });
			p.StandardOutput.ReadToEnd();
			p.WaitForExit();
			if (p.ExitCode != 0) throw new Exception(program + " " + args + " ended with " + p.ExitCode);
		}

		public void Dispose()
		{
			if (proc != null && !proc.HasExited) { proc.Kill(); proc.WaitForExit(5000); }
			try { Directory.Delete(Dir, true); } catch (Exception) { }
		}
	}

	/// <summary>pyftpdlib (Debian python3-pyftpdlib), one user with write access to Dir.</summary>
	public class FtpServer : LocalServer
	{
		public const string User = "ral", Password = "ftp-test";
		public FtpServer() { Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " + Port + " -w -d " + Dir + " -u " + User + " -P " + Password); }
	}

	/// <summary>aiosmtpd (Debian python3-aiosmtpd), storing each mail received in the maildir Dir/mail.</summary>
	public class SmtpServer : LocalServer
	{
		public SmtpServer() { Start("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" + Port + " -c aiosmtpd.handlers.Mailbox " + Path.Combine(Dir, "mail")); }
	}

	/// <summary>
	/// OpenSSH's sshd (Debian openssh-server) with a temp host key and config, password login for the
	/// user SftpUser that CI creates (useradd -m ralsftp; echo ralsftp:sftp-test | chpasswd).
	/// </summary>
	public class SshServer : LocalServer
	{
		public const string User = "ralsftp", Password = "sftp-test";
		public readonly string Upload;

		public SshServer()
		{
			Upload = Path.Combine(Dir, "upload");
			Directory.CreateDirectory(Upload);
			Run("chmod", "755 " + Dir);
			Run("chmod", "1777 " + Upload);
			Run("id", User);
			Directory.CreateDirectory("/run/sshd");
			Run("ssh-keygen", "-q -t ed25519 -N \"\" -f " + Dir + "/hostkey");
			File.WriteAllText(Dir + "/sshd_config", "ListenAddress 127.0.0.1\nPort " + Port + "\nHostKey " + Dir + "/hostkey\nPidFile " + Dir
				+ "/sshd.pid\nUsePAM no\nPasswordAuthentication yes\nAllowUsers " + User + "\nSubsystem sftp internal-sftp\n");
			Start("/usr/sbin/sshd", "-D -e -f " + Dir + "/sshd_config");
		}
	}
}
