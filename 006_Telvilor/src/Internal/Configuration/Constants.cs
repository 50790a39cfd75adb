/*
 * Holds the string constants used to read configuration data. Most are section names, or the key
 * names that code such as Port.SetDevice looks up in a Section's key-value pairs, grouped by the
 * section they belong to. One is a regular expression for a three-part, colon-separated name. The
 * values are matched exactly as written, spaces and underscores included. Section stores its pairs
 * in a default Hashtable, so lookups on these keys are case-sensitive and the source data must use
 * the same spelling.
 */
namespace Telvilor.Internal.Configuration
{
    public class Constants
    {
        /// <summary>
        /// Captures any text, then two colon-separated numbers of one to three digits, such as
        /// IR:1:12. This is the same shape as the Type:DeviceId:DeviceNum names that Port.SetDevice
        /// splits. A lone 0 fits none of the number alternatives, while 00 or 007 do. The pattern
        /// has no anchors, so it can match inside longer text.
        /// </summary>
        public const string PORT_REGEX_STRING = @"(.*)\:([1-9]|[0][1-9]|[0-9][0-9]|[0-9][0-9][0-9])\:([1-9]|[0][1-9]|[0-9][0-9]|[0-9][0-9][0-9])";

        #region Master section

        public const string MASTER_SETTINGS = "Master_Settings";
        public const string MODEL_NAME = "Model Name";
        public const string ADIO_MODE_1 = "ADIO Mode 1";
        public const string ADIO_MODE_2 = "ADIO Mode 2";
        public const string ADIO_MODE_3 = "ADIO Mode 3";
        public const string ADIO_MODE_4 = "ADIO Mode 4";
        public const string ADIO_MODE_5 = "ADIO Mode 5";
        public const string IP_ADDRESS = "IP Address";
        public const string PORT = "Port";
        public const string DEVICE_PORTS = "Device_Ports";

        #endregion

        #region Slave section

        public const string SLAVE_SETTINGS = "Slave_Settings";
        public const string MACROS = "Macros";

        #endregion

        #region Webapp section

        public const string WORKING_DIRECTORY_FOLDER = "Working_Directory_Folder";

        #endregion

        #region Device_Ports section

        public const string WEB_PAGE_SETTINGS = "Web_Page_Settings";
        public const string BUTTON_COUNT = "Button Count";
        public const string LIGHT_COLORS = "Light Colors";
        public const string KNOB_LEDS_COUNT = "Knob Leds Count";
        public const string BUTTON_LABEL = "Button Label";
        public const string BUTTON_BEHAVIOR = "Button Behavior";
        public const string PATH = "Path";
        public const string MAIN_DISPLAY = "Main Display";
        public const string DRIVER_NAME = "Driver Name";
        public const string DEFAULT_PORT_DESCRIPTION = "Default Port Description";
        public const string USER_PORT_DESCRIPTION = "User Port Description";
        public const string DEVICE_ON_COMMAND = "Device_On_Command";
        public const string DEVICE_OFF_COMMAND = "Device_Off_Command";
        public const string COMMAND = "Command";

        /// <summary>
        /// Port.SetDevice reads these as Boolean flags, and a missing key counts as false.
        /// </summary>
        public const string IS_POWER_QUERY = "IsPowerQuery";
        public const string IS_LAMP_QUERY = "IsLampQuery";

        #endregion

        #region Web_Page_Settings section
        public const string LANGUAGE = "Language";
        public const string COLOR_SCHEME = "ColorScheme";
        public const string LOGO_URL = "LogoURL";
        public const string LOGO_FILE = "LogoFileName";
        public const string ROOM_NAME = "RoomName";
        public const string CONFIGURATION_FILE_PATH = "ConfigurationfilePath";
        public const string FIRST_DAY_OF_WEEK = "FirstDayOfWeek";
        #endregion

        #region Commands
        /// <summary>
        /// Port.SetDevice treats any key containing this text, in any letter case, as a command,
        /// and it treats keys containing EN_ALERTS the same way for alerts.
        /// </summary>
        public const string DEFAULT_CMD = "Default_Cmd";
        #endregion

        #region Alerts
        public const string EN_ALERTS = "EN_Alert";
        #endregion
    }
}
