/*
 * Reads six web page options out of one configuration section and exposes them read-only. The
 * constructor does all the work once, and the getters only return what it stored, so nothing
 * changes after construction.
 */
using System;

namespace Telvilor.Internal.Configuration.Sections
{
    /// <summary>
    /// Contains methods and properties for access to Web Page Settings
    /// </summary>
    public class WebPageSettings
    {
        /// <summary>
        /// Every field stays null unless the section passes the name check below;
        /// HeaderPanelGenerator, for one, tests the logo file for null and empty before using it.
        /// </summary>
        private string _language;
        private string _colorScheme;
        private string _logoUrl;
        private string _logoFile;
        private string _roomName;
        private string _firstDayOfWeek;//#0031

        public string Language
        {
            get { return _language; }
        }

        public string ColorScheme
        {
            get { return _colorScheme; }
        }

        public string LogoUrl
        {
            get { return _logoUrl; }
        }

        public string LogoFile
        {
            get { return _logoFile; }
        }

        public string RoomName
        {
            get { return _roomName; }
        }

        public string FirstDayOfWeek
        {
            get { return _firstDayOfWeek; }
        }

        /// <summary>
        /// Creates an instance by a certain section. If something wrong with section we'll still have clear object.
        /// </summary>
        /// <param name="section"></param>
        public WebPageSettings(Section section)
        {
            _language = null;
            _colorScheme = null;
            _logoUrl = null;
            _logoFile = null;
            _roomName = null;
            _firstDayOfWeek = null;
            // The name only has to contain "Web_Page_Settings", so a longer name with a prefix or
            // suffix still matches; a null, empty or unrelated section leaves every property null
            // instead of throwing.
            if ((section != null) && (section.Name != null) && (section.Name.Length > 0) && (section.Name.Contains("Web_Page_Settings")))
            {
                // Keys are read by fixed names that partly differ from the property names, e.g.
                // LogoUrl comes from "LogoURL" and LogoFile from "LogoFileName".
                _language = Convert.ToString(section.KeyPairs["Language"]);
                _colorScheme = Convert.ToString(section.KeyPairs["ColorScheme"]);
                _logoUrl = Convert.ToString(section.KeyPairs["LogoURL"]);
                _logoFile = Convert.ToString(section.KeyPairs["LogoFileName"]);
                _roomName = Convert.ToString(section.KeyPairs["RoomName"]);
                _firstDayOfWeek = Convert.ToString(section.KeyPairs["FirstDayOfWeek"]);//#0031
            }
        }
    }
}
