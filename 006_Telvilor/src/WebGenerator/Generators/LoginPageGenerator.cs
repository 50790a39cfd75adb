/*
 * Builds the login page by loading the login template from resources and filling its header panel
 * from the current configuration, then returns the resulting HTML.
 */
using Telvilor.Internal.RCConfiguration;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    public class LoginPageGenerator : PageGenerator
    {
        private const string TEMPLATE_FILE_NAME = "login.htm";

        protected override string GeneratePage()
        {
            string html = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
            html = HeaderPanelGenerator.GeneratePanel(html, this.Configuration);
            return html;
        }

    }

}
