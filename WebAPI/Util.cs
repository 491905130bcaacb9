/*
 * Reads drive C:'s volume serial through WMI and parses its hexadecimal text as an unsigned 32-bit
 * number, so "1A2B3C4D" gives 439041101.
 */
using System;
using System.Management;
using System.Globalization;

namespace WebAPI
{
    public class Util
    {
        public static UInt32 GetVolumeSerial()
        {
            ManagementObject disk = new ManagementObject("Win32_LogicalDisk=\"C:\"");
            return UInt32.Parse((string)disk.Properties["VolumeSerialNumber"].Value, NumberStyles.HexNumber);
        }
    }
}
