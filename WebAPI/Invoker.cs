/*
 * Posts a form-encoded request to a web API and decodes the JSON reply into a result type the
 * caller supplies. Subclasses supply the production and staging base URLs and the user agent. The
 * static UseStaging flag, shared by every invoker, picks which base is used. Invoke builds the
 * body by reflection over the request's DataMember fields, sends it through the proxy that
 * GetProxy picks, and turns any exception into a null result.
 */
using System;
using System.IO;
using System.Net;
using System.Reflection;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Text;
using System.Web;
using Microsoft.Win32;

namespace WebAPI
{
    public abstract class Invoker
    {
        /// <summary>
        /// Invoke reads this on every call, so changing it affects all later requests from every
        /// subclass.
        /// </summary>
        public static bool UseStaging;
        protected virtual string UrlBase => null;
        protected virtual string StagingBase => null;
        protected virtual string UserAgent => null;

        [System.Runtime.InteropServices.DllImport("KERNEL32.DLL")]
        public static extern UInt32 GetPrivateProfileString(string lpAppName, string lpKeyName, string lpDefault, StringBuilder lpReturnedString, UInt32 nSize, string lpFileName);

        [DataContract]
        public abstract class Request
        {
        }

        [DataContract]
        public abstract class Result
        {
        }

        /// <summary>
        /// Returns null on any failure: a network error, an HTTP error status, a null field value
        /// or JSON that does not match resultType all end in the catch below.
        /// </summary>
        public Result Invoke(string apiName, Request req, Type resultType)
        {
            try
            {

                FieldInfo[] fis = req.GetType().GetFields();

                var sb = new StringBuilder();

                foreach (FieldInfo fi in fis)
                {
                    if (sb.Length > 0)
                        sb.Append("&");

                    Object[] cas = fi.GetCustomAttributes(typeof(DataMemberAttribute), false);
                    if (cas.Length == 0)
                        continue;

                    DataMemberAttribute dma = (DataMemberAttribute)cas[0];
                    // Only the value is URL-encoded and the DataMember name is appended as is, so
                    // a field named data[License][key] holding "AB CD" becomes
                    // data[License][key]=AB+CD.
                    sb.Append(dma.Name + "=" + HttpUtility.UrlEncode(fi.GetValue(req).ToString()));
                }

                string data = sb.ToString();

                // The URL simply joins base and apiName, with no separator added.
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create((UseStaging ? StagingBase : UrlBase) + apiName);
                request.Method = "POST";
                request.UserAgent = UserAgent;
                request.Proxy = GetProxy();

                byte[] byteArray = Encoding.UTF8.GetBytes(data);
                request.ContentType = "application/x-www-form-urlencoded";
                request.ContentLength = byteArray.Length;

                using (Stream st = request.GetRequestStream())
                {
                    st.Write(byteArray, 0, byteArray.Length);
                }

                using (WebResponse response = request.GetResponse())
                {
                    using (Stream stream = response.GetResponseStream())
                    {
                        using (StreamReader reader = new StreamReader(stream))
                        {
                            string content = reader.ReadToEnd();
                            DataContractJsonSerializer serial = new DataContractJsonSerializer(resultType);
                            // The reply text is encoded back to UTF-8 for the serializer. The
                            // object it returns is of type resultType, which callers cast back.
                            return (Result)serial.ReadObject(new MemoryStream(Encoding.UTF8.GetBytes(content)));
                        }
                    }
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Reads the [Proxy] section of &lt;exe&gt;.ini under CommonApplicationData\RI\&lt;exe&gt;,
        /// where &lt;exe&gt; is the entry assembly's file name without extension. With no file it
        /// returns null, and the request then uses no proxy. UseIE=1 overrides the other keys;
        /// otherwise a non-empty Host builds a proxy, with credentials only when User is non-empty.
        /// </summary>
        private WebProxy GetProxy()
        {
            string exeName = Path.GetFileNameWithoutExtension(Assembly.GetEntryAssembly().Location);
            string iniPath = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "RI\\" + exeName), exeName + ".ini");
            if (File.Exists(iniPath) == false)
                return null;

            StringBuilder sb = new StringBuilder(1024);
            // Each call overwrites the same buffer, so each value is copied out before the next
            // read.
            GetPrivateProfileString("Proxy", "User", "", sb, Convert.ToUInt32(sb.Capacity), iniPath);
            string proxyUser = sb.ToString();
            GetPrivateProfileString("Proxy", "Pass", "", sb, Convert.ToUInt32(sb.Capacity), iniPath);
            string proxyPass = sb.ToString();
            GetPrivateProfileString("Proxy", "Host", "", sb, Convert.ToUInt32(sb.Capacity), iniPath);
            string proxyHost = sb.ToString();
            GetPrivateProfileString("Proxy", "UseIE", "", sb, Convert.ToUInt32(sb.Capacity), iniPath);
            if (sb.ToString() == "1")
                return this.GetProxyFromIE();

            if (proxyHost.Length > 0)
            {
                WebProxy proxy = new WebProxy(proxyHost);
                if (proxyUser.Length > 0)
                    proxy.Credentials = new NetworkCredential(proxyUser, proxyPass);
                return proxy;
            }
            return null;
        }

        /// <summary>
        /// Uses the current user's Internet Settings: only when ProxyEnable reads "1" is
        /// ProxyServer turned into a proxy; otherwise it returns null.
        /// </summary>
        private WebProxy GetProxyFromIE()
        {
            WebProxy proxy = null;
            RegistryKey rk = Registry.CurrentUser.OpenSubKey(@"Software\Microsoft\Windows\CurrentVersion\Internet Settings", false);
            if (rk.GetValue("ProxyEnable", "0").ToString() == "1")
                proxy = new WebProxy(rk.GetValue("ProxyServer", "0").ToString());
            rk.Close();
            return proxy;
        }

    }
}
