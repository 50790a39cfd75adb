/*
 * Builds a master device's connection settings from one configuration section. The base
 * constructor sees the section first. The body then resets the shared device fields and fills
 * them, along with the IP address, the port and up to five ADIO modes, from the section's key
 * pairs. Callers read the results through IP, Port and ADIOMode.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Telvilor.Internal.Configuration.Sections
    
{
    public class MasterSettings: TelvilorDevice
    {
        private string _ip;
        private string[] _adioMode;
        private string _port;

        #region Properties
        public string IP { get { return _ip; } }

        public string Port
        {
            get { return _port; }
        }
        
        /// <summary>
        /// portNum is a zero-based index into a ten-slot array. Only slots 0 to 4 are ever filled,
        /// so 5 to 9 return null and anything outside 0 to 9 throws IndexOutOfRangeException.
        /// </summary>
        public string ADIOMode(int portNum)
        {
            return _adioMode[portNum];
        }
        #endregion


        #region Constructor
        public MasterSettings(Section section)
            : base(section)
        {
            // Whatever the base constructor set for these shared fields is cleared here. A section
            // that fails the name check leaves null id, name, IP and port and an empty port list.
            _id = null;
            _name = null;
            _ip = null;
            _port = null;
            _ports = new List<Port>();
            _configurationFilePath = null;
            _adioMode = new string[10];

            if (section != null && section.Name != null && section.Name.Length > 0 && section.Name.Contains("Master_Settings")) {
                // The id is the text after the first colon, so "Master_Settings:2" gives "2". With
                // no colon, or a colon as the first character, the id stays null.
                int index = section.Name.IndexOf(":");
                if (index > 0)
                    _id = section.Name.Substring(index + 1);
                _name = Convert.ToString(section.KeyPairs["Model Name"]);
                _ip = Convert.ToString(section.KeyPairs["IP Address"]);
                _port = Convert.ToString(section.KeyPairs["Port"]);               
                _configurationFilePath = Convert.ToString(section.KeyPairs["ConfigurationfilePath"]);
                _adioMode[0] = Convert.ToString(section.KeyPairs["ADIO Mode 1"]);
                _adioMode[1] = Convert.ToString(section.KeyPairs["ADIO Mode 2"]);
                _adioMode[2] = Convert.ToString(section.KeyPairs["ADIO Mode 3"]);
                _adioMode[3] = Convert.ToString(section.KeyPairs["ADIO Mode 4"]);
                _adioMode[4] = Convert.ToString(section.KeyPairs["ADIO Mode 5"]);

            }
        }
        #endregion

    }
}
