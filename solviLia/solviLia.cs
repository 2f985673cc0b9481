/*
 * Uploads one local file to a configured URL as a multipart/form-data POST, checks that the
 * server's text reply starts with an expected prefix, and can then hand that reply to a browser
 * form. Properties gather the file path, target URL, form field name, expected prefix, browser
 * mode, TLS version and proxy settings. The URL and proxy setters raise dirty flags that
 * initWebRequest reads. SendFile builds the boundary and part header, gets the request from
 * initWebRequest, and streams header, file and closing boundary. After each send it sets both
 * flags again, so the next call builds a new request.
 */
using Logging;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.IO;
using System.Net;
using System.Text;

namespace solviLia
{
	public class solviLia
	{
		private string sDatei;

		private Uri sUrl;

		/// <summary>
		/// 1 opens a frmWebBrowser with the reply and the proxy settings; 2 checks the reply as an
		/// http or https URL and passes it to Start_Browser; any other value opens nothing.
		/// </summary>
		private int bBrowserStart;

		private string sFILEFORMNAME;

		/// <summary>
		/// The server reply must begin with this text, or SendFile throws a WebException that
		/// carries the reply.
		/// </summary>
		private string sRET_OK;

		private bool vUseProxy;

		private string vProxyURL;

		private string vProxyPassword;

		private string vProxyUser;

		private bool vProxyBypass;

		private string vProxyDomain;

		private IWebProxy proxy;

		/// <summary>
		/// Set by every proxy setter; initWebRequest applies the proxy only while this is true,
		/// then clears it.
		/// </summary>
		private bool proxyChanged;

		/// <summary>
		/// While true, initWebRequest creates a new HttpWebRequest for sUrl.
		/// </summary>
		private bool urlChanged;

		private HttpWebRequest webRequst;

		private string boundary;

		private byte[] boundaryBytes;

		private string postHeader;

		private byte[] postHeaderBytes;

		public const int chunkSize = 50;

		private IWRLogManager logmanager;

		private ILogAbstract logger;

		private string _TlsVersion;

		public bool UseProxy
		{
			get
			{
				return vUseProxy;
			}
			set
			{
				vUseProxy = value;
				proxyChanged = true;
			}
		}

		public string ProxyURL
		{
			get
			{
				return vProxyURL;
			}
			set
			{
				// A relative or absolute string is accepted; an invalid one throws before the flag
				// is set, so the old value stays in force.
				if (Uri.IsWellFormedUriString(value, UriKind.RelativeOrAbsolute))
				{
					vProxyURL = value;
				}
				else
				{
					throw new ArgumentException("URL is invalid");
				}
				proxyChanged = true;
			}
		}

		public string ProxyPassword
		{
			get
			{
				return vProxyPassword;
			}
			set
			{
				vProxyPassword = value;
				proxyChanged = true;
			}
		}

		public string ProxyUser
		{
			get
			{
				return vProxyUser;
			}
			set
			{
				vProxyUser = value;
				proxyChanged = true;
			}
		}

		public bool ProxyBypass
		{
			get
			{
				return vProxyBypass;
			}
			set
			{
				vProxyBypass = value;
				proxyChanged = true;
			}
		}

		public string ProxyDomain
		{
			get
			{
				return vProxyDomain;
			}
			set
			{
				vProxyDomain = value;
				proxyChanged = true;
			}
		}

		public string pDatei
		{
			get
			{
				return sDatei;
			}
			set
			{
				// The file must exist when the path is assigned; SendFile opens it again later.
				if (System.IO.File.Exists(value))
				{
					sDatei = value;
				}
				else
				{
					throw new ArgumentException("File not exist.");
				}
			}
		}

		public string pUrl
		{
			get
			{
				// Returns an empty string until a URL has been set.
				if (sUrl == null)
				{
					return "";
				}
				return sUrl.OriginalString;
			}
			set
			{
				if (Uri.TryCreate(value, UriKind.Absolute, out Uri result))
				{
					sUrl = result;
				}
				else
				{
					throw new ArgumentException("URL is invalid");
				}
				urlChanged = true;
			}
		}

