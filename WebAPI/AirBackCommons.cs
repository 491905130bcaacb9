/*
 * Wraps two native entry points in AirBackCommons.dll. RX77Init must run once before
 * GetFingerPrint, which otherwise throws InvalidOperationException.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;

namespace WebAPI
{
    public class AirBackCommons
    {
        static bool initialized = false;

        [DllImport("AirBackCommons.dll", EntryPoint = "RX77Init", CharSet = CharSet.Ansi)]
        static extern void _RX77Init(int edition, bool mtEqualsWithin2sec);

        [DllImport("AirBackCommons.dll", EntryPoint = "GetFingerPrint", CharSet = CharSet.Ansi)]
        static extern bool _GetFingerPrint(StringBuilder sb);

        public static void RX77Init(int edition)
        {
            // The flag is set before the native call, so it shows that initialization was
            // attempted, not that it succeeded.
            initialized = true;
            _RX77Init(edition, false);
        }

        public static String GetFingerPrint()
        {
            if (!initialized)
                throw new InvalidOperationException();

            // The buffer holds 33 characters and the native call writes the fingerprint into it; a
            // false return gives null.
            StringBuilder sb = new StringBuilder(64 / 2 + 1);
            if (_GetFingerPrint(sb))
            {
                return sb.ToString();
            }
            else
            {
                return null;
            }
        }
    }
}
