/*
 * Fetches storage usage from report/ using the email and password that an earlier License lookup
 * returned. Report.Get returns null when the call fails.
 */
using System;
using System.Runtime.Serialization;

namespace WebAPI.JALROTRA
{
    [DataContract]
    class ReportRequest : Invoker.Request
    {
        [DataMember (Name = "data[User][email]")]
        public String Email;

        [DataMember(Name = "data[User][password]")]
        public String Password;

        /// <summary>
        /// license must be non-null. A null argument throws here, before Invoke can turn failures
        /// into null.
        /// </summary>
        public ReportRequest(License license)
        {
            this.Email = license.Email;
            this.Password = license.Password;
        }
    }

    [DataContract]
    public class Report : Invoker.Result
    {
        [DataMember(Name = "apiResult")]
        public Boolean ApiResult;

        [DataMember(Name = "authResult")]
        public Boolean AuthResult;

        /// <summary>
        /// The JSON key empty maps to FreeBytes and the key space maps to CapacityGB, both unsigned
        /// 64-bit.
        /// </summary>
        [DataMember(Name = "empty")]
        public UInt64 FreeBytes;

        [DataMember(Name = "space")]
        public UInt64 CapacityGB;

        public static Report Get (License license)
        {
            var req = new ReportRequest(license);
            var invoker = new JALROTRAInvoker();
            return (Report) invoker.Invoke("report/", req, typeof(Report));
        } 
    }
}
