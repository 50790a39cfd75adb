/*
 * Builds the time settings page from its HTML template. It fills in the master name, then either
 * inserts the NTP section with two startup query calls or blanks both NTP placeholders. Finally
 * the navigation and header panel generators fill their parts. NTP support is on by default and
 * can be changed only through the write-only property, which must be set before the page is
 * generated.
 */
using System;
using System.Text;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class SettingsTimePageGenerator : PageGenerator
    {
        private bool _SupportNTPSynchronization = true;
        private const string INIT_SCRIPT = "getSlaveID('{0}');";
        private const string TEMPLATE_FILE_NAME = "settingsTime.htm";
        private const string SLAVE_TEMPLATE_FILE_NAME = "slaveSettingsTemplate.htm";
        private const string SETTING_TIME_NTP_FILE_NAME = "SettingsTimeNTP.htm";

        /// <summary>
        /// Defines if the target System support  NTP synchronize method
        /// </summary>
        public bool SupportNTPSynchronization { set { _SupportNTPSynchronization = value; } }



        #region Methods.

        protected override string GeneratePage()
        {
            string page = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);

            page = page.Replace("%MASTER_NAME%", Configuration.MasterSettings.Name);
            
            // Both NTP placeholders are replaced on either branch, so no raw marker text is left
            // in the output.
            if (_SupportNTPSynchronization)
            {
                 string value = "getSyncMethod();" + Environment.NewLine +"getLocalTimeOffset();";
                 page = page.Replace("%NTP_DATE_SUPPORT_QUERIES_SEND%", value);
                 string htm = ResourceGetter.GetString(ResourceGetter.RMType.Templates, SETTING_TIME_NTP_FILE_NAME);
                 page = page.Replace("%SETTING_TIME_NTP%", htm);
                 
            }
            else
            {
                page = page.Replace("%NTP_DATE_SUPPORT_QUERIES_SEND%", "");
                page = page.Replace("%SETTING_TIME_NTP%", "");

            }
            page = NavigationPanelGenerator.GeneratePanel(page, Configuration, new SelectedMenu());
            page = HeaderPanelGenerator.GeneratePanel(page, Configuration);

            return page;
        }

        #endregion
    }
}
