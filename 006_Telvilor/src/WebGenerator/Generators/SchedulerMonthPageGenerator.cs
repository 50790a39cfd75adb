/*
 * Builds the month scheduler page from the schedulerMonth.htm template by text replacement. It
 * sets the first-weekday flag, fills in a list of macro-name calls, and chooses which of the two
 * macro sections to show. It then wraps the page with the navigation panel and the header.
 */
using System;
using System.Text;
using Telvilor.Internal.Configuration;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.WebGenerator;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class SchedulerMonthPageGenerator : PageGenerator
    {
        #region Constants

        private const string GET_MACRO_NAME = @"getMN('{0}', '{1}')";
        private const string TEMPLATE_FILE_NAME = "schedulerMonth.htm";
        private const string SUNDAY_VALUE = "sunday";

        #endregion

        
        #region PageGenerator implementation

        protected override string GeneratePage()
        {
            String template = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);

            // Monday comes first unless FirstDayOfWeek contains "sunday" in any letter case.
            // "Sunday" writes false, while a missing setting or "Saturday" writes true.
            if (Configuration.WebPageSettings != null && Configuration.WebPageSettings.FirstDayOfWeek != null
                && Configuration.WebPageSettings.FirstDayOfWeek.ToLower().Contains(SUNDAY_VALUE))
            {
                template = template.Replace("%MONDAY_FIRST%", "false");
            }
            else
            {
                template = template.Replace("%MONDAY_FIRST%", "true");
            }

            String macros = "";

            if (Configuration.Macros != null && Configuration.Macros.Names != null)
            {
                // Builds comma-separated calls from each macro's name and user name. Two macros
                // give getMN('a', 'A'),getMN('b', 'B'), with no trailing comma.
                for (int i = 0; i < Configuration.Macros.Names.Count; i++)
                {
                    string macroName = Configuration.Macros.Names[i];
                    string name = Macros.GetName(macroName);
                    string userName = Macros.GetUserName(macroName);

                    string macro = String.Format(GET_MACRO_NAME, name, userName);
                    if (i > 0)
                    {
                        macros += ",";
                    }
                    macros += macro;
                }
            }

            // The placeholder is replaced even with an empty string, so it never reaches the page.
            template = template.Replace("%MACRO_NAMES%", macros);

            // Exactly one section is visible: the macro section when at least one macro exists,
            // otherwise the no-macros section.
            if (Configuration.Macros == null || Configuration.Macros.Names == null || Configuration.Macros.Names.Count == 0)
            {
                template = template.Replace("%WITH_MACROS%", "display:none;");
                template = template.Replace("%WITHOUT_MACROS%", "display:block;");
            }
            else
            {
                template = template.Replace("%WITH_MACROS%", "display:block;");
                template = template.Replace("%WITHOUT_MACROS%", "display:none;");
            }

            //Adding navigation panel
            string newContent = NavigationPanelGenerator.GeneratePanel(template, Configuration, new SelectedMenu());

            //Adding header
            newContent = HeaderPanelGenerator.GeneratePanel(newContent, Configuration);
            
            // The navigation panel is added before the header, each call taking the previous
            // output, and the navigation uses a default-constructed SelectedMenu.
            return newContent;
        }
    
        #endregion
    }
}
