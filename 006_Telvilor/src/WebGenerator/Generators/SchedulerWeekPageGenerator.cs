/*
 * Produces the week scheduler page from schedulerWeek.htm. Apart from the template name, its steps
 * match the month page: set the first weekday, list the macros as getMN calls, toggle the macro
 * sections, then add navigation and header.
 */
using System;
using System.Text;
using Telvilor.Internal.Configuration;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.WebGenerator;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class SchedulerWeekPageGenerator: PageGenerator
    {
        #region Constants

        private const string GET_MACRO_NAME = @"getMN('{0}', '{1}')";
        private const string TEMPLATE_FILE_NAME = "schedulerWeek.htm";
        private const string SUNDAY_VALUE = "sunday";

        #endregion

        
        #region PageGenerator implementation

        protected override string GeneratePage()
        {
            String template = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);

            // FirstDayOfWeek is lower-cased and searched for "sunday". A match writes false into
            // %MONDAY_FIRST%, and anything else, null included, writes true.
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
                // Each macro adds getMN('name', 'userName'), built with Macros.GetName and
                // Macros.GetUserName, with a comma before every macro from the second on. With no
                // macros the string stays empty.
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

            template = template.Replace("%MACRO_NAMES%", macros);

            // The two visibility placeholders always get opposite display values, depending on
            // whether any macro name exists.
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
            
            // The template passes through the navigation panel generator and then the header
            // generator before it is returned.
            return newContent;
        }
    
        #endregion
    }
}
