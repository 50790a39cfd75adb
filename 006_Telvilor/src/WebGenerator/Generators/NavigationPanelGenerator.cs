/*
 * Builds the HTML navigation panel by filling the main, slave-row and device-row templates from an
 * INIConfiguration, then splices the result into a page at %NAVIGATION_PANEL%. The master's name
 * and ports go straight into the main template, and each slave gets its own filled copy of the
 * slave row with its ports inside. SelectedMenu says which entry gets class='active': the master,
 * a slave by its two-digit ID, or a device by the key GetDeviceSelectedMenu builds.
 * GetEndUserDevices rebuilds that key from each port to compare.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Telvilor.WebGenerator.Resources;
using Telvilor.Internal.Configuration;
using Telvilor.Internal.Configuration.Sections;

namespace Telvilor.WebGenerator.Generators
{
    public class SelectedMenu
    {
        public SelectedItem SelectedItem;
        /// <summary>
        /// For SLAVE this holds the zero-padded ID shown in %SLAVE_ID%; for DEVICE it holds the
        /// joined key from GetDeviceSelectedMenu. It is null by default.
        /// </summary>
        public string ID;

        /// <summary>
        /// By default nothing is selected, so no entry is highlighted.
        /// </summary>
        public SelectedMenu()
        {
            SelectedItem = SelectedItem.NONE;
        }

        public static SelectedMenu GetDeviceSelectedMenu(string type, string deviceId, string deviceNum)
        {
            SelectedMenu sm = new SelectedMenu();
            sm.SelectedItem = SelectedItem.DEVICE;
            // Joined in the same order in which GetEndUserDevices joins a port's Type, DeviceId
            // and DeviceNum. Both must stay in step for a device to be highlighted.
            sm.ID = type + deviceId + deviceNum;
            return sm;
        }

        public static SelectedMenu GetSelectedMenu(SelectedItem item, string id)
        {
            SelectedMenu sm = new SelectedMenu();
            sm.SelectedItem = item;
            sm.ID = id;
            return sm;
        }
    }

    public enum SelectedItem
    {
        NONE,
        MASTER,
        SLAVE,
        DEVICE
    }

    public class NavigationPanelGenerator
    {
        private const string SELECTED_CLASS = "class='active'";
        private const string TEMPLATE_FILE_NAME = "navigationPanel.htm";
        private const string USER_DEVICE_ROW_TEMPLATE_FILE_NAME = "endUserDeviceNavigation.htm";
        private const string SLAVE_ROW_TEMPLATE_FILE_NAME = "slaveRow.htm";
      
        /// <summary>
        /// Returns html with %NAVIGATION_PANEL% replaced. The placeholders are plain string
        /// replacements, so every occurrence in a template is filled.
        /// </summary>
        public static string GeneratePanel(string html, INIConfiguration configuration, SelectedMenu selectedMenu)
        {
            string retVal = html;
            string template = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
            string userDeviceRow = ResourceGetter.GetString(ResourceGetter.RMType.Templates, USER_DEVICE_ROW_TEMPLATE_FILE_NAME);
            string slaveRow = ResourceGetter.GetString(ResourceGetter.RMType.Templates, SLAVE_ROW_TEMPLATE_FILE_NAME);
           
            // Without the main template the placeholder is simply removed, leaving the page with
            // no panel.
            if(template == null || template.Length == 0)
            {
                return retVal.Replace("%NAVIGATION_PANEL%", "");
            }

            if (configuration != null && configuration.MasterSettings != null)
            {
                // A non-breaking space keeps the name slot from being empty when the master has no
                // name.
                string temp0 = "&nbsp;";
                if (configuration.MasterSettings.Name != null && configuration.MasterSettings.Name.Length > 0)
                {
                    temp0 = configuration.MasterSettings.Name;
                }
                template = template.Replace("%MASTER_NAME%", temp0);
                template = template.Replace("%MASTER_SELECTED%", 
                               (selectedMenu.SelectedItem == SelectedItem.MASTER ? SELECTED_CLASS : ""));

                // The master's device rows fill the main template's %NAV_DEVICE_ROWS%; each slave
                // row fills its own copy of that placeholder.
                List<Port> temp1 = configuration.MasterSettings.GetAllConnectedDevices();
                string temp2 = GetEndUserDevices(temp1, selectedMenu, userDeviceRow);
                template = template.Replace("%NAV_DEVICE_ROWS%", temp2);
            }

            // Slaves
            string slaves = "";
            int slaveNum = 0;
            if (configuration.SlaveSettings != null && configuration.SlaveSettings.Count > 0)
            {
                slaveNum = configuration.SlaveSettings.Count;
                foreach (SlaveSettings slave in configuration.SlaveSettings)
                {
                    // Replace returns new strings, so the shared slaveRow template stays unchanged
                    // for the next slave.
                    string currSlaveRow = slaveRow.Clone().ToString();
                    string slaveName = "&nbsp;";
                    if (slave.Name != null && slave.Name.Length > 0)
                    {
                        slaveName = slave.Name;
                    }
                    currSlaveRow = currSlaveRow.Replace("%SLAVE_NAME%", slaveName);
                    // The link uses the raw ID, so ID "3" gives slave3.htm, while %SLAVE_ID% gets
                    // the padded form.
                    currSlaveRow = currSlaveRow.Replace("%SLAVE_LINK%", "slave" + slave.ID + ".htm");
                    string tempId = slave.ID;
                    // Single-character IDs are padded to two digits: "3" becomes "03", while "12"
                    // stays as it is. A SLAVE SelectedMenu must carry this padded form to match.
                    if (tempId != null && tempId.Length == 1)
                    {
                        tempId = "0" + tempId;
                    }
                    currSlaveRow = currSlaveRow.Replace("%SLAVE_ID%", tempId);
                    if (selectedMenu.SelectedItem == SelectedItem.SLAVE && tempId == selectedMenu.ID)
                    {
                        currSlaveRow = currSlaveRow.Replace("%SLAVE_SELECTED%", SELECTED_CLASS);
                    }
                    else
                    {
                        currSlaveRow = currSlaveRow.Replace("%SLAVE_SELECTED%", "");
                    }

                    List<Port> devices = slave.GetAllConnectedDevices();
                    string devicesHTML = GetEndUserDevices(devices, selectedMenu, userDeviceRow);
                    currSlaveRow = currSlaveRow.Replace("%NAV_DEVICE_ROWS%", devicesHTML);
                    slaves += currSlaveRow;
                }
            }
            // The count is zero when there are no slaves.
            template = template.Replace("%SLAVES_COUNT%", slaveNum.ToString());
            template = template.Replace("%SLAVES%", slaves);

            return retVal.Replace("%NAVIGATION_PANEL%", template);
        }

        /// <summary>
        /// Builds one row per port, in list order, from the deviceRow template. Null ports and
        /// ports without a DriverName are skipped, and the result is an empty string when no port
        /// qualifies.
        /// </summary>
        private static string GetEndUserDevices(List<Port> userDeviceList, 
                                          SelectedMenu selectedMenu, 
                                          string deviceRow)
        {
            string retVal = "";
            foreach (Port p in userDeviceList)
            {
                if (p == null || p.DriverName == null || p.DriverName.Length == 0)
                {
                    continue;
                }
                string deviceName = p.DriverName;

                string temp = deviceRow.Clone().ToString();
                temp = temp.Replace("%NAV_DEVICE_NAME%", deviceName);
                // The link is "device_", then the port's GetPortId value, then ".htm".
                temp = temp.Replace("%NAV_DEVICE_LINK%", "device_" + p.GetPortId() + ".htm");

                
                if (selectedMenu.SelectedItem == SelectedItem.DEVICE
                    && (p.Type + p.DeviceId + p.DeviceNum == selectedMenu.ID))
                {
                    temp = temp.Replace("%DEVICE_SELECTED%", SELECTED_CLASS);
                }
                else
                {
                    temp = temp.Replace("%DEVICE_SELECTED%", "");
                }
                
                retVal += temp;
            }
            return retVal;
        }
    }
}
