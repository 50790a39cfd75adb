/*
 * Builds the settings page from a main template and a per-slave sub-template. Each slave gets a
 * copy of the sub-template with its padded ID and name, and the copies are joined into the SLAVES
 * token. A getSlaveID call is also added per slave, and the master name is filled in. The
 * navigation and header panels are filled last, after the page's own tokens.
 */
using System;
using Telvilor.Internal.Configuration.Sections;

namespace Telvilor.WebGenerator.Generators
{
    public class SettingsPageGenerator : PageGenerator
    {
        private const String INIT_SCRIPT = "getSlaveID('{0}');";
        private const String TEMPLATE_FILE_NAME = "settings.htm";
        private const String SLAVE_TEMPLATE_FILE_NAME = "slaveSettingsTemplate.htm";
        protected override String GeneratePage()
        {
            String res = Resources.ResourceGetter.GetString(
                                    Resources.ResourceGetter.RMType.Templates,
                                    TEMPLATE_FILE_NAME);

            String controlTemplate = Resources.ResourceGetter.GetString(
                                        Resources.ResourceGetter.RMType.Templates,
                                        SLAVE_TEMPLATE_FILE_NAME);

            String slaves = "";
            String initScript = "";
            String curCtrl = "";

            //Slave tabs
            foreach (SlaveSettings slave in Configuration.SlaveSettings)
            {
                // Replace returns a new string, so controlTemplate itself stays unchanged and each
                // slave starts from the raw sub-template.
                curCtrl = controlTemplate.Clone().ToString();

                String id = slave.ID;
                // Single-character IDs get a leading zero, e.g. "3" becomes "03" while "12" stays;
                // the same padded ID goes into both the block and the init script.
                if (id.Length == 1)
                {
                    id = "0" + id;
                }
                curCtrl = curCtrl.Replace(Constants.SLAVE_ID, id);
                curCtrl = curCtrl.Replace(Constants.SLAVE_NAME, slave.Name);

                slaves += curCtrl;

                //#0034 Tabs don't change their visability according to current selected tab
                initScript += String.Format(INIT_SCRIPT, id);
            }

            // With no slaves, the token is replaced by an empty string and the init script token
            // below is emptied too.
            res = res.Replace(Constants.SLAVES, slaves);

            //Master name
            res = res.Replace(Constants.MASTER_NAME, Configuration.MasterSettings.Name);

            // Script
            //#0034 Tabs don't change their visability according to current selected tab
            res = res.Replace(Constants.SLAVE_SETTINGS_INIT_SCRIPTS, initScript);

            // The panels take the partly filled page and return it with their own tokens replaced,
            // so each call must receive the result of the one before it.
            res = NavigationPanelGenerator.GeneratePanel(res, Configuration, new SelectedMenu());
            res = HeaderPanelGenerator.GeneratePanel(res, Configuration);

            return res;
        }
    }
}
