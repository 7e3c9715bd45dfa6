namespace Global
{
    /// <summary>
    /// The fields one exchange with the switch shares between the driver classes and their callers:
    /// the port in use, the reply read, and the two-line big-response state.
    /// </summary>
    public class clsTestRes
    {
        public static string g_strCOM = string.Empty;
        public static string g_strResult = string.Empty;
        public static string g_strResult_2 = string.Empty;
        public static bool g_blBigResponse;
        public static bool g_blBigResponse_First;
    }
}
