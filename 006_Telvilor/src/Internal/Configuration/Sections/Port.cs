/*
 * Describes one device port read from a configuration Section. The constructor sets only the name
 * and empty command and alert lists. SetDevice then splits the section name into type, device id
 * and device number, and reads the driver, descriptions, flags, on/off commands, commands and
 * alerts from the key-value pairs. GetPortId joins the three name parts, and Equals and
 * GetHashCode both compare that id ignoring case, so ports with the same id are equal whatever
 * their Name. SetDevice must run before IsIRPort, which needs a non-null type.
 */
using System;
using System.Collections.Generic;

namespace Telvilor.Internal.Configuration.Sections
{
    public class Port
    {
        #region Members

        private string _name;
        private string _type;
        private string _deviceId;
        private string _deviceNum;
        private string _driverName;
        private string _defaultPortDescription;
        private string _userPortDescription;
        private string _onCommand;
        private string _offCommand;
        private bool   _mainDisplay;
        private bool   _isLampQuery;
        private bool _isPowerQuery;
        private List<Command> _commands;
        private List<string> _alerts;

        #endregion

        #region Properties

        public string Name
        {
            get { return _name; }
        }

        public string Type
        {
            get { return _type; }
        }

        public string DeviceId
        {
            get { return _deviceId; }
        }

        public string DeviceNum
        {
            get { return _deviceNum; }
        }

        public string DriverName
        {
            get { return _driverName; }
        }

        public string DefaultPortDescription
        {
            get { return _defaultPortDescription; }
        }

        public string UserPortDescription
        {
            get { return _userPortDescription; }
        }

        public string OnCommand
        {
            get { return _onCommand; }
        }

        public string OffCommand
        {
            get { return _offCommand; }
        }

        public bool MainDisplay
        {
            get { return _mainDisplay; }
        }

        public bool IsLampQuery
        {
            get { return _isLampQuery; }
        }

        public bool IsPowerQuery
        {
            get { return _isPowerQuery; }
        }
        
        /// <summary>
        /// Returns the port's own list, so a caller that changes it changes this port.
        /// </summary>
        public List<Command> Commands
        {
            get { return _commands; }
        }

        public List<string> Alerts
        {
            get { return _alerts; }
        }

        #endregion

        #region Public

        public Port(string name)
        {
            _name = name;
            _type = null;
            _deviceId = null;
            _deviceNum = null;
            _driverName = null;
            _defaultPortDescription = null;
            _userPortDescription = null;
            _onCommand = null;
            _offCommand = null;
            _mainDisplay = false;
            _isLampQuery = false;
            _isPowerQuery = false;
            _commands = new List<Command>();
            _alerts = new List<string>();
        }

        public void SetDevice(Section section)
        {
            // The name is split at its first two colons: "IR:1:12" gives Type "IR", DeviceId "1"
            // and DeviceNum "12". With no colon, or only one at the start, all three parts stay
            // null. With a single colon, only Type is set.
            int index = section.Name.IndexOf(":");
            if (index > 0)
            {
                _type = section.Name.Substring(0, index);
                int nextIndex = section.Name.IndexOf(":", index + 1);
                if (nextIndex > 0)
                {
                    _deviceId = section.Name.Substring(index + 1, nextIndex - index - 1);
                    _deviceNum = section.Name.Substring(nextIndex + 1);
                }
            }

            // The Hashtable returns null for a missing key, and Convert.ToString turns that null
            // into an empty string.
            _driverName = Convert.ToString(section.KeyPairs[Constants.DRIVER_NAME]);
            _defaultPortDescription = Convert.ToString(section.KeyPairs[Constants.DEFAULT_PORT_DESCRIPTION]);
            _userPortDescription = Convert.ToString(section.KeyPairs[Constants.USER_PORT_DESCRIPTION]);
            // An absent flag defaults to "false". A present string value must read as a Boolean,
            // such as "True" or "false" in any case, or Convert.ToBoolean throws FormatException.
            _isPowerQuery = Convert.ToBoolean(section.KeyPairs[Constants.IS_POWER_QUERY] == null ? "false" : section.KeyPairs[Constants.IS_POWER_QUERY]);
            _isLampQuery = Convert.ToBoolean(section.KeyPairs[Constants.IS_LAMP_QUERY] == null ? "false" : section.KeyPairs[Constants.IS_LAMP_QUERY]);
            _mainDisplay = Convert.ToBoolean(section.KeyPairs[Constants.MAIN_DISPLAY] == null ? "false" : section.KeyPairs[Constants.MAIN_DISPLAY]);
            _onCommand = Convert.ToString(section.KeyPairs[Constants.DEVICE_ON_COMMAND]);
            _offCommand = Convert.ToString(section.KeyPairs[Constants.DEVICE_OFF_COMMAND]);

            // Power querying is switched off unless the on and off commands are both non-empty and
            // neither contains "N/A" in any letter case.
            if (string.IsNullOrEmpty(_onCommand) || _onCommand.ToUpper().Contains("N/A") ||
                string.IsNullOrEmpty(_offCommand) || _offCommand.ToUpper().Contains("N/A"))
            {
                _isPowerQuery = false;
            }

            // Every key containing "Default_Cmd" becomes a Command built from the key and its
            // value. Every key containing "EN_Alert" adds its value to the alerts. Both tests
            // ignore case, and one key can match both.
            foreach (String pair in section.KeyPairs.Keys)
            {
                if (pair != null)
                {
                    if (pair.ToUpper().Contains(Constants.DEFAULT_CMD.ToUpper()))
                    {
                        Command cm = new Command(pair, Convert.ToString(section.KeyPairs[pair]));
                        _commands.Add(cm);
                    }
                    if (pair.ToUpper().Contains(Constants.EN_ALERTS.ToUpper()))
                    {
                        String alertName = section.KeyPairs[pair].ToString();
                        _alerts.Add(alertName);
                    }
                }
            }

            if (_commands != null)
            {
                // Hashtable enumeration order is not defined, so the commands are sorted with
                // Command.CompareByUserNames. The alerts keep the enumeration order.
                _commands.Sort(Command.CompareByUserNames);
            }
        }

        public string GetPortId()
        {
            return GetPortId("_");
        }

        /// <summary>
        /// Null parts join as empty text. Type "IR", DeviceId "1" and DeviceNum "12" give "IR_1_12"
        /// with the default separator.
        /// </summary>
        public string GetPortId(string separator)
        {
            return Type + separator + DeviceId + separator + DeviceNum; 
        }

        public bool IsIRPort()
        {
            return _type.Contains("IR");
        }
        
        /// <summary>
        /// Only an object whose runtime type is exactly Port can be equal, so a subclass instance
        /// never is. Because case is ignored, ids "ir_1_12" and "IR_1_12" match.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj == null || !obj.GetType().Equals(typeof(Port)))
            {
                return false;
            }

            Port port = (Port)obj;

            return port.GetPortId().ToUpper().Equals(GetPortId().ToUpper());
        }

        public override int GetHashCode()
        {
            return GetPortId().ToUpper().GetHashCode();
        }

        #endregion
    }
}
