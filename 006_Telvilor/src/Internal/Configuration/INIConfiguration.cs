/*
 * Parses INI text into named sections of key/value pairs, builds master, slave, macro,
 * working-folder and web-page settings from them, then attaches port sections to the matching
 * devices. Load, or LoadFromFile which normalizes line endings and passes the text to Load, must
 * run first, because every query and Validate reads the fields it fills. The device queries look
 * at the master before the slaves. Validate runs its checks in a fixed order and returns the first
 * failure. Its last step deserializes each device's XML layout file through RCXmlConfiguration and
 * validates every control in it.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.Internal.RCConfiguration;
using Telvilor.Internal.RCConfiguration.Controls;
using Telvilor.WebGenerator;
using System.Net;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.Internal.Configuration
{
    public class INIConfiguration
    {
        /// <summary>
        /// Raw text given to Load; Validate treats null as nothing loaded.
        /// </summary>
        private string _iniText;
        /// <summary>
        /// Sections in file order; key rows are always added to the last section, so the order
        /// matters.
        /// </summary>
        private List<Section> _sections;
        private MasterSettings _masterSettings;
        /// <summary>
        /// One entry per Slave_Settings section, in file order.
        /// </summary>
        private List<SlaveSettings> _slaveSettings;
        private Macros _macros;
        private WorkingDirectoryFolder _workingDirectoryFolder;
        private WebPageSettings _webPageSettings;

        public string IniText { get { return _iniText; } }
        public List<Section> Sections { get { return _sections; } }

        public MasterSettings MasterSettings { get { return _masterSettings; } }
        public List<SlaveSettings> SlaveSettings { get { return _slaveSettings; } }
        public Macros Macros { get { return _macros; } }
        public WorkingDirectoryFolder WorkingDirectoryFolder { get { return _workingDirectoryFolder; } }
        public WebPageSettings WebPageSettings { get { return _webPageSettings; } }

        /// <summary>
        /// The collections start empty rather than null, so queries and Validate can iterate them
        /// before Load. The single-section fields stay null until a matching section is parsed.
        /// </summary>
        public INIConfiguration()
        {
            _iniText = null;
            _sections = new List<Section>();
            _masterSettings = null;
            _slaveSettings = new List<SlaveSettings>();
            _macros = null;
            _workingDirectoryFolder = null;
            _webPageSettings = null;
        }


        /// <summary>
        /// Splits the text at "\r\n" and turns each row into either a section header or a key/value
        /// pair of the latest section. It then builds the typed settings from the sections.
        /// </summary>
        public void Load(string iniFileText)
        {
            if (iniFileText == null && iniFileText.Length == 0)
            {
                throw new Exception("Nothing to parse");
            }
            _iniText = iniFileText;
            // startFrom marks where the next row begins; it moves two characters past each "\r\n".
            int startFrom = 0;
            int endPosition = 0;
            // For "[A]\r\nk=v", the first pass cuts "[A]" (0 to 3) and moves startFrom to 5. The
            // second pass finds no "\r\n", takes "k=v" up to the end, and the loop stops once
            // endPosition reaches the text length.
            do
            {
                endPosition = iniFileText.IndexOf("\r\n", startFrom);
                if (endPosition < 0)
                {
                    // With no "\r\n" left, the row runs to the end of the text.
                    endPosition = iniFileText.Length;
                }
                if (startFrom > endPosition)
                {
                    break;
                }
                string row = iniFileText.Substring(startFrom, endPosition - startFrom);
                startFrom = endPosition + 2;
                // Empty rows, such as two "\r\n" in a row, are skipped.
                if (row.Length > 0)
                {
                    // A header must start with '[' and end with ']', so "[Macros]" gives the name
                    // "Macros". Anything else is read as a key row; for example, a row starting
                    // with ';' becomes a key.
                    if (row.IndexOf("[") == 0 && row.LastIndexOf("]") == row.Length - 1)
                    {
                        string name = row.Substring(1, row.Length - 2);
                        Section section = new Section();
                        section.Name = name;
                        _sections.Add(section);
                    }
                    else
                    {
                        // Splits at the first '=', so later ones stay in the value: "a=b=c" gives
                        // key "a" and value "b=c".
                        int i = row.IndexOf("=");
                        string key = "";
                        string value = null;
                        // A row with no '=', or one that starts with '=', becomes a key whose
                        // value is null.
                        if (i > 0)
                        {
                            key = row.Substring(0, i);
                            value = row.Substring(i + 1, row.Length - (i + 1));
                        }
                        else
                        {
                            key = row.Substring(0, row.Length);
                        }
                        // Only one space is trimmed on each side of '='. "Room_Name = Lobby" gives
                        // "Room_Name" and "Lobby", but two spaces would leave one behind.
                        if (key.Length > 0 && key[key.Length - 1] == ' ')// remove " "
                        {
                            key = key.Substring(0, key.Length - 1);
                        }
                        if(value != null && value.Length > 0 && value[0] == ' ')
                        {
                            value = value.Substring(1, value.Length - 1);
                        }
                        // Rows before the first header have no section and are dropped.
                        if (_sections.Count > 0)
                        {
                            // KeyPairs is created only when a row follows the header, so a header
                            // with no rows after it keeps a null KeyPairs.
                            if (_sections[_sections.Count - 1].KeyPairs == null)
                            {
                                _sections[_sections.Count - 1].KeyPairs = new Hashtable();
                            }

                            // Hashtable.Add throws on a key already in the section. The first
                            // value is kept, the error is only written to the console, and parsing
                            // goes on. Keys are compared case-sensitively.
                            try
                            {
                                _sections[_sections.Count - 1].KeyPairs.Add(key, value);
                            }
                            catch (Exception exp)
                            {
                                Console.Out.WriteLine("Error occured when parsing ini file: duplicate key params. Error message: " + exp.Message);
                            }
                        }
                    }
                }

            } while (endPosition < iniFileText.Length - 1);
            // The order matters here: port sections can only be matched after the master and slave
            // settings, with their IDs, exist.
            ParseIniConfiguration();
            ParseDevicePorts();
        }

        /// <summary>
        /// Returns false only when the file does not exist; an existing file is passed to Load, and
        /// Load's exceptions reach the caller. Lines from ReadLine are rejoined with "\r\n", so
        /// files that end lines with "\n" or "\r" alone parse the same way, and blank lines are
        /// dropped.
        /// </summary>
        public bool LoadFromFile(string fileName)
        {
            StringBuilder sb = new StringBuilder();
            if (File.Exists(fileName))
            {
                StreamReader sr = new StreamReader(fileName);
                string line = "";
                while ((line = sr.ReadLine()) != null)
                {
                    if (line.Length != 0)
                    {
                        sb.Append(line + "\r\n");
                    }
                }
                sr.Close();
                this.Load(sb.ToString());
                return true;
            }
            return false;
        }

        /// <summary>
        /// Collects the master's ports first, then those of each non-null slave in list order. The
        /// list is empty when nothing was loaded.
        /// </summary>
        public List<Port> GetAllConnectedDevices()
        {
            List<Port> retVal = new List<Port>();
            if (_masterSettings != null)
            {
                retVal.AddRange(_masterSettings.GetAllConnectedDevices());
            }
            if(_slaveSettings != null)
            {
                foreach(SlaveSettings slave in _slaveSettings)
                {
                    if(slave != null)
                    {
                        retVal.AddRange(slave.GetAllConnectedDevices());
                    }
                }
            }
            return retVal;
        }

        /// <summary>
        /// The master is added even when it is null, so callers must skip null entries, as
        /// GetTelvilorDeviceByID does.
        /// </summary>
        public List<TelvilorDevice> GetAllTelvilorDevices()
        {
            List<TelvilorDevice> result = new List<TelvilorDevice>();
            result.Add(this.MasterSettings);
            foreach (SlaveSettings slave in this.SlaveSettings)
            {
                result.Add(slave);
            }
            return result;
        }

        /// <summary>
        /// Returns the first device whose ID equals id, checking the master first; returns null
        /// when none matches.
        /// </summary>
        public TelvilorDevice GetTelvilorDeviceByID(string id)
        {
            List<TelvilorDevice> all = GetAllTelvilorDevices();
            foreach (TelvilorDevice d in all)
            {
                if (d != null && d.ID == id)
                {
                    return d;
                }
            }
            return null;
        }

        /// <summary>
        /// Returns the first port flagged MainDisplay, searching the master's ports before any
        /// slave's; returns null when no port is flagged.
        /// </summary>
        public Port GetMainScreenPort()
        {
            List<Port> devices = GetAllConnectedDevices();
            foreach (Port p in devices)
            {
                if (p.MainDisplay)
                {
                    return p;
                }
            }
            return null;
        }

        /// <summary>
        /// Reports only one problem per call: the first check that fails returns at once. A
        /// successful result can only come from ValidateLayoutFile at the end.
        /// </summary>
        public ValidationResult Validate()
        {
            if(IniText == null || Sections.Count == 0)
            {
                return new ValidationResult(false, "Empty Configuration INI file");
            }
            
            if(Utils.IsNullOrEmpty(MasterSettings) || Utils.IsNullOrEmpty(MasterSettings.ID) ||
                Utils.IsNullOrEmpty(MasterSettings.IP) || Utils.IsNullOrEmpty(MasterSettings.Name) || Utils.IsNullOrEmpty(MasterSettings.Port))
            {
                return new ValidationResult(false, "Wrong or empty MasterSettings section");
            }
            try
            {
                // Both parses throw on bad text and end up in the catch below. A port of "8080"
                // passes, "0" or "70000" parse but fail the range check, and "80a" throws.
                IPAddress ipAddr = IPAddress.Parse(MasterSettings.IP);
                int port = int.Parse(MasterSettings.Port);
                if(port <= 0 || port > 65535)
                {
                    return new ValidationResult(false, "Wrong port value");
                }
            }
            catch
            {
                return new ValidationResult(false, "Wrong port or IP value");
            }

            // Port names are collected upper-cased across the master and every slave, so "com1" on
            // the master and "COM1" on a slave count as duplicates.
            List<string> portNames = new List<string>();
            foreach (Port port in MasterSettings.Ports)
            {
                if (Utils.IsNullOrEmpty(port) || Utils.IsNullOrEmpty(port.Name))
                {
                    return new ValidationResult(false, "Invalid Port definition in MasterSettings section");
                }
                string portName = port.Name.ToUpper();
                if (portNames.Contains(portName))
                {
                    return new ValidationResult(false, "Duplicate Port definition in MasterSettings section. Port - " + port.Name);
                }
                portNames.Add(portName);
                // Every command must be non-empty and have a name.
                foreach (Command command in port.Commands)
                {
                    if (Utils.IsNullOrEmpty(command))
                    {
                        return new ValidationResult(false, "Empty commands present in MasterSettings section");
                    }
                    else
                    {
                        if (Utils.IsNullOrEmpty(command.Name))
                        {
                            return new ValidationResult(false, "Empty commands present in MasterSettings section");
                        }
                    }
                }
            }
            
            // Slaves get no ID, IP or port-number checks here; only their ports and commands are
            // checked.
            foreach (SlaveSettings slave in SlaveSettings)
            {
                foreach (Port port in slave.Ports)
                {
                    if (Utils.IsNullOrEmpty(port) || Utils.IsNullOrEmpty(port.Name))
                    {
                        return new ValidationResult(false, "Invalid Port definition in SlaveSettings:" + slave.ID + " section");
                    }
                    string portName = port.Name.ToUpper();
                    if (portNames.Contains(portName))
                    {
                        return new ValidationResult(false, "Duplicate Port definition in SlaveSettings:" + slave.ID + " section. Port - " + port.Name);
                    }
                    portNames.Add(portName);
                    foreach (Command command in port.Commands)
                    {
                        if (Utils.IsNullOrEmpty(command))
                        {
                            return new ValidationResult(false, "Empty commands present in SlaveSettings:" + slave.ID + " section");
                        }
                        else
                        {
                            if (Utils.IsNullOrEmpty(command.Name))
                            {
                                return new ValidationResult(false, "Empty commands present in SlaveSettings section");
                            }
                        }
                    }
                }
            }

            if( Utils.IsNullOrEmpty(WebPageSettings) || Utils.IsNullOrEmpty(WebPageSettings.Language) ||
                Utils.IsNullOrEmpty(WebPageSettings.ColorScheme) || Utils.IsNullOrEmpty(WebPageSettings.RoomName))
            {
                return new ValidationResult(false, "Wrong or empty WebPageSettings section");
            }
            // The scheme is compared upper-cased against the ColorScheme member names, so "Green"
            // would match GREEN.
            string[] names = Enum.GetNames(typeof(ColorScheme));
            bool isCorrect = false;
            foreach (string name in names)
            {
                if (name.Equals(WebPageSettings.ColorScheme.ToUpper()))
                {
                    isCorrect = true;
                    break;
                }
            }
            if (!isCorrect)
            {
                return new ValidationResult(false, "Wrong ColorScheme value");
            }
            try
            {
                // A culture name such as "en-US" passes. A name that the CultureInfo constructor
                // rejects throws and fails this check.
                System.Globalization.CultureInfo ci = new System.Globalization.CultureInfo(WebPageSettings.Language);
            }
            catch
            {
                return new ValidationResult(false, "Wrong Language value");
            }
            // The logo file is optional, but when given it must exist; a relative path is resolved
            // against the current directory.
            if(!Utils.IsNullOrEmpty(WebPageSettings.LogoFile))
            {
                if(!File.Exists(WebPageSettings.LogoFile))
                {
                    return new ValidationResult(false, "Logo file does not exists");
                }
            }
            if (Utils.IsNullOrEmpty(WorkingDirectoryFolder) || Utils.IsNullOrEmpty(WorkingDirectoryFolder.Path))
            {
                return new ValidationResult(false, "Wrong or empty WorkingDirectoryFolder section");
            }
            // Layout files are checked last, only after every INI-level check has passed.
            return ValidateLayoutFile();
        }

        /// <summary>
        /// Loads the master's layout file and then each slave's, validating their controls and
        /// stopping at the first failure. For each device, a missing file gives the path message
        /// and a file that will not deserialize into a DeviceXml gives the parse message.
        /// </summary>
        private ValidationResult ValidateLayoutFile()
        {
            ValidationResult retVal = new ValidationResult(false, "Internal Error");
            DeviceXml deviceXml;
            if (!Utils.IsNullOrEmpty(this.MasterSettings))
            {
                string fileName = MasterSettings.ConfigurationFilePath;
                if (!File.Exists(fileName))
                {
                    return new ValidationResult(false, "Wrong device layout file path: " + fileName + " in MasterSettings: " + MasterSettings.ID);
                }
                deviceXml = RCXmlConfiguration.Load(fileName);
                if (Utils.IsNullOrEmpty(deviceXml))
                {
                    return new ValidationResult(false, "Wrong device layout file format, could not parse: " + fileName + " in MasterSettings: " + MasterSettings.ID);
                }
                retVal = ValidateDeviceControls(deviceXml, this.MasterSettings);
                if (!retVal.IsSuccessfull)
                {
                    return retVal;
                }
            }
            if (!Utils.IsNullOrEmpty(this.SlaveSettings))
            {
                foreach (TelvilorDevice slave in this.SlaveSettings)
                {
                    string fileName = slave.ConfigurationFilePath;
                    DeviceXml dXml = RCXmlConfiguration.Load(fileName);
                    if (!File.Exists(fileName))
                    {
                        return new ValidationResult(false, "Wrong slave device layout file path: " + fileName + " in SlaveSettings: " + slave.ID);
                    }
                    if (Utils.IsNullOrEmpty(dXml))
                    {
                        return new ValidationResult(false, "Could not parse xml file: " + fileName + " in SlaveSettings: " + slave.ID);
                    }
                    retVal = ValidateDeviceControls(dXml, slave);
                    if (!retVal.IsSuccessfull)
                    {
                        return retVal;
                    }
                }
            }
            return ValidationResult.GetSuccefullResult();
        }

        /// <summary>
        /// Validates every control from GetAllControls in turn and returns the first failing
        /// result. Before returning it, it appends the device ID to that result's Description, e.g.
        /// "...\r\nDevice Id: 2".
        /// </summary>
        private ValidationResult ValidateDeviceControls(DeviceXml deviceXml, TelvilorDevice device)
        {
            List<RCControl> controls = deviceXml.GetAllControls();
            //first check validity of every control.
            foreach (RCControl control in controls)
            {
                if(Utils.IsNullOrEmpty(control))
                {
                    return new ValidationResult(false, "Wrong control node data. " + RCControl.GetRCControlDescription(control) + "\r\nDevice Id: " + device.ID);
                }
                ValidationResult vResult = control.Validate();
                if (!vResult.IsSuccessfull)
                {
                    vResult.Description += "\r\nDevice Id: " + device.ID;
                    return vResult;
                }
            }
            return ValidationResult.GetSuccefullResult();
        }

        /// <summary>
        /// Dispatches each named section by the prefix it starts with. Each Slave_Settings section
        /// adds a new slave, while for Master_Settings, Macros, Working_Directory_Folder and
        /// Web_Page_Settings a later section replaces an earlier one. Names matching none of these
        /// prefixes are ignored here.
        /// </summary>
        private void ParseIniConfiguration()
        {
            foreach (Section section in _sections)
            {
                if (section != null && section.Name != null && section.Name.Length > 0)
                {
                    //Master_Settings, Slave_Settings, Macros, Working_Directory_Folder, Web_Page_Settings

                    if (section.Name.IndexOf("Master_Settings") == 0)
                    {
                        _masterSettings = new MasterSettings(section);
                    }
                    else if (section.Name.IndexOf("Slave_Settings") == 0)
                    {
                        _slaveSettings.Add(new SlaveSettings(section));
                    }
                    else if (section.Name.IndexOf("Macros") == 0)
                    {
                        _macros = new Macros(section);
                    }
                    else if (section.Name.IndexOf("Working_Directory_Folder") == 0)
                    {
                        _workingDirectoryFolder = new WorkingDirectoryFolder(section);
                    }
                    else if (section.Name.IndexOf("Web_Page_Settings") == 0)
                    {
                        _webPageSettings = new WebPageSettings(section);
                    }
                }
            }
        }

        /// <summary>
        /// Gives each section that TelvilorDevice.IsPortSection accepts to every device whose ID it
        /// contains. "Device_Ports:" plus the ID goes to AddDevicePorts. Sections that IsPort
        /// accepts and whose name contains the GetPortName result, ":" and the ID go to
        /// AddConnectedPorts. The checks are independent, so one section can reach several devices
        /// or both calls.
        /// </summary>
        private void ParseDevicePorts()
        {
            foreach (Section section in _sections)
            {
                if (section != null && section.Name != null && section.Name.Length > 0 && TelvilorDevice.IsPortSection(section.Name))
                {
                    if (this._masterSettings != null)
                    {
                        //Section name Device_Ports:#.#.#
                        if (section.Name.Contains("Device_Ports:" + this._masterSettings.ID))
                        {
                            this._masterSettings.AddDevicePorts(section);
                        }
                        if (TelvilorDevice.IsPort(section.Name) && section.Name.Contains(TelvilorDevice.GetPortName(section.Name) + ":" + this._masterSettings.ID))
                        {
                            this._masterSettings.AddConnectedPorts(section);
                        }
                    }
                    if (this._slaveSettings.Count > 0)
                    {
                        foreach (SlaveSettings slave in this._slaveSettings)
                        {
                            //Section name Device_Ports:#.#.#
                            if (section.Name.Contains("Device_Ports:" + slave.ID))
                            {
                                slave.AddDevicePorts(section);
                            }
                            if (TelvilorDevice.IsPort(section.Name) && section.Name.Contains(TelvilorDevice.GetPortName(section.Name) + ":" + slave.ID))
                            {
                                slave.AddConnectedPorts(section);
                            }
                        }
                    }

                }
            }

        }
    }
}
