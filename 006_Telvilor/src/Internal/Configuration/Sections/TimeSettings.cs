/*
 * Reads a configuration section whose name contains "Time_Settings" into a device object, keeping
 * its id and its NTP sync support value as text.
 */
using System;

namespace Telvilor.Internal.Configuration.Sections
{
    public class TimeSettings : TelvilorDevice
    {
     	#region Variables

        private string _ntpSyncSupport;
      
        public string NtpSyncSupport { get { return _ntpSyncSupport; } }
     
        #endregion


        #region Constructors.

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="section"></param>
        public TimeSettings(Section section)
            : base(section)
        {
            _ntpSyncSupport = null;
            if (section != null && section.Name != null && section.Name.Length > 0 && section.Name.Contains("Time_Settings"))
            {
                // For "Time_Settings:3" the colon is at index 13, so the id becomes "3"; with no
                // colon (-1) or a leading colon (0), the id is left as the base constructor set
                // it.
                int dotPosition = section.Name.IndexOf(":");
                if (dotPosition > 0)
                {
                    _id = section.Name.Substring(dotPosition + 1);
                }
                _ntpSyncSupport = Convert.ToString(section.KeyPairs["NTP_SYNC_SUPPORT"]);

            }
        

        }

        #endregion
    }
}
