/*
 * Builds a device description from configuration sections. The constructor collects per-button
 * labels and behaviours from one section's keys, and AddDevicePorts and AddConnectedPorts later
 * append port names and Port objects from further sections. Static helpers classify section names
 * by whether they contain "SERIAL" or "IR" in any case. GetAllConnectedDevices filters the
 * collected ports down to those that carry a driver name.
 */
using System;
using System.Collections.Generic;
using System.Collections;

namespace Telvilor.Internal.Configuration.Sections
{
    public class TelvilorDevice
    {
        public const String SERIAL_PREFIX = "SERIAL";
        public const String IR_PREFIX = "IR";

        protected String _id;
        protected String _name;
        protected String _configurationFilePath;
        protected List<Port> _ports;
        protected List<String> _devicePorts;

        /// <summary>
        /// Case-insensitive substring test: "Serial1" or "ir2" counts as a port, and so does any
        /// name that merely contains the letters "ir", e.g. "Airport".
        /// </summary>
        public static bool IsPort(String sectionName)
        {
            if (sectionName != null)
            {
                sectionName = sectionName.ToUpper();
                if (sectionName.Contains(SERIAL_PREFIX) ||
                    sectionName.Contains(IR_PREFIX))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Same test as IsPort, extended to names that contain "DEVICE_PORTS" in any case.
        /// </summary>
        public static bool IsPortSection(String sectionName)
        {
            if (sectionName != null)
            {
                sectionName = sectionName.ToUpper();
                if (sectionName.Contains(SERIAL_PREFIX) ||
                    sectionName.Contains(IR_PREFIX) ||
                    sectionName.Contains("Device_Ports".ToUpper()))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns the prefix text as written in the name, not a number: "Serial3" gives "Serial"
        /// and "ir2" gives "ir". SERIAL is tested first, so a name containing both yields the
        /// serial part; null or no match gives null.
        /// </summary>
        public static String GetPortName(String sectionName)
        {
            if (sectionName != null)
            {
                if (sectionName.ToUpper().IndexOf(SERIAL_PREFIX) >= 0)
                {
                    int index = sectionName.ToUpper().IndexOf(SERIAL_PREFIX);
                    return sectionName.Substring(index, SERIAL_PREFIX.Length);
                }
                else if (sectionName.ToUpper().IndexOf(IR_PREFIX) >= 0)
                {
                    int index = sectionName.ToUpper().IndexOf(IR_PREFIX);
                    return sectionName.Substring(index, IR_PREFIX.Length);
                }
            }
            return null;
        }

        /// <summary>
        /// Keyed by the button id left after the constructor strips the key text, e.g. "3".
        /// </summary>
        protected Hashtable _buttonLabels = new Hashtable();
        protected Hashtable _buttonBehavior = new Hashtable();

        public String ID { get { return _id; } }
        public String Name { get { return _name; } }
        public String ConfigurationFilePath { get { return _configurationFilePath; } }
        public List<Port> Ports { get { return _ports; } }
        public List<String> DevicePorts { get { return _devicePorts; } }

        public Hashtable ButtonLabels { get { return _buttonLabels; } }
        public Hashtable ButtonBehavior { get { return _buttonBehavior; } }

        public void AddDevicePorts(Section section)
        {
            // Unlike IsPortSection, this name match is case-sensitive. The list is created on the
            // first match, so DevicePorts stays null until then.
            if (section != null && section.Name != null && section.Name.Length > 0 && section.Name.Contains("Device_Ports"))
            {
                if (this._devicePorts == null)
                    this._devicePorts = new List<String>();
                foreach (String port in section.KeyPairs.Keys)
                {
                    _devicePorts.Add(port);
                }
            }
        }

        public void AddConnectedPorts(Section section)
        {
            // Each matching section adds one Port, named after the section and configured from
            // that same section; _ports stays null until the first match.
            if (section != null && IsPort(section.Name))
            {
                if (_ports == null)
                {
                    _ports = new List<Port>();
                }
                Port port = new Port(section.Name);
                port.SetDevice(section);
                _ports.Add(port);
            }
        }

        public List<Port> GetAllConnectedDevices()
        {
            List<Port> allPorts = new List<Port>();
            // Needs at least one earlier AddConnectedPorts match, because _ports is null until
            // then.
            foreach (Port port in _ports)
            {
                if (port != null && port.DriverName != null && port.DriverName.Length > 0)
                    allPorts.Add(port);
            }
            return allPorts;
        }

        public int getIntID()
        {
            // A null or non-numeric ID yields 0 instead of an exception.
            try
            {
                return int.Parse(this.ID);
            }
            catch
            {
                return 0;
            }
        }

        public TelvilorDevice(Section section)
        {
            // A key "Button Label 3" is stored under "3" in ButtonLabels, and "Button Behavior 3"
            // under "3" in ButtonBehavior. Two keys that reduce to the same id make Hashtable.Add
            // throw.
            foreach (object obj in section.KeyPairs.Keys)
            {
                if (obj != null && obj.ToString().Contains("Button Label"))
                {
                    String newKey = obj.ToString();
                    newKey = newKey.Replace("Button Label", "");
                    newKey = newKey.Replace(" ", "");

                    this._buttonLabels.Add(newKey, section.KeyPairs[obj]);
                }
                if (obj != null && obj.ToString().Contains("Button Behavior"))
                {
                    String newKey = obj.ToString();
                    newKey = newKey.Replace("Button Behavior", "");
                    newKey = newKey.Replace(" ", "");

                    this._buttonBehavior.Add(newKey, section.KeyPairs[obj]);
                }
            }
        }
    }
}
