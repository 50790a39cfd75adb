/*
 * Fills the logo and footer tokens of a page that other code has already built, using the web page
 * settings. A logo file named there is loaded from disk to read its size and is referred to as
 * "logo." plus its extension; otherwise the built-in default image is measured and used. Either
 * way the height, width, cover height and link tokens get values.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

using Telvilor.Internal.Configuration;

namespace Telvilor.WebGenerator.Generators
{
    public class HeaderPanelGenerator
    {
        const String DEFAULT_LOGO = "sprites.gif";
        const String DEFAULT_URL = "http://www.vendor-site.example";
        public static String GeneratePanel(String html, INIConfiguration configuration)
        {
            // The tokens below are written as literals that match Constants.LOGO_NAME, LOGO_HEIGHT
            // and the rest.
            String res = html;

            
            // there is a logo in ini
            if ((configuration.WebPageSettings != null) 
                && (configuration.WebPageSettings.LogoFile != null) 
                && (configuration.WebPageSettings.LogoFile.Length > 0))
            {
                // The page never uses the original file name, only the fixed base "logo" plus the
                // extension that Utils.GetExtension returns.
                String extension = Utils.GetExtension(configuration.WebPageSettings.LogoFile);
                res = res.Replace("%LOGO_NAME%", "logo." + extension);
                res = res.Replace("%LOGO_SUB_VISIBLE%", "display:none;");

                if ((configuration.WebPageSettings.LogoUrl != null) 
                    && (configuration.WebPageSettings.LogoUrl.Length > 0))
                {
                    // Backslashes become the platform separator so a Windows-style path from the
                    // settings opens where the separator differs; the image is loaded only to read
                    // its size.
                    Bitmap img = new Bitmap(configuration.WebPageSettings.LogoFile.Replace('\\', System.IO.Path.DirectorySeparatorChar));
                    res = res.Replace("%LOGO_HEIGHT%", img.Height.ToString());
                    res = res.Replace("%LOGO_WIDTH%", img.Width.ToString());
                    // The cover is always 40 pixels taller than the logo, e.g. a 60-pixel-high
                    // logo gives a cover height of 100.
                    res = res.Replace("%COVER_HEIGHT%", (img.Height + 40).ToString());
                    res = res.Replace("%LOGO_URL%", configuration.WebPageSettings.LogoUrl);
                }
                else // we have a logo from configuration but there is no logo url in ini
                {
                    // Same measuring as the branch above; only the link differs, falling back to
                    // DEFAULT_URL.
                    Bitmap img = new Bitmap(configuration.WebPageSettings.LogoFile.Replace('\\', System.IO.Path.DirectorySeparatorChar));
                    res = res.Replace("%LOGO_HEIGHT%", img.Height.ToString());
                    res = res.Replace("%LOGO_WIDTH%", img.Width.ToString());
                    res = res.Replace("%COVER_HEIGHT%", (img.Height + 40).ToString());
                    res = res.Replace("%LOGO_URL%", DEFAULT_URL);
                }
                // With a logo from the settings the footer is shown and the logo subtitle hidden;
                // the default-logo branch does the reverse.
                res = res.Replace("%FOOTER_VISIBLE%", "display:block;");
            }
            else //no logo in ini
            {
                // The size comes from the default logo among the resources.
                Bitmap img = new Bitmap(new System.IO.MemoryStream(Resources.ResourceGetter.GetByteArray(Resources.ResourceGetter.RMType.Resources, DEFAULT_LOGO)));
                res = res.Replace("%LOGO_URL%", DEFAULT_URL);
                res = res.Replace("%LOGO_HEIGHT%", img.Height.ToString());
                res = res.Replace("%LOGO_WIDTH%", img.Width.ToString());
                res = res.Replace("%COVER_HEIGHT%", (img.Height + 40).ToString());
                res = res.Replace("%LOGO_NAME%", DEFAULT_LOGO);
                res = res.Replace("%LOGO_SUB_VISIBLE%", "display:block;");
                res = res.Replace("%FOOTER_VISIBLE%", "display:none;");
            }

            return res;
        }
    }
}
