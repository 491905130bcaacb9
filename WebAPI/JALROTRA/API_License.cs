/*
 * Defines the license-check call. LicenseRequest gathers the key and two machine identifiers, and
 * License.Get posts them to chkLicense/ through JALROTRAInvoker, returning the decoded License or
 * null when Invoke fails. AirBackCommons.RX77Init must have run first, because the request
 * constructor reads the fingerprint.
 */
using System;
using System.Runtime.Serialization;

namespace WebAPI.JALROTRA
{
    [DataContract]
    class LicenseRequest : Invoker.Request
    {
        /// <summary>
        /// These names become the form keys that Invoker.Invoke sends. Each field must be non-null
        /// by then, or the whole call returns null.
        /// </summary>
        [DataMember (Name = "data[PCInfo][volumeSerial]")]
        public String VolumeSerial;

        [DataMember(Name = "data[PCInfo][fingerPrint]")]
        public String FingerPrint;

        [DataMember(Name = "data[License][key]")]
        public String LicenseKey;

        /// <summary>
        /// Expects at least four key parts and joins them with no separator, so
        /// {"AAAA","BBBB","CCCC","DDDD"} gives AAAABBBBCCCCDDDD.
        /// </summary>
        public LicenseRequest(string[] licenseKey)
        {
            this.LicenseKey = licenseKey[0] + licenseKey[1] + licenseKey[2] + licenseKey[3];
            // Throws InvalidOperationException if RX77Init was not called. This runs before
            // Invoke, so the exception escapes Get instead of becoming null. A false native result
            // leaves FingerPrint null, and Invoke then returns null.
            FingerPrint = AirBackCommons.GetFingerPrint();
            // The serial is sent in decimal, so a C: serial of hex 1A2B3C4D is sent as 439041101.
            VolumeSerial = Util.GetVolumeSerial().ToString();
        }
    }

    [DataContract]
    public class License : Invoker.Result
    {
        /// <summary>API 処理結果</summary>
        [DataMember(Name="apiResult")]
        public Boolean ApiResult;
        /// <summary>認証結果</summary>
        [DataMember(Name="authResult")]
        public Boolean AuthResult;
        /// <summary>チェック結果</summary>
        [DataMember(Name="result")]
        public String Result;
        /// <summary>利用回数</summary>
        [DataMember(Name="useNum")]
        public Int32 UseNum;
        /// <summary>登録状態</summary>
        /// true:登録済み, false:再登録可
        [DataMember(Name = "isRegistered")]
        public Boolean IsRegistered;
        /// <summary>ユーザーID</summary>
        [DataMember(Name="userID")]
        public String UserID;
        /// <summary>ワンタイムパスワード</summary>
        [DataMember(Name="onetimePW")]
        public String OnetimePassword;
        /// <summary>共通クラウド容量</summary>
        [DataMember(Name="space")]
        public Int32 CapacityGB;
        /// <summary>ライセンスキー</summary>
        [DataMember(Name="key")]
        public String Key;
        /// <summary>GSSサーバーアドレス</summary>
        [DataMember(Name="gssIP")]
        public String GssIP;
        /// <summary>GSSサーバーポート番号</summary>
        [DataMember(Name="gssPort")]
        public String GssPort;
        /// <summary>ユーザーID(メールアドレス)</summary>
        [DataMember(Name="email")]
        public String Email;
        /// <summary>ユーザーパスワード</summary>
        [DataMember(Name="password")]
        public String Password;
        /// <summary>利用開始日</summary>
        [DataMember(Name="startOn")]
        public String StartOn;
        /// <summary>利用期限</summary>
        [DataMember(Name="endOn")]
        public String EndOn;
        /// <summary>サブスクリプション</summary>
        [DataMember(Name="isSubscription")]
        public Boolean IsSubscription;
        /// <summary>ライセンスキー発行上限枚数</summary>
        [DataMember(Name="supportLimit")]
        public String SupportLimit;

        /// <summary>
        /// Casting a null result gives null, so callers must check for null before reading any
        /// field.
        /// </summary>
        public static License Get(string[] licenseKey)
        {
            var req = new LicenseRequest(licenseKey);
            var invoker = new JALROTRAInvoker();
            return (License) invoker.Invoke("chkLicense/", req, typeof(License));
        }

    }
}
