/*
 * Uploads one local file to a remote server, either over FTP with FtpWebRequest and the STOR
 * command or over SFTP with SSH.NET's SftpClient. Callers set the source folder, file name and
 * server, plus optional target path, port, credentials and mode flags, through the properties.
 * They then call SendSync or SendAsynch. SendSync hands off to SendSFTP when the SFTP flag is set.
 * Otherwise initFTPrequest builds a new request in the ftp field, openFile reads the whole file
 * into memory, and the bytes are written to the request stream. The asynchronous path passes the
 * ftp, asyncReqStream and asyncDelegate fields from step to step, so each instance holds the state
 * of only one transfer.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;

using System.IO;
using System.Net;
using Renci.SshNet;
using Logging;

namespace cDS_FTP
{
	public class cDS_FTP
	{
		/// <summary>
		/// Signature of the callback that writeFileDelegate invokes once an asynchronous upload has
		/// finished.
		/// </summary>
		public delegate void FileSent();

		private string sPfad;
		private string sDateiname;
		private string sZielPfad;
		private System.Uri sServer;
		/// <summary>
		/// -1 means no port override: the FTP URI keeps its own port and the SftpClient constructor
		/// without a port is used.
		/// </summary>
		private int iPort;
		private string sBenutzername;
		private string sPasswort;
		private bool blnModusAktiv;
		private bool blnSSL;
		private bool blnBinaer;
		private bool blnProxy;
		private bool blnSFTP;

		private FtpWebRequest ftp;
		private FileSent asyncDelegate;
		private IAsyncResult asyncResult;
		private Stream asyncReqStream;
		private IWRLogManager logmanager;
		private ILogAbstract logger;

		public bool pBinaer
		{
			get
			{
				return blnBinaer;
			}
			set
			{
				blnBinaer = value;
			}
		}
		public string pPfad
		{
			get
			{
				return sPfad;
			}
			set
			{
				// Existence is checked only at assignment; the file is read from this folder
				// later.
				if (Directory.Exists(value))
				{
					sPfad = value;
				}
				else
				{
					throw new System.ArgumentException("The path does not exist.");
				}
			}
		}
		public string pDateiname
		{
			get
			{
				return sDateiname;
			}
			set
			{
				if (string.IsNullOrEmpty(value))
				{
					throw new System.ArgumentException("No file was specified.");
				}
				sDateiname = value;
			}
		}
		public string pZielPfad
		{
			get
			{
				return sZielPfad;
			}
			set
			{
				if (string.IsNullOrEmpty(value))
				{
					throw new System.ArgumentException("No path was specified.");
				}
				sZielPfad = value;
			}
		}
		public string pServer
		{
			get
			{
				string result;
				if (sServer == null)
				{
					result = "";
				}
				else
				{
					result = sServer.OriginalString;
				}
				return result;
			}
			set
			{
				System.Uri tmpUri = null;
				if (Uri.TryCreate(value, UriKind.RelativeOrAbsolute, out tmpUri))
				{
					sServer = tmpUri;
				}
				else
				{
					throw new System.ArgumentException("The server url is invalid.");
				}
			}
		}
		public int pPort
		{
			get
			{
				return iPort;
			}
			set
			{
				iPort = value;
			}
		}
		public string pBenutzername
		{
			get
			{
				return sBenutzername;
			}
			set
			{
				sBenutzername = value;
			}
		}
		public string pPasswort
		{
			get
			{
				return sPasswort;
			}
			set
			{
				sPasswort = value;
			}
		}
		public bool pModusAktiv
		{
			get
			{
				return blnModusAktiv;
			}
			set
			{
				blnModusAktiv = value;
			}
		}
		public bool pSSL
		{
			get
			{
				return blnSSL;
			}
			set
			{
				blnSSL = value;
			}
		}
		public bool pProxy
		{
			get
			{
				return blnProxy;
			}
			set
			{
				blnProxy = value;
			}
		}
		public bool pSFTP
		{
			get
			{
				return blnSFTP;
			}
			set
			{
				blnSFTP = value;
			}
		}

		/// <summary>
		/// Defaults are an empty target path, active mode, no SSL, no port override, non-binary
		/// transfer and FTP rather than SFTP.
		/// </summary>
		public cDS_FTP()
		{
			logmanager = IWRLogManager.getInstance();
			logger = logmanager.getLogger(this.GetType());
			sZielPfad = "";
			blnModusAktiv = true;
			blnSSL = false;
			iPort = -1;

			blnBinaer = false;
			blnSFTP = false;
		}

		public void SendSync()
		{
			// Folder, file name and server are required; target path, port and credentials are
			// optional.
			if (sPfad == null | sDateiname == null | sServer == null)
				throw new ArgumentException("Required properties were not set.");
			if (blnSFTP)
			{
				SendSFTP();
				return;
			}

			initFTPrequest();

			Stream reqStream = ftp.GetRequestStream();

			byte[] documentContents;
			documentContents = openFile();

			reqStream.Write(documentContents, 0, documentContents.Length);
			reqStream.Close();
			((FtpWebResponse)ftp.GetResponse()).Close();
		}

		public void SendAsynch(ref FileSent callback)
		{
			if (sPfad == null | sDateiname == null | sServer == null)
				throw new ArgumentException("Required properties were not set.");

			// The request is rebuilt for every send, as in SendSync, because an FtpWebRequest
			// serves only one transfer.
			initFTPrequest();

			asyncDelegate = callback;
			// Returns at once; requestStreamDelegate continues on a completion thread when the
			// stream is ready.
			asyncResult = ftp.BeginGetRequestStream(new AsyncCallback(requestStreamDelegate), null);
		}

		private void requestStreamDelegate(IAsyncResult ar)
		{
			asyncReqStream = ftp.EndGetRequestStream(ar);

			byte[] documentContents;
			documentContents = openFile();

			// The whole file is already in memory before the write starts; writeFileDelegate
			// finishes the transfer.
			asyncReqStream.BeginWrite(documentContents, 0, documentContents.Length, new AsyncCallback(writeFileDelegate), null);
		}

		private void writeFileDelegate(IAsyncResult ar)
		{
			asyncReqStream.EndWrite(ar);
			asyncReqStream.Close();
			((FtpWebResponse)ftp.GetResponse()).Close();
			// The callback runs on the completion thread after the request stream is closed and
			// the server response is read.
			asyncDelegate();
		}

		private byte[] openFile()
		{
			byte[] documentContents;
			try
			{
				string seDatei = sPfad;
				// A separator is added only when missing: "C:\data" plus "a.txt" gives
				// "C:\data\a.txt".
				if (sPfad.EndsWith("\\") == false)
				{
					seDatei += "\\";
				}
				seDatei += sDateiname;

				documentContents = File.ReadAllBytes(seDatei);
			}
			catch (System.UnauthorizedAccessException)
			{
				// Access and IO errors pass through unchanged; any other failure is wrapped as
				// ArgumentException with the original as the inner exception.
				throw;
			}
			catch (System.IO.IOException)
			{
				throw;
			}
			catch (Exception ex)
			{
				throw new ArgumentException("The file could not be opened.", ex);
			}
			return documentContents;
		}

		private void initFTPrequest()
		{
			FtpWebRequest webReq = null;
			Uri URI;
			Uri connectUri = sServer;
			if (iPort != -1)
				connectUri = new UriBuilder(sServer) { Port = iPort }.Uri;

			if (Uri.TryCreate(connectUri, sZielPfad + sDateiname, out URI))
			{
				try
				{
					webReq = (FtpWebRequest)WebRequest.Create(URI);
					webReq.Method = "STOR";

					if (blnProxy)
					{
						WebProxy prox = new WebProxy();
						webReq.Proxy = prox;
					}

					ICredentials credentials;
					// If either the user name or the password is missing, an anonymous login is
					// used instead.
					if (sBenutzername == null | sPasswort == null)
					{
						credentials = new NetworkCredential("anonymous", "service@ftp-client.example");
					}
					else
					{
						credentials = new NetworkCredential(sBenutzername, sPasswort);
					}
					webReq.Credentials = credentials;

					webReq.EnableSsl = blnSSL;
					// Passive mode is the inverse of the active flag, so the default setting uses
					// active data connections.
					webReq.UsePassive = !blnModusAktiv;
					webReq.UseBinary = blnBinaer;
					// The control connection is closed after the response instead of being reused.
					webReq.KeepAlive = false;
					ftp = webReq;
				}
				catch (System.Exception ex)
				{
					throw new WebException("Connection could not be established.", ex);
				}
			}
			else
			{
				throw new System.ArgumentException("The destination path " + sZielPfad + sDateiname + " is invalid.");
			}
		}

		private void SendSFTP()
		{
			// The backslash is appended to the field itself, so the folder property keeps it after
			// an SFTP send.
			if (sPfad.EndsWith("\\") == false)
				sPfad += "\\";

			try
			{
				SftpClient client;
				if (iPort != -1)
				{
					client = new SftpClient(sServer.ToString(), iPort, sBenutzername, sPasswort);
				}
				else
				{
					client = new SftpClient(sServer.ToString(), sBenutzername, sPasswort);
				}
				client.Connect();
				using (Stream file1 = File.OpenRead(sPfad + sDateiname))
				{
					// The remote path is the target path joined directly to the file name; null
					// means no progress callback.
					client.UploadFile(file1, sZielPfad + sDateiname, null);
				}
				client.Disconnect();
				client.Dispose();
			}
			catch (System.Exception ex)
			{
				// Any failure, including a missing local file, is reported as a WebException with
				// the original as the inner exception.
				throw new WebException("Connection error to SFTP server " + sServer.ToString(), ex);
			}
		}
	}

}
