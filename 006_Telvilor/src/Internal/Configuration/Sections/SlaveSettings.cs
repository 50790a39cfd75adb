using System;
using System.Collections.Generic;

namespace Telvilor.Internal.Configuration.Sections
{
    /// <summary>
    /// Contains methods and properties for access to Slave Settings
    /// </summary>
    public class SlaveSettings : TelvilorDevice
    {
        /// <summary>
        /// Creates an instance by a certain section. If something wrong with section we'll still have clear object.
        /// </summary>
        /// <param name="section"></param>
        public SlaveSettings(Section section)
            : base(section)
        {
            // Fields are reset before the name check so a section that does not match still gives
            // an object with null ID and name and an empty port list.
            _id = null;
            _name = null;
            _configurationFilePath = null;
            _ports = new List<Port>();
            //#0039 errors appear when slave section in ini is empty;
            if ((section != null) && (section.Name != null) 
                && (section.Name.Length > 0) && (section.Name.Contains("Slave_Settings")))
            {
                // Everything after the first colon of the section name becomes the ID, so
                // "Slave_Settings:3" gives "3". A colon at index 0 or no colon leaves the ID null.
                int colon = section.Name.IndexOf(":");
                if (colon > 0)
                {
                    _id = section.Name.Substring(colon + 1);
                }
                // Convert.ToString turns a missing key into an empty string rather than null, so
                // Name and the file path are never null once the section name matches.
                _name = Convert.ToString(section.KeyPairs["Model Name"]);
                _configurationFilePath = Convert.ToString(section.KeyPairs["ConfigurationfilePath"]);
            }
        }
    }
}
