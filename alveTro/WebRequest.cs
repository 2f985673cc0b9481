using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using WebBrowserIntern;
using Logging;

namespace alveTro
{
    public class WebRequest
    {
        /// <summary>
        /// Read only by the sendData overloads, where the value 2 makes the browser form use an
        /// external browser and any other value leaves that off.
        /// </summary>
        int vBrowserStart;
        bool vUseProxy;
        string vFormURL;
        string vProxyURL;
        string vProxyPassword;
        string vProxyUser;
        bool vProxyBypass;
        string vProxyDomain;
        string vFinallyUrl;
        /// <summary>
        /// Dirty flags that initWebRequest checks. The constructor starts both as true, so the
        /// first call builds the request before it touches the proxy block, which dereferences
        /// webRequst.
        /// </summary>
        bool urlChanged;
        bool proxyChanged;
        private System.Net.HttpWebRequest webRequst;
        private System.Net.IWebProxy proxy;
        private IWRLogManager logmanager;
        private ILogAbstract logger;

        public int BrowserStart
        {
            get
            {
                return vBrowserStart;
            }
            set
            {
                vBrowserStart = value;
            }
        }

        public string FinallyUrl
        {
            get
            {
                return vFinallyUrl;
            }
            set
            {
                // Passing "false" in any letter case, or an empty string, clears the end URL. A
                // null value throws NullReferenceException at ToLower before any check runs.
                if ((value.ToLower() == "false") | (value == string.Empty))
                {
                    vFinallyUrl = string.Empty;
                    return;
                }
                if ((System.Uri.IsWellFormedUriString(value, System.UriKind.RelativeOrAbsolute) == true))
                {
                    vFinallyUrl = value;
                    return;
                }
                else
                {
                    // The throw leaves the previous vFinallyUrl in place.
                    throw new System.UriFormatException(My.Resources.Exceptions.URI_WrongFormat);
                }
            }
        }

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

