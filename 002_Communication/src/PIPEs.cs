/*
 * Holds one public static pipe name string.
 */
namespace Communication
{
    public class PIPEs
    {
        public PIPEs()
        {
        }
        public static string PIPE_SOFTWARE_DINI_SIMULATOR = "DINI_SIMULATOR";
    }
}
