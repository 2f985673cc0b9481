using System;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Text;

namespace cDS_Mail
{
	/// <summary>
	/// Mail sink: sends one mail over SMTP, with the file pPfad + pDateiname attached when one is set.
	/// </summary>
	public class cDS_Mail
	{
		private string sSmtp;
		private string sBenutzername;
		private string sPasswort;
		private string sAbsender;
		private string sEmpfaenger;
		private string sMailBetreff;
		private string sMailText;
		private bool blnSSL;
		private string sPfad;
		private string sDateiname;

		/// <summary>
		/// SMTP server as "host" (port 25) or "host:port".
		/// </summary>
		public string pSmtp
		{
			get { return sSmtp; }
			set { sSmtp = value; }
		}
		public string pBenutzername
		{
			get { return sBenutzername; }
			set { sBenutzername = value; }
		}
		public string pPasswort
		{
			get { return sPasswort; }
			set { sPasswort = value; }
		}
		public string pAbsender
		{
			get { return sAbsender; }
			set { sAbsender = value; }
		}
		/// <summary>
		/// One or more recipients, separated by commas.
		/// </summary>
		public string pEmpfaenger
		{
			get { return sEmpfaenger; }
			set { sEmpfaenger = value; }
		}
		public string pMailBetreff
		{
			get { return sMailBetreff; }
			set { sMailBetreff = value; }
		}
		public string pMailText
		{
			get { return sMailText; }
			set { sMailText = value; }
		}
		public bool pSSL
		{
			get { return blnSSL; }
			set { blnSSL = value; }
		}
		public string pPfad
		{
			get { return sPfad; }
			set { sPfad = value; }
		}
		public string pDateiname
		{
			get { return sDateiname; }
			set { sDateiname = value; }
		}

		public void sendEmailSync()
		{
			if (string.IsNullOrEmpty(sSmtp) | string.IsNullOrEmpty(sAbsender) | string.IsNullOrEmpty(sEmpfaenger))
				throw new ArgumentException("Required properties were not set.");

			string host = sSmtp.Trim();
			int port = 25;
			int colon = host.LastIndexOf(':');
			if (colon > 0)
			{
				port = int.Parse(host.Substring(colon + 1));
				host = host.Substring(0, colon);
			}

			using (MailMessage mail = new MailMessage())
			using (SmtpClient smtp = new SmtpClient(host, port))
			{
				mail.From = new MailAddress(sAbsender);
				mail.To.Add(sEmpfaenger);
				mail.Subject = sMailBetreff;
				mail.Body = sMailText;
				mail.SubjectEncoding = new UTF8Encoding(false);
				mail.BodyEncoding = new UTF8Encoding(false);

				if (!string.IsNullOrEmpty(sDateiname))
				{
					// Path and file name are joined with a backslash, as the other sinks do.
					string seDatei = sPfad ?? "";
					if (seDatei != "" && !seDatei.EndsWith("\\"))
						seDatei += "\\";
					// Opened sharing writes: Mono's MailMessage.Dispose leaves its attachments open, and the
					// file sink could not write the file again on the next send until a collection ran.
					Attachment anhang = new Attachment(File.Open(seDatei + sDateiname, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), sDateiname);
					anhang.Name = sDateiname;
					mail.Attachments.Add(anhang);
				}

				// Without a user name the mail is sent without logging in.
				if (!string.IsNullOrEmpty(sBenutzername))
					smtp.Credentials = new NetworkCredential(sBenutzername, sPasswort);
				smtp.EnableSsl = blnSSL;
				smtp.Send(mail);
			}
		}
	}
}
