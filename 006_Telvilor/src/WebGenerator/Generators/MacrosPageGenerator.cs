/*
 * Builds the macros page from an HTML template. One button snippet per configured macro, filled
 * with its name and user name, is joined into the %MACRO_BUTTONS% placeholder. Two style
 * placeholders then show either the macro block or the no-macros block, and the shared navigation
 * and header panels are inserted last.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Telvilor.WebGenerator.Resources;
using Telvilor.Internal.Configuration.Sections;

namespace Telvilor.WebGenerator.Generators
{
    public class MacrosPageGenerator : PageGenerator
    {
        const string TEMPLATE_FILE_NAME = "macro.htm";
        const string BUTTON_TEMPLATE_FILE_NAME = "macroButton.htm";


        protected override string GeneratePage()
        {
            string page = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
            string buttonTemplate = ResourceGetter.GetString(ResourceGetter.RMType.ControlTemplates, BUTTON_TEMPLATE_FILE_NAME);

            String macros = "";

            if (Configuration.Macros == null || Configuration.Macros.Names.Count == 0)
            {
                page = page.Replace("%MACRO_BUTTONS%", "");
            }
            else
            {
                List<String> strMacros = Configuration.Macros.Names;
                // Sorts the configuration's own list in place, because Names returns the
                // underlying list, so later readers see the sorted order too.
                strMacros.Sort();
                foreach (String macro in strMacros)
                {
                    string buttonPage = buttonTemplate.Clone().ToString();
                    buttonPage = buttonPage.Replace("%MACRO_NAME%", Macros.GetName(macro));
                    buttonPage = buttonPage.Replace("%MACRO_USER_NAME%", Macros.GetUserName(macro));
                    // Each filled button is followed by a line break before all of them go into
                    // the page.
                    macros += buttonPage + "\r\n";
                }

                page = page.Replace("%MACRO_BUTTONS%", macros);
            }
            // Exactly one of the two blocks gets display:block, chosen by the same empty test as
            // above.
            if (Configuration.Macros == null || Configuration.Macros.Names == null || Configuration.Macros.Names.Count == 0)
            {
                page = page.Replace("%WITH_MACROS%", "display:none;");
                page = page.Replace("%WITHOUT_MACROS%", "display:block;");
            }
            else
            {
                page = page.Replace("%WITH_MACROS%", "display:block;");
                page = page.Replace("%WITHOUT_MACROS%", "display:none;");
            }

            page = NavigationPanelGenerator.GeneratePanel(page, Configuration, new SelectedMenu());
            page = HeaderPanelGenerator.GeneratePanel(page, Configuration);
            return page;
        }

    }
}