        public string FormURL
        {
            get
            {
                return vFormURL;
            }
            set
            {
                // A relative string such as "form/send" passes this check as well as an absolute
                // one does.
                if ((System.Uri.IsWellFormedUriString(value, System.UriKind.RelativeOrAbsolute) == true))
                {
                    vFormURL = value;
                }
                else
                {
                    throw new System.UriFormatException(My.Resources.Exceptions.URI_WrongFormat);
                }
                // This is reached only after a successful assignment, so a rejected value neither
                // changes the URL nor forces initWebRequest to rebuild the request.
                urlChanged = true;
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
                if ((System.Uri.IsWellFormedUriString(value, System.UriKind.RelativeOrAbsolute) == true))
                {
                    vProxyURL = value;
                }
                else
                {
                    throw new System.UriFormatException(My.Resources.Exceptions.URI_WrongFormat);
                }
                // As with FormURL, an invalid proxy address throws before the flag is set, so the
                // old proxy settings stay current.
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
        //Eigenschaft, die die TLS Version (1.1, 1.2) definiert, die für die Kommunikation genutzt werden soll. Gültige Versionen sind "1.1" und "1.2"

        private string _TlsVersion;
        /// <summary>
        /// Setting this changes ServicePointManager.SecurityProtocol, which applies to the whole
        /// process and not only to this instance. Any value other than "1.1" or "1.2", null
        /// included, falls back to SecurityProtocolType.Tls.
        /// </summary>
        public string pTlsVersion
        {
            get
            {
                return _TlsVersion;
            }
            set
            {
                _TlsVersion = value;
                switch (_TlsVersion)
                {
                    case "1.1":
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11;
                        break;
                    case "1.2":
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
                        break;
                    default:
                        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls;
                        break;
                }
            }
        }
        /// <summary>
        /// The log manager and logger are fetched here, before any other member can log through
        /// logger.
        /// </summary>
        public WebRequest()
        {
            logmanager = IWRLogManager.getInstance();
            logger = logmanager.getLogger(this.GetType());
            urlChanged = true;
            proxyChanged = true;
        }

        /// <summary>
        /// Builds the request lazily and reuses it across calls. The request is recreated only
        /// after FormURL changes, and the proxy is reapplied only after a proxy property changes.
        /// </summary>
        void initWebRequest()
        {
            if ((urlChanged == true))
            {
                logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "urlChanged");
                // The cast holds only for http/https addresses, because WebRequest.Create returns
                // another request type for other schemes. vFormURL must be set first, since it is
                // null on a new instance.
                webRequst = ((System.Net.HttpWebRequest)(System.Net.WebRequest.Create(vFormURL)));
                webRequst.Method = "POST";
                webRequst.ContentType = "application/x-www-form-urlencoded";
                urlChanged = false;
            }

            if ((this.proxyChanged == true))
            {
                logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "proxyChanged");
                if ((vUseProxy == true))
                {
                    logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "vUseProxy");
                    // The bypass flag is the WebProxy constructor's BypassOnLocal argument, so
                    // true skips the proxy for local addresses. User, password and domain go into
                    // a single NetworkCredential.
                    proxy = new System.Net.WebProxy(vProxyURL, vProxyBypass);
                    logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "New WebProxy");
                    proxy.Credentials = new System.Net.NetworkCredential(vProxyUser, vProxyPassword, vProxyDomain);
                    webRequst.Proxy = proxy;
                    logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "webRequst");
                    // This turns off the "Expect: 100-continue" handshake on the ServicePoint,
                    // which the request shares with other requests to the same host.
                    webRequst.ServicePoint.Expect100Continue = false;
                }
                else
                {
                    // With the proxy switched off, the request falls back to the system default
                    // proxy rather than no proxy at all.
                    webRequst.Proxy = System.Net.WebRequest.DefaultWebProxy;
                }
                proxyChanged = false;
            }
        }

        /// <summary>
        /// Hands the URL, the table, the end URL and every proxy setting to a browser form and
        /// shows it non-modally. The method returns false at once, whatever the outcome of the
        /// submission.
        /// </summary>
        public bool sendData(DataTable datensatz)
        {
            frmWebBrowser frmShow = new frmWebBrowser();
            frmShow.pUrl = vFormURL;
            frmShow.pDataTable = datensatz;
            frmShow.pUrlEnd = vFinallyUrl;
            frmShow.pUseExternBrowser = ((vBrowserStart == 2));
            frmShow.pProxy = vUseProxy;
            frmShow.pProxyByPass = vProxyBypass;
            frmShow.pProxyDomain = vProxyDomain;
            frmShow.pProxyPassword = vProxyPassword;
            frmShow.pProxyUrl = vProxyURL;
            frmShow.pProxyUser = vProxyUser;
            frmShow.Show();
            return default(bool);
        }

        /// <summary>
        /// Same as the DataTable overload, except that the raw string goes to pUrl2 in place of a
        /// table.
        /// </summary>
        public bool sendData(string SendString)
        {
            frmWebBrowser frmShow = new frmWebBrowser();
            frmShow.pUrl = vFormURL;
            frmShow.pUrl2 = SendString;
            frmShow.pUseExternBrowser = ((vBrowserStart == 2));
            frmShow.pUrlEnd = vFinallyUrl;
            frmShow.pProxy = vUseProxy;
            frmShow.pProxyByPass = vProxyBypass;
            frmShow.pProxyDomain = vProxyDomain;
            frmShow.pProxyPassword = vProxyPassword;
            frmShow.pProxyUrl = vProxyURL;
            frmShow.pProxyUser = vProxyUser;
            frmShow.Show();
            return default(bool);
        }

        /// <summary>
        /// Each row gives one name=value pair. Column 0 is appended as is, and column 1 is
        /// URL-encoded. For rows ("a","x y") and ("b","1"), the result is "a=x+y&amp;b=1&amp;",
        /// with a trailing ampersand.
        /// </summary>
        byte[] mapToFormBytes(ref DataTable sDatensatz)
        {
            StringBuilder sendString = new StringBuilder();
            foreach (DataRow row in sDatensatz.Rows)
            {
                sendString.Append(row[0]);
                sendString.Append("=");
                sendString.Append(System.Web.HttpUtility.UrlEncode(Convert.ToString(row[1])));
                sendString.Append("&");
            }
            logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SENDESTRING:" + sendString.ToString());
            // ASCIIEncoding replaces non-ASCII characters with '?'. The encoded column 1 is
            // already ASCII, but column 0 is not encoded.
            return new ASCIIEncoding().GetBytes(sendString.ToString());
        }

        byte[] mapToFormBytes(ref string sDaten)
        {
            StringBuilder sendString = new StringBuilder();
            // The whole string is URL-encoded in one step, so any '=' or '&' in it becomes %3d or
            // %26 rather than acting as a separator.
            sendString.Append(System.Web.HttpUtility.UrlEncode(sDaten));
            logger.DebugFormat("{0}:{1}: {2}", this.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "SENDESTRING:" + sendString.ToString());
            return new ASCIIEncoding().GetBytes(sendString.ToString());
        }

        /// <summary>
        /// Rewrites relative href, src and action values in the HTML as absolute URIs against
        /// baseURI, in three passes. Values that already parse as absolute URIs are left as they
        /// are.
        /// </summary>
        string localToAbsoluteURI(string html, Uri baseURI)
        {
            StringBuilder sb = new StringBuilder(html);
            Match m;
            int offset = 0;
            /* href berühren*/
            Regex regex = new Regex(@"href\s*=\s*(?:""(?<1>[^""]*)""|(?<1>\S+))",
                RegexOptions.IgnoreCase | RegexOptions.Compiled);
            // Group 1 is either the text inside double quotes or, when there are no quotes, the
            // run up to the next whitespace.
            m = regex.Match(html);
            string x;
            Uri newUri;
            int offsetPos;
            Uri tempUri = null;
            while ((m.Success == true))
            {
                x = m.Groups[1].Value;
                if (System.Uri.TryCreate(x, System.UriKind.RelativeOrAbsolute, out tempUri) && !tempUri.IsAbsoluteUri)
                {
                    /* URL ist relativ!! */
                    newUri = new Uri(baseURI, x);
                    offsetPos = m.Groups[1].Index + offset;
                    sb.Remove(offsetPos, m.Groups[1].Length);
                    sb.Insert(offsetPos, newUri.AbsoluteUri);
                    offset += newUri.AbsoluteUri.Length - x.Length;
                }
                m = m.NextMatch();
            }
            /* SRC berühren*/
            Regex srcRegex = new Regex(@"src\s*=\s*(?:""(?<1>[^""]*)""|(?<1>\S+))",
                RegexOptions.IgnoreCase | RegexOptions.Compiled);
            // Each later pass matches against the output of the pass before it. That is why offset
            // starts again at zero.
            m = srcRegex.Match(sb.ToString());
            offset = 0;
            while ((m.Success == true))
            {
                x = m.Groups[1].Value;
                if (System.Uri.TryCreate(x, System.UriKind.RelativeOrAbsolute, out tempUri) && !tempUri.IsAbsoluteUri)
                {
                    /* URL ist relativ!! */
                    newUri = new Uri(baseURI, x);
                    offsetPos = m.Groups[1].Index + offset;
                    sb.Remove(m.Groups[1].Index + offset, m.Groups[1].Length);
                    sb.Insert(m.Groups[1].Index + offset, newUri.AbsoluteUri);
                    offset += newUri.AbsoluteUri.Length - x.Length;
                }
                m = m.NextMatch();
            }
            /* Action berühren*/
            Regex actionRegex = new Regex(@"action\s*=\s*(?:""(?<1>[^""]*)""|(?<1>\S+))",
                RegexOptions.IgnoreCase | RegexOptions.Compiled);
            // The action pass follows the same pattern, so form targets in the HTML become
            // absolute URIs as well.
            m = actionRegex.Match(sb.ToString());
            offset = 0;

            while ((m.Success == true))
            {
                x = m.Groups[1].Value;
                if (System.Uri.TryCreate(x, System.UriKind.RelativeOrAbsolute, out tempUri) && !tempUri.IsAbsoluteUri)
                {
                    /* URL ist relativ!! */
                    newUri = new Uri(baseURI, x);
                    offsetPos = m.Groups[1].Index + offset;
                    sb.Remove(offsetPos, m.Groups[1].Length);
                    sb.Insert(offsetPos, newUri.AbsoluteUri);
                    offset += newUri.AbsoluteUri.Length - x.Length;
                }
                m = m.NextMatch();
            }
            return sb.ToString();
        }
    }
}
