/*
 * Appends timestamped messages to an existing log file in the current directory; LogWrite chooses
 * the file and Log formats the entry. A caller-specific file is preferred, falling back to a
 * shared log.txt with the caller's name prefixed to the message. Every message is also sent to
 * debug output, and errors are printed to the console rather than thrown.
 */
namespace LogProgram
{
    using System;
    using System.IO;
    using System.Runtime.CompilerServices;

    public static class LogWriter
    {
        #region Methods

        public static void LogWrite(string callname, string logMessage)
        {
            string pathname = "";
            System.Diagnostics.Debug.WriteLine(logMessage);

            String s1 = Directory.GetCurrentDirectory();
            try
            {
                pathname = s1 + @"\" + callname+@"_log.txt";
                if (!File.Exists(pathname))
                {
                    pathname = s1 + @"\log.txt";
                    // If neither file exists, the empty path means nothing is written, so log
                    // files are never created here.
                    if (!File.Exists(pathname))
                        pathname = "";
                    else
                    {
                        logMessage = callname + " :" + logMessage;
                    }
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine( logMessage); Console.WriteLine( ex.ToString());
            }

            if (pathname != "")

                try
                {
                    using (StreamWriter w = File.AppendText(pathname))
                    {
                        Log(logMessage, w);
                    }
                }
                catch (Exception ex)
                {
                    Console.WriteLine( logMessage); Console.WriteLine( ex.ToString());
                }
        }

        public static void Log(string logMessage, TextWriter txtWriter)
        {
            try
            {
                // Each entry is a blank line, a time-and-date header, the message after a colon,
                // then a dashed separator.
                txtWriter.WriteLine("\r\n{0} {1}", DateTime.Now.ToLongTimeString(),
                    DateTime.Now.ToShortDateString());
                txtWriter.WriteLine(":{0}", logMessage);
                txtWriter.WriteLine("----------------------------------------------------------------------------");
            }
            catch (Exception ex)
            {
                Console.WriteLine( logMessage); Console.WriteLine( ex.ToString());
            }
        }

        #endregion
    }
}
