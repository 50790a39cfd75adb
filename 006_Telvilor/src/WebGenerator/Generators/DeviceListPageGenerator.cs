/*
 * Builds the device list page by filling placeholders in two HTML templates. Every connected
 * device other than the main screen becomes one row from the row template, and the main screen
 * device fills the page template itself. GetDeviceHtml does the per-device substitutions and
 * appends status script calls to a shared functions string, which is then inserted into the page.
 * The navigation and header panels are generated last, over the finished page.
 */
using System;
using System.Text;
using Telvilor.WebGenerator.Resources;
using Telvilor.Internal.Configuration.Sections;

namespace Telvilor.WebGenerator.Generators
{
    public class DeviceListPageGenerator : PageGenerator
    {
        const string ODD_STYLE = "odd";
        const string EVEN_STYLE = "even";
        const string POWER_STATUS_FUNC = "getPowerStatus";
        const string MAX_LAMP_LIFE_FUNC = "getMaxLampLife";
        const string TEMPLATE_FILE_NAME = "deviceList.htm";
        const string USER_DEVICE_TEMPLATE_FILE_NAME = "endUserDeviceRow.htm";

        protected override string GeneratePage()
        {
            string page = "";
            string usersDevices = "";

            string userDevice = ResourceGetter.GetString(ResourceGetter.RMType.Templates, USER_DEVICE_TEMPLATE_FILE_NAME);
                page += ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);

            string functions = "";

            // select main device              
            Port thisDevice = Configuration.GetMainScreenPort();

            // Rows are numbered from 1 and the main device uses 0. Because num % 2 == 0 selects
            // the odd style, the main device and rows 2, 4, … get "odd", while rows 1, 3, … get
            // "even".
            int ind = 1;

            foreach (Port port in Configuration.GetAllConnectedDevices())
            {
                // Ports without a driver name are left out entirely. The main screen port is
                // excluded by comparing with Equals, so it is not listed twice.
                if (port != null && port.DriverName != null && port.DriverName.Length != 0 && !port.Equals(thisDevice))
                {
                    // Clone on a string returns the same instance, but each Replace returns a new
                    // string, so the row template stays unchanged from one device to the next.
                    string devicePage = userDevice.Clone().ToString();
                    devicePage = GetDeviceHtml(devicePage, port, ind, ref functions);                    
                    usersDevices += devicePage;
                    ind++;
                }
            }
            // Rows are processed before the main device, so the functions string holds the rows'
            // status calls first and the main device's calls last.
            if (thisDevice != null)
            {
                page = GetDeviceHtml(page, thisDevice, 0, ref functions);
                Configuration.GetMainScreenPort();
                page = page.Replace("%MAINSCRREN_VISIBLE%", "");
            }
            else
            {
                
                page = page.Replace("%MAINSCRREN_VISIBLE%", "display:none");
            }

            page = page.Replace("%SCHEDULING_TAB_VISIBLE%", @"<li class=tasks><a href=scheduler.htm><i></i>Strings_$ScheduledTasks$_<div class=lc></div><div class=rc></div></a></li>");

            page = page.Replace("%STATUSES_INITIALIATION%", functions);
            page = page.Replace("%DEVICE_ROWS%", usersDevices);
            page = page.Replace("%DEVICE_ROWS%", usersDevices);

            page = NavigationPanelGenerator.GeneratePanel(page, Configuration, new SelectedMenu());
            page = HeaderPanelGenerator.GeneratePanel(page, Configuration);
            return page;
        }

        /// <summary>
        /// Element ids use GetPortId(), while script arguments use GetPortId(":"). Power command
        /// placeholders are filled only for power-queried non-IR ports; otherwise they are blanked
        /// and the cursor is set to default. The lamp indicator shows whenever IsLampQuery is true,
        /// but its script call is added only for non-IR ports. For example, a non-IR port with lamp
        /// and power queries and id X appends "getMaxLampLife('X');getPowerStatus('X');".
        /// </summary>
        private string GetDeviceHtml(string html, Port port, int num, ref string functions)
        {
            string result = html;
            string name = port.DriverName;
            string portId = port.GetPortId();
            bool lampQuery = port.IsLampQuery;

            result = result.Replace("%DEVICE_NAME%", name);
            result = result.Replace("%DEVICE_COLOR%", num % 2 == 0 ? ODD_STYLE : EVEN_STYLE);

            result = result.Replace("%DEVICE_LINK%", "device_" + port.GetPortId() + ".htm");

            result = result.Replace("%DEVICE_LAMP_ID%", portId + "lamp");
            result = result.Replace("%DEVICE_POWER_ID%", portId + "power");

            result = result.Replace("%DEVICE_LAMP_VISIBLE%", (lampQuery == true) ? "" : "display:none");
            if (port.IsPowerQuery && !port.IsIRPort())
            {
                result = result.Replace("%COMMAND_PORT%", portId);
                result = result.Replace("%SWITCH_ON_COMMAND%", port.OnCommand);
                result = result.Replace("%SWITCH_OFF_COMMAND%", port.OffCommand);
                result = result.Replace("%POWER_CURSOR%", "cursor:pointer;");
            }
            else
            {
                result = result.Replace("%COMMAND_PORT%", "");
                result = result.Replace("%SWITCH_ON_COMMAND%", "");
                result = result.Replace("%SWITCH_OFF_COMMAND%", "");
                result = result.Replace("%POWER_CURSOR%", "cursor:default;");
            }

            string id = port.GetPortId(":");

            if (port.IsLampQuery && !port.IsIRPort())             
                functions = functions + MAX_LAMP_LIFE_FUNC + "('" + id + "');";
            if (port.IsPowerQuery && !port.IsIRPort())
                functions = functions + POWER_STATUS_FUNC + "('" + id + "');";

            return result;
        }
    }
}
