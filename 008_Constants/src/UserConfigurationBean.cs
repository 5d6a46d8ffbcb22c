/*
 * Re-exposes the names of a user's connection settings and four settings service names from the
 * SDK UserConfigurationBean in the Constants namespace. Every member reads the SDK member of the
 * same name. Unlike the other bean classes here, this class defines no parameter count and no
 * Field1 to Field4 names. No initializer reads another member of the class, so the fields can be
 * reordered without changing any value.
 */
namespace Constants
{
    /// <summary>
    /// Connection settings column names, copied from
    /// IxbeLix.SDKAlgo.Constants.UserConfigurationBean when this class is first initialized.
    /// Because the fields are public and not readonly, assigning one here changes it for every
    /// caller in the process, but the SDK class keeps its own value. The set covers interactive,
    /// broadcast and chart endpoints, FTP download settings, compression flags, market watch
    /// limits, tickers and keep-alive times. These are column names only; the actual addresses and
    /// ports live in the rows they label.
    /// </summary>
    public class UserConfigurationBean
    {
        /// <summary>
        /// Naming the SDK type in full keeps the initializer from resolving UserConfigurationBean
        /// to this class, which would make each field copy its own null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_Id;
        public static string f_UsId = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_UsId;
        /// <summary>
        /// f_PFId is spelled with a capital F, unlike TradingRights.f_PfId. C# names are case
        /// sensitive, so the two cannot be swapped in code.
        /// </summary>
        public static string f_PFId = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_PFId;
        public static string f_ServerURL = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ServerURL;
        public static string f_ConnectionMode= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ConnectionMode;
        public static string f_BroadcastMode= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastMode;
        /// <summary>
        /// The interactive, broadcast and broadcast receive settings each come as an IP name and a
        /// port name, and all six read different SDK members.
        /// </summary>
        public static string f_InteractiveIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_InteractiveIP;
        public static string f_InteractivePort= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_InteractivePort;
        public static string f_BroadcastIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastIP;
        public static string f_BroadcastPort= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastPort;
        public static string f_BroadcastReceiveIP = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastReceiveIP;
        public static string f_BroadcastReceivePort= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastReceivePort;
        public static string f_FtpServerIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_FtpServerIP;
        public static string f_FtpUserName= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_FtpUserName;
        public static string f_FtpPassword= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_FtpPassword;
        public static string f_FtpPath= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_FtpPath;
        public static string f_SecuritiesFileName= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_SecuritiesFileName;
        public static string f_ContractsFileName= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ContractsFileName;
        /// <summary>
        /// f_HttpCompressed and f_SocketCompressed name two separate flags, each read from its own
        /// SDK member.
        /// </summary>
        public static string f_HttpCompressed= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_HttpCompressed;
        public static string f_SocketCompressed= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_SocketCompressed;
        public static string f_ShowCharts= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ShowCharts;
        public static string f_ChartsBroadcastIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ChartsBroadcastIP;
        public static string f_ChartsBroadcastPort= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ChartsBroadcastPort;
        public static string f_ChartsServerIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ChartsServerIP;
        public static string f_ChartsServerPort= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ChartsServerPort;
        public static string f_MaximumMarketWatch= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_MaximumMarketWatch;
        public static string f_TokensPerMarketWatch= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_TokensPerMarketWatch;
        /// <summary>
        /// f_ZALVITROTicker and f_NSETicker keep their upper-case prefixes exactly as in the SDK,
        /// so changing the case on either side breaks the match.
        /// </summary>
        public static string f_ZALVITROTicker= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_ZALVITROTicker;
        public static string f_NSETicker= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_NSETicker;
        public static string f_BroadcastKeepAliveTime = IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_BroadcastKeepAliveTime;
        /// <summary>
        /// The extra t in f_InteractivetKeepAliveTime is part of the SDK member name too.
        /// Correcting it here alone breaks the build, and correcting it in the SDK alone breaks
        /// this line.
        /// </summary>
        public static string f_InteractivetKeepAliveTime= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_InteractivetKeepAliveTime;
        public static string f_HttpDownloadURL= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_HttpDownloadURL;
        public static string f_JSPBroadcastServerIP= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_JSPBroadcastServerIP;
        public static string f_CreatedBy= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_CreatedBy;
        public static string f_CreatedAt= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_CreatedAt;
        public static string f_LastUpdatedBy= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_LastUpdatedAt;
        public static string f_RowState= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.f_RowState;

        /// <summary>
        /// Four service names follow, for edit, pre-edit, list and delete, each read from the SDK
        /// member of the same name.
        /// </summary>
        public static string SERVLET_NAME_EDIT_USERCONFIGURATION=IxbeLix.SDKAlgo.Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION;
        public static string SERVLET_NAME_PREEDIT_USERCONFIGURATION= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION;
        public static string SERVLET_NAME_LIST_USERCONFIGURATION= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.SERVLET_NAME_LIST_USERCONFIGURATION;
        public static string SERVLET_NAME_DELETE_USERCONFIGURATION= IxbeLix.SDKAlgo.Constants.UserConfigurationBean.SERVLET_NAME_DELETE_USERCONFIGURATION;
    }
}
