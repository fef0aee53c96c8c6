/*
 * Reports the system proxy settings by passing the Windows Internet Settings path and a value
 * name, ProxyEnable or ProxyServer, to iph81a.a and using the string it returns.
 */
using System;
using Microsoft.Win32;


namespace nsoftware.core {
	internal class SystemProxySettings : ICloneable {
    public static bool IsProxyEnabled() {
      String v = iph81a.a("Software\\Microsoft\\Windows\\CurrentVersion\\Internet Settings", "ProxyEnable");
      // Only the exact string "1" counts as enabled; any other text, such as "0", gives false.
      return v.Equals("1");
    }
    
    public static String GetProxyServer() {
      return iph81a.a("Software\\Microsoft\\Windows\\CurrentVersion\\Internet Settings", "ProxyServer");
    }

		public object Clone() {
			return this.MemberwiseClone();
		}

    private static String key = "";
	
	} // class
	

} // namespace
