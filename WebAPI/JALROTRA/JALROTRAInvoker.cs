/*
 * Supplies the production and staging base URLs and the user agent that Invoker.Invoke uses for
 * each JALROTRA call; the static UseStaging flag chooses between the two bases.
 */
using System;

namespace WebAPI.JALROTRA
{
    public class JALROTRAInvoker : Invoker
    {
        protected override string UrlBase
        {
            get { return "https://api.example/RX77API/cloud_plus/airback2/"; }
        }
        protected override string StagingBase
        {
            get { return "https://api.example/RX77APIDEV/cloud_plus/airback2/"; }
        }
        protected override string UserAgent
        {
            get { return "RX77C-114/Version:2.2.0.3"; }
        }
    }
}
