/*
 * Builds the applet frame page by loading its template from the resources and filling its one
 * preview token with the name of the archive to load.
 */
using System;
using System.Windows.Forms;
using Telvilor.WebGenerator.Resources;

namespace Telvilor.WebGenerator.Generators
{
    /// <summary>
    /// Generates the appletframe page
    /// </summary>
    public class AppletFrameGenerator : PageGenerator
    {
        const String WEB_ACCESS_JAR = "WebAccess.jar";
        const String WEB_ACCESS_PREVIEW_JAR = "WebAccessPreview.jar";
        const String TEMPLATE_FILE_NAME = "appletFrame.htm";
        protected override String GeneratePage()
        {
            String res = ResourceGetter.GetString(
                                        ResourceGetter.RMType.Templates,
                                        TEMPLATE_FILE_NAME);

            // Preview mode picks WebAccessPreview.jar, otherwise WebAccess.jar; every occurrence
            // of the token gets the same name.
            res = res.Replace(Constants.IS_PREVIEW, IsPreview ? WEB_ACCESS_PREVIEW_JAR : WEB_ACCESS_JAR);

            return res;
        }
    }
}
