/*
 * Renders the page for one device port from the endUserDevice.htm template. GeneratePage groups
 * the port's commands by Command.Group and renders each group as a block of buttons. The buttons
 * go into the IR or the serial section depending on the port type, and the other section is
 * hidden. It then lists the port's alerts as inputs marked DISABLED, and finally adds the
 * navigation panel, with this device selected, and the header. Port must be assigned before
 * GeneratePage runs.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Telvilor.Internal.Configuration;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.WebGenerator;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class UserDevicePageGenerator : PageGenerator
    {
        #region Constants

        private const string TEMPLATE_FILE_NAME = "endUserDevice.htm";
        private const string BUTTON_TEMPLATE_FILE_NAME = "button.htm";
        private const string BUTTON_GROUP_TEMPLATE_FILE_NAME = "buttonGroup.htm";

        #endregion

        #region Members

        public Port Port;

        #endregion

        #region PageGenerator implementation

        protected override string GeneratePage()
        {
            String template = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
            // Button markup comes from the control templates and the group wrapper from the page
            // templates. Alerts reuse the group wrapper with textInput.htm inside.
            String buttonTemplate = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, BUTTON_TEMPLATE_FILE_NAME);
            String buttonGroupTemplate = ResourceGetter.GetString(ResourceGetter.RMType.Templates, BUTTON_GROUP_TEMPLATE_FILE_NAME);
            String alertTemplate = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, "textInput.htm");
            
            //buttons content
            String buttons = "";
            //buttons with different groups
            Dictionary<string, List<Command>> serialButtons = new Dictionary<string, List<Command>>();
            // Only one of the two maps gets filled, chosen by IsIRPort. Each maps a group name to
            // its commands, kept in the port's command order.
            Dictionary<string, List<Command>> irButtons = new Dictionary<string, List<Command>>();


            List<Command> commands = Port.Commands;
            List<String> alerts = Port.Alerts;

            // A null command list gives an empty string instead of a page.
            if (commands == null)
            {
                return String.Empty;
            }

            foreach (Command command in commands)
            {
                if (Port.IsIRPort())
                {
                    irButtons = SeparateGroupAndName(irButtons, command);
                }
                else
                {
                    serialButtons = SeparateGroupAndName(serialButtons, command);
                }
            }

            // The parts are joined with colons, unlike GetPortId's default underscore. Type "IR",
            // DeviceId "1" and DeviceNum "12" give "IR:1:12".
            string portId = Port.Type + ":" + Port.DeviceId + ":" + Port.DeviceNum;

            #region For IR

            // IsIRPort is true when Type contains "IR". The test is case-sensitive, so "ir" counts
            // as serial.
            if (Port.IsIRPort())
            {
                foreach (String groupName in irButtons.Keys)
                {
                    string buttonGroupTemplateCopy = buttonGroupTemplate.Replace("%BUTTON_GROUP_NAME%", groupName);
                    String groupButtons = "";

                    foreach (Command command in irButtons[groupName])
                    {
                        string content = buttonTemplate.Replace("%COMMAND_NAME%", command.Name);
                        content = content.Replace("%USER_COMMAND_NAME%", command.UserName);
                        content = content.Replace("%COMMAND_PORT%", portId);
                        // IR buttons also set %BUTTON_EN% to "True"; the serial branch below
                        // leaves that placeholder as it is.
                        content = content.Replace("%BUTTON_EN%", "True");

                        groupButtons += content;
                    }

                    buttonGroupTemplateCopy = buttonGroupTemplateCopy.Replace("%BUTTONS%", groupButtons);
                    buttons += buttonGroupTemplateCopy;
                }

                // All the groups, joined together, go into the IR placeholder. The serial block is
                // hidden, and the IR block is shown by emptying its style placeholder.
                template = template.Replace("%IR_BUTTONS%", buttons);
                template = template.Replace("%SERIAL_VISIBLE%", "display:none;");
                template = template.Replace("%IR_VISIBLE%", "");
            }

            #endregion

            #region For serial devices

            else
            {
                foreach (String groupName in serialButtons.Keys)
                {
                    string buttonGroupTemplateCopy = buttonGroupTemplate.Replace("%BUTTON_GROUP_NAME%", groupName);
                    String groupButtons = "";

                    foreach (Command command in serialButtons[groupName])
                    {
                        String content = buttonTemplate.Replace("%COMMAND_NAME%", command.Name);
                        content = content.Replace("%USER_COMMAND_NAME%", command.UserName);
                        content = content.Replace("%COMMAND_PORT%", portId);
                        groupButtons += content;
                    }

                    buttonGroupTemplateCopy = buttonGroupTemplateCopy.Replace("%BUTTONS%", groupButtons);
                    buttons += buttonGroupTemplateCopy;
                }

                // This mirrors the IR case: the buttons go into %SERIAL_BUTTONS% and the IR block
                // is hidden.
                template = template.Replace("%SERIAL_BUTTONS%", buttons);
                template = template.Replace("%IR_VISIBLE%", "display:none;");
                template = template.Replace("%SERIAL_VISIBLE%", "");
            }

            #endregion

            #region Alerts
            if (alerts == null)
            {
                template = template.Replace("%ALERTS_VISIBLE%", "display:none;");
            }

            // Alerts form one group titled "Active Alerts". Each alert's text fills both name
            // placeholders, and %DISABLED% is set to DISABLED.
            String resultAlertsContent = buttonGroupTemplate.Replace("%BUTTON_GROUP_NAME%", "Active Alerts");
            String alertText = "";
            foreach (String Name in alerts)
            {
                string alertContent = alertTemplate.Replace("%COMMAND_NAME%", Name);
                alertContent = alertContent.Replace("%USER_COMMAND_NAME%", Name);
                alertContent = alertContent.Replace("%COMMAND_PORT%", portId);
                alertContent = alertContent.Replace("%DISABLED%", "DISABLED");

                alertText += alertContent;
            }
            resultAlertsContent = resultAlertsContent.Replace("%BUTTONS%", alertText);
            // With a non-null list the alert block is shown, even when the list holds no alerts.
            template = template.Replace("%ALERTS_VISIBLE%", "");
            template = template.Replace("%ALERTS_BTN%", resultAlertsContent);
            #endregion Alerts

            //Adding navigation panel
            template = NavigationPanelGenerator.GeneratePanel(template, Configuration, SelectedMenu.GetDeviceSelectedMenu(Port.Type, Port.DeviceId, Port.DeviceNum));

            //Adding header
            template = HeaderPanelGenerator.GeneratePanel(template, Configuration);

            // The navigation panel gets a menu selection built from the port's type, id and
            // number, and the header is added after it.
            return template;
        }

        #endregion

        #region Private

        /// <summary>
        /// Appends the command to the list for its Group, creating that list the first time the
        /// group appears, and returns the same map it received. Groups "Power", "Volume", "Power"
        /// give Power with two commands and Volume with one. A null command is ignored, and group
        /// names are compared case-sensitively.
        /// </summary>
        private Dictionary<string, List<Command>> SeparateGroupAndName(Dictionary<string, List<Command>> map, Command command)
        {
            if (command == null)
            {
                return map;
            }
            
            bool isAlreadyInMap = false;

            foreach (string group in map.Keys)
            {
                if (group == command.Group)
                {
                    isAlreadyInMap = true;
                    break;
                }
            }

            if (isAlreadyInMap)
            {
                List<Command> tmp = map[command.Group];
                tmp.Add(command);
                map[command.Group] = tmp;
            }
            else
            {
                List<Command> tmp = new List<Command>();
                tmp.Add(command);
                // Dictionary.Add throws ArgumentNullException for a null Group, so every command
                // needs a group name.
                map.Add(command.Group, tmp);
            }

            return map;
        }

        #endregion
    }
}
