/*
 * Serves the index.htm template unchanged, with no placeholders filled. If that template is
 * missing, the page is null.
 */
using System.Text;
using Telvilor.WebGenerator.Resources;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.Internal.RCConfiguration;

namespace Telvilor.WebGenerator.Generators
{
    public class IndexPageGenerator : PageGenerator
    {
        const string TEMPLATE_FILE_NAME = "index.htm";
        protected override string GeneratePage()
        {         
            string page = ResourceGetter.GetString(ResourceGetter.RMType.Templates, TEMPLATE_FILE_NAME);
           
            return page;
        }
        
    }
}
