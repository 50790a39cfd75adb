/*
 * Produces a script from the ethernetConfig.js template, filling in the master device's IP address
 * and port. Without a configuration or master settings, the placeholders stay in the output. A
 * null IP or port removes its placeholder, because Replace treats a null new value as empty.
 */
using System;
using System.Text;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class EthernetConfigGenerator : PageGenerator
    {
        private const string TEMPLATE_FILE_NAME = "ethernetConfig.js";

        protected override string GeneratePage()
        {
            string page = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
            
            if (Configuration != null && Configuration.MasterSettings != null)
            {
                page = page.Replace("%IP%", Configuration.MasterSettings.IP);
                page = page.Replace("%PORT%",Configuration.MasterSettings.Port);
               
            }
            return page;
        }
    }
}
