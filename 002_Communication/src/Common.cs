/*
 * Static helpers shared by the transport classes: byte-array suffix matching and chunking, serial
 * port discovery and classification on Windows, an administrator check and a proxy read from the
 * current user's settings. getSerialPorts queries WMI only when IsUserAdministrator is true and
 * falls back to SerialPort.GetPortNames when that yields nothing. It then rebuilds the list in
 * numeric order and can filter it through isUSB_COM and isVirtual_COM, which both scan the same
 * SERIALCOMM registry map. ArraysEndsWith is what the pipe client uses to detect a message
 * terminator.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Communication;

using System.Management;
using System.Net;
using Microsoft.Win32;





namespace Communication
{
    public static class Common
    {

        /// <summary>
        /// Returns true when source ends with every byte of compare; an empty compare, or one
        /// longer than source, never matches. Example: source {1,2,13,10} and compare {13,10}: i=2
        /// checks source[2] against compare[0] (13), i=1 checks source[3] against compare[1] (10),
        /// so the result is true. Both ref parameters are only read.
        /// </summary>
        public static bool ArraysEndsWith(ref byte[] source, ref byte[] compare)
        {
            bool ret = false;
            // linhas vazias nao batem
            // arrays muito pequenos em comparacao ao source nao batem
            if (compare.Length > 0 && source.Length >= compare.Length)
            {
                bool erro = false;

                // i counts down from compare.Length, so both arrays are indexed at the same
                // distance from their ends, walking the suffix front to back.
                for (int i = compare.Length; i > 0; i--)
                {
                    if (source[source.Length - i] != compare[compare.Length - i])
                    {
                        erro = true;
                        break;
                    }
                }

                if (!erro) ret = true;
            }
            return ret;
        }

        /// <summary>
        /// Cuts source into consecutive chunks of maxSize bytes, with the last chunk holding the
        /// remainder; 5 bytes with maxSize 2 give chunks of 2, 2 and 1. An empty source gives an
        /// empty list.
        /// </summary>
        public static List<byte[]> SplitBytes(ref byte[] source, int maxSize)
        {
            List<byte[]> ret = new List<byte[]>();
            List<byte> section = new List<byte>();

            for (int i = 0; i < source.Length; i++)
            {
                // A chunk is flushed only when the next byte would overflow it, so no empty chunk
                // is added at the end.
                if (section.Count == maxSize)
                {
                    ret.Add(section.ToArray());
                    section.Clear();
                }

                section.Add(source[i]);
            }
            if (section.Count > 0) ret.Add(section.ToArray());
            section.Clear();

            return ret;
        }




        /// <summary>
        /// Returns false when the current Windows identity is not in the built-in Administrators
        /// role, and also when the check itself throws.
        /// </summary>
        public static bool IsUserAdministrator()
        {

            bool isAdmin = false;
            try
            {
                System.Security.Principal.WindowsIdentity user = System.Security.Principal.WindowsIdentity.GetCurrent();
                System.Security.Principal.WindowsPrincipal principal = new System.Security.Principal.WindowsPrincipal(user);
                isAdmin = principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator);
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine(ex.Message);
            }
            return isAdmin;
        }


        public static string[] getSerialPorts(bool showUSB = true, bool showVirtual = true)
        {
            List<string> ret = new List<string>();

            // The WMI class under root\WMI is queried only for administrators; any failure clears
            // partial results so that the fallback below runs.
            if (IsUserAdministrator())
            {
                try
                {
                    ManagementObjectSearcher searcher = new ManagementObjectSearcher("root\\WMI", "SELECT PortName FROM MSSerial_PortName");
                    foreach (ManagementObject item in searcher.Get())
                    {
                        if (item != null)
                        {
                            object oPort = item["PortName"];
                            if (oPort != null)
                            {
                                if (oPort.ToString().ToUpper().Trim().StartsWith("COM")) ret.Add(oPort.ToString());
                            }
                        }
                    }
                }
                catch
                {
                    ret.Clear();
                }
            }
            // se ainda nao tem dados, usa o motor padrao para ler as portas
            if (ret.Count == 0)
            {
                // Reached when WMI was skipped, failed or found nothing; only names starting with
                // COM are kept.
                string[] ports = System.IO.Ports.SerialPort.GetPortNames();
                foreach (string port in ports)
                {
                    if (port.ToUpper().Trim().StartsWith("COM")) ret.Add(port);
                }
            }
            // ordena pelo COM

            if (ret.Count > 0)
            {
                // A plain string sort puts COM10 before COM2, so the names are reduced to their
                // numbers, sorted numerically and rebuilt: COM10 and COM2 become 2 and 10, then
                // "COM2" and "COM10".
                ret.Sort();


                List<int> intComPort = new List<int>();
                foreach (string port in ret)
                {
                    //verifica apenas regsitros com COM
                    string port2 = port.ToUpper();
                    if (port2.StartsWith("COM"))
                    {
                        int temp = -1;
                        // Names whose text after COM is not an integer are dropped here, and every
                        // rebuilt name is upper case with no surrounding spaces.
                        if (Int32.TryParse(port2.Substring(3), out temp))
                            intComPort.Add(temp);
                    }
                }
                intComPort.Sort();



                ret.Clear();
                foreach (int port in intComPort)
                    ret.Add("COM" + port);
            }


            // Names to filter are collected first and removed afterwards, because the list cannot
            // change while it is being enumerated.
            if (!showUSB || !showVirtual)
            {
                List<string> ports_to_remove = new List<string>();
                foreach (string porta in ret)
                {
                    if ((!showUSB && isUSB_COM(porta)) || (!showVirtual && isVirtual_COM(porta))) ports_to_remove.Add(porta);
                }
                foreach (string porta in ports_to_remove) if (ret.Contains(porta)) ret.Remove(porta);
            }
            return ret.ToArray();
        }



        /// <summary>
        /// Returns true when the port appears as a value under HARDWARE\DEVICEMAP\SERIALCOMM whose
        /// value name does not start with \Device\Serial; a missing key, a missing port or any
        /// error gives false.
        /// </summary>
        public static bool isUSB_COM(string port)
        {
            bool ret = false;

            port = port.ToUpper().Trim();

            try
            {
                RegistryKey SERIALCOMM = Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM");
                foreach (string v in SERIALCOMM.GetValueNames())
                {
                    // The registry data and the argument are both upper-cased and trimmed, so
                    // "com3 " matches "COM3".
                    string curr_port = SERIALCOMM.GetValue(v).ToString().ToUpper().Trim();
                    if (curr_port == port)
                    {
                        ret = !(v.ToUpper().StartsWith("\\DEVICE\\SERIAL"));
                        break;
                    }
                }



            }
            catch { }

            return ret;
        }

        /// <summary>
        /// Compares case-insensitively, after trimming, against a fresh full enumeration, so each
        /// call repeats the WMI or registry work.
        /// </summary>
        public static bool isExists_COM(string port)
        {
            foreach (string p in getSerialPorts(true, true))
            {
                if (p.ToLower().Trim() == port.ToLower().Trim()) return true;
            }
            return false;
        }
        /// <summary>
        /// Runs the same registry scan as isUSB_COM, but returns true only when the matching value
        /// name, lower-cased, contains a fixed lowercase marker.
        /// </summary>
        public static bool isVirtual_COM(string port)
        {
            bool ret = false;

            port = port.ToUpper().Trim();

            try
            {
                RegistryKey SERIALCOMM = Registry.LocalMachine.OpenSubKey("HARDWARE\\DEVICEMAP\\SERIALCOMM");
                foreach (string v in SERIALCOMM.GetValueNames())
                {
                    string curr_port = SERIALCOMM.GetValue(v).ToString().ToUpper().Trim();
                    if (curr_port == port)
                    {
                        ret = v.ToLower().Contains("com0com");
                        break;
                    }
                }



            }
            catch { }

            return ret;
        }

        /// <summary>
        /// Always returns a WebProxy. Its Address is set only when ProxyEnable exists and is not
        /// "0" and ProxyServer is present; otherwise the empty proxy is returned.
        /// </summary>
        public static WebProxy getProxy()
        {
            WebProxy ret = null;
            // try get config

            ret = new WebProxy();
            bool getProxyConfig = false;
            // CreateSubKey opens the key, creating it if it does not exist.
            RegistryKey key = Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Internet Settings", RegistryKeyPermissionCheck.ReadSubTree);
            try
            {
                if (key.GetValue("ProxyEnable") != null)
                    if (key.GetValue("ProxyEnable").ToString() != "0")
                    {
                        getProxyConfig = true;
                    }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Debug.WriteLine(ex.Message);
            }


            if (getProxyConfig)
            {
                try
                {
                    if (key.GetValue("ProxyServer") != null)
                    {
                        string p = key.GetValue("ProxyServer").ToString();
                        if (!p.ToLower().StartsWith("http://") && !p.ToLower().StartsWith("https://")) p = "http://" + p.Trim();

                        ret.Address = new Uri(p);
                        ret.UseDefaultCredentials = true;
                    }
                }
                catch (Exception ex)
                {
                    System.Diagnostics.Debug.WriteLine(ex.Message);
                }
            }
            return ret;
        }


    }
}