		public int pBrowserStart
		{
			get
			{
				return bBrowserStart;
			}
			set
			{
				bBrowserStart = value;
			}
		}

		public string pFILEFORMNAME
		{
			get
			{
				return sFILEFORMNAME;
			}
			set
			{
				sFILEFORMNAME = value;
			}
		}

		public string pRET_OK
		{
			get
			{
				return sRET_OK;
			}
			set
			{
				sRET_OK = value;
			}
		}

		public string pTlsVersion
		{
			get
			{
				return _TlsVersion;
			}
			set
			{
				_TlsVersion = value;
				// This sets the process-wide ServicePointManager.SecurityProtocol, so it affects
				// every request in the process: "1.1" selects Tls11, "1.2" selects Tls12, and any
				// other value, null included, selects Tls.
				if (!(_TlsVersion == "1.1"))
				{
					if (_TlsVersion == "1.2")
					{
						ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
					}
					else
					{
						ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls;
					}
				}
				else
				{
					ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11;
				}
			}
		}

		public void SendFile()
		{
			// pBrowserStart and pTlsVersion are optional; the four checked values must all be set
			// first.
			if (sDatei == null || sUrl == null || sFILEFORMNAME == null || sRET_OK == null)
			{
				throw new ArgumentException("Erforderliche Parameter wurden nicht gesetzt.");
			}
			getBoundary();
			getPostHeader();
			FileStream fileStream = new FileStream(sDatei, FileMode.Open, FileAccess.Read);
			// This length must equal the bytes written below. Example: a 120-byte header, a
			// 1000-byte file and a 34-byte trailer give 1154. The checked block throws on
			// overflow.
			long contentLength = checked(postHeaderBytes.Length + fileStream.Length + boundaryBytes.Length);
			initWebRequest();
			webRequst.ContentType = "multipart/form-data; boundary=" + boundary;
			webRequst.Method = "POST";
			webRequst.ContentLength = contentLength;
			Stream requestStream = null;
			Stream responseStream = null;
			try
			{
				requestStream = webRequst.GetRequestStream();
				requestStream.Write(postHeaderBytes, 0, postHeaderBytes.Length);
				// The buffer holds at most 51200 bytes plus one: a 1000-byte file gets 1001 bytes
				// and a 2 MB file gets 51201. The extra byte keeps an empty file's buffer from
				// being zero-sized.
				byte[] buffer = new byte[checked((int)Math.Min(51200L, fileStream.Length) + 1)];
				int bytesRead = fileStream.Read(buffer, 0, buffer.Length);
				while (bytesRead != 0)
				{
					requestStream.Write(buffer, 0, bytesRead);
					bytesRead = fileStream.Read(buffer, 0, buffer.Length);
				}
				requestStream.Write(boundaryBytes, 0, boundaryBytes.Length);
				// The file is closed before the wait for the response; the second Close in finally
				// has no further effect.
				fileStream.Close();
				WebResponse response = webRequst.GetResponse();
				responseStream = response.GetResponseStream();
				StreamReader streamReader = new StreamReader(responseStream);
				string answer = streamReader.ReadToEnd();
				// Any other position, including -1 when the prefix is absent, counts as failure.
				if (answer.IndexOf(sRET_OK) != 0)
				{
					throw new WebException("Web Scripts Request: " + answer);
				}
				switch (bBrowserStart)
				{
				case 1:
				{
					WebBrowserIntern.frmWebBrowser browser = new WebBrowserIntern.frmWebBrowser();
					// The reply is passed untrimmed, with its prefix, unlike mode 2.
					browser.pUrl = answer;
					browser.pProxy = vUseProxy;
					browser.pProxyByPass = vProxyBypass;
					browser.pProxyDomain = vProxyDomain;
					browser.pProxyPassword = vProxyPassword;
					browser.pProxyUrl = vProxyURL;
					browser.pProxyUser = vProxyUser;
					browser.Show();
					break;
				}
				case 2:
				{
					// After trimming, the reply must be an absolute http or https URL, or a
					// WebException is thrown.
					if (!Uri.TryCreate(answer.Trim(), UriKind.Absolute, out Uri uri) || (uri.Scheme != Uri.UriSchemeHttp && uri.Scheme != Uri.UriSchemeHttps))
					{
						throw new WebException("Web Scripts Request: " + answer);
					}
					WebBrowserIntern.frmWebBrowser.Start_Browser(uri.AbsoluteUri);
					break;
				}
				}
			}
			catch (Exception ex)
			{
				// Records the exception for the Visual Basic error state, then rethrows it with
				// its stack intact.
				ProjectData.SetProjectError(ex);
				throw;
			}
			finally
			{
				fileStream.Close();
				requestStream?.Close();
				responseStream?.Close();
				// Both flags are forced on so the next SendFile creates a new request and applies
				// the proxy again, since an HttpWebRequest cannot be sent twice.
				urlChanged = true;
				proxyChanged = true;
			}
		}

		private void getBoundary()
		{
			// Multipart lines end in CRLF (RFC 2046) on every system, not in Environment.NewLine.
			boundary = "----------" + DateTime.Now.Ticks.ToString("x");
			// The trailer starts with a CRLF that ends the file data and closes the body with the
			// final "--boundary--" line.
			boundaryBytes = Encoding.ASCII.GetBytes("\r\n" + "--" + boundary + "--" + "\r\n");
		}

		/// <summary>
		/// Must run after getBoundary. The header has the opening delimiter, the disposition line
		/// with the field and file names, the content type, and a blank line. It is encoded as
		/// UTF-8, so a non-ASCII file name adds more bytes than characters, which is why the length
		/// comes from the bytes.
		/// </summary>
		private void getPostHeader()
		{
			StringBuilder stringBuilder = new StringBuilder();
			stringBuilder.Append("--");
			stringBuilder.Append(boundary);
			stringBuilder.Append("\r\n");
			stringBuilder.Append("Content-Disposition: form-data; name=\"");
			stringBuilder.Append(sFILEFORMNAME);
			stringBuilder.Append("\"; filename=\"");
			stringBuilder.Append(Path.GetFileName(sDatei));
			stringBuilder.Append("\"");
			stringBuilder.Append("\r\n");
			stringBuilder.Append("Content-Type: ");
			stringBuilder.Append("application/octet-stream");
			stringBuilder.Append("\r\n");
			stringBuilder.Append("\r\n");
			postHeader = stringBuilder.ToString();
			postHeaderBytes = Encoding.UTF8.GetBytes(postHeader);
		}

		/// <summary>
		/// The content type set here is replaced by SendFile. The proxy branch needs webRequst to
		/// exist, which the URL branch ensures on the first call.
		/// </summary>
		private void initWebRequest()
		{
			if (urlChanged)
			{
				logger.DebugFormat("{0}:{1}: {2}", GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "urlChanged");
				webRequst = (HttpWebRequest)WebRequest.Create(sUrl);
				webRequst.Method = "POST";
				webRequst.ContentType = "application/x-www-form-urlencoded";
				urlChanged = false;
			}
			if (proxyChanged)
			{
				logger.DebugFormat("{0}:{1}: {2}", GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "proxyChanged");
				if (vUseProxy)
				{
					logger.DebugFormat("{0}:{1}: {2}", GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "vUseProxy");
					proxy = new WebProxy(vProxyURL, vProxyBypass);
					logger.DebugFormat("{0}:{1}: {2}", GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "New WebProxy");
					proxy.Credentials = new NetworkCredential(vProxyUser, vProxyPassword, vProxyDomain);
					webRequst.Proxy = proxy;
					logger.DebugFormat("{0}:{1}: {2}", GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "webRequst");
					// When a proxy is used, the "Expect: 100-continue" handshake is turned off for
					// that endpoint.
					webRequst.ServicePoint.Expect100Continue = false;
				}
				else
				{
					webRequst.Proxy = WebRequest.DefaultWebProxy;
				}
				proxyChanged = false;
			}
		}

		/// <summary>
		/// Both flags start on, so the first SendFile builds the request and applies the proxy
		/// choice.
		/// </summary>
		public solviLia()
		{
			logmanager = IWRLogManager.getInstance();
			logger = logmanager.getLogger(GetType());
			urlChanged = true;
			proxyChanged = true;
		}
	}
}
