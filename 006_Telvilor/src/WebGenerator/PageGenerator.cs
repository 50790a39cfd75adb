/*
 * Base for all page generators. GetGenerator picks a subclass by page type and sets its
 * configuration, file name, preview flag, type and id. GenerateAndReplace then runs the subclass's
 * GeneratePage, inserts the stylesheet and room name, loads the string table for the configured
 * language, and replaces every Strings_$key$_ marker with its localized text. The order matters:
 * ApplySettings sets Culture, and LoadResources uses Culture to choose the .resx file.
 */
using System;
using System.Text;
using Telvilor.WebGenerator.Generators;
using Telvilor.Internal.Configuration;
using System.IO;
using System.Resources;
using System.Reflection;

namespace Telvilor.WebGenerator
{
    public abstract class PageGenerator
    {
        protected PageType PageType = PageType.IndexPage;
        protected String ID = "0";
        /// <summary>
        /// Markers look like Strings_$Title$_, and the text between PREFIX and SUFFIX is the
        /// resource key.
        /// </summary>
        private const string PREFIX = "Strings_$";
        private const string SUFFIX = "$_";
        private const string STRINGS_FOLDER = @"Strings\";
        protected ResXResourceSet resourceSet;
        protected System.Globalization.CultureInfo Culture = new System.Globalization.CultureInfo("en-US");
        protected INIConfiguration Configuration;
        protected String FileName;
        protected bool IsPreview;

        protected abstract String GeneratePage();

        public String GenerateAndReplace()
        {
            String page = GeneratePage();
            page = ApplySettings(page);
            LoadResources();
            return ReplaceResources(page);
        }

        public String ApplySettings(String page)
        {
            String newPage = page;

            // Configuration must already be set by GetGenerator. A language name that is not a
            // known culture makes CultureInfo throw.
            Culture = new System.Globalization.CultureInfo(Configuration.WebPageSettings.Language);

            // E.g. a ColorScheme of "Blue" gives "blue.css".
            newPage = newPage.Replace("%STYLESHEET%", Configuration.WebPageSettings.ColorScheme.ToLower() + ".css");
            newPage = newPage.Replace("%ROOM_NAME%", Configuration.WebPageSettings.RoomName);

            return newPage;
        }

        /// <summary>
        /// Each pass replaces every copy of the found marker at once, then searches again from the
        /// same start, because the replacement text now fills that spot. E.g. "Strings_$Ok$_"
        /// becomes the "Ok" string, or "ERROR" when the key is absent.
        /// </summary>
        public String ReplaceResources(String page)
        {
            int startIndex = page.IndexOf(PREFIX);
            int endIndex = -1;
            if (startIndex >= 0)
                endIndex = page.IndexOf(SUFFIX, startIndex);

            while (startIndex >= 0 && endIndex >= 0 && endIndex > startIndex)
            {
                String probablyResource = page.Substring(startIndex + PREFIX.Length, endIndex - startIndex - PREFIX.Length);
                String resource = GetLocaleString(probablyResource);
                page = page.Replace(PREFIX + probablyResource + SUFFIX, resource);

                startIndex = page.IndexOf(PREFIX, startIndex);
                if (startIndex >= 0)
                    endIndex = page.IndexOf(SUFFIX, startIndex);
                else
                    endIndex = -1;
            }

            return page;
        }

        private void LoadResources()
        {
            String path = Path.GetDirectoryName(Assembly.GetExecutingAssembly().CodeBase).Replace("file:\\", String.Empty);
            path = Utils.GetPathWithSlash(path);
            path += STRINGS_FOLDER;
            try
            {
                // Looks for a resource named after the culture, e.g. "en-US.resx", and falls back
                // to "Default.resx". Any failure becomes GenerationException 2.
                String fname = this.Culture.Name + ".resx";
                System.IO.Stream resStream = Resources.ResourceGetter.GetStream(Resources.ResourceGetter.RMType.Resources, fname);
                if (resStream != null)
                {
                    resourceSet = new ResXResourceSet(resStream);
                }
                else
                {
                    resourceSet = new ResXResourceSet(Resources.ResourceGetter.GetStream(Resources.ResourceGetter.RMType.Resources, "Default.resx"));
                }
            }
            catch
            {
                throw new GenerationException(2, "Could not find any resource file", "");
            }
        }

        private String GetLocaleString(String name)
        {
            String result = "";

            if (resourceSet != null)
            {
                // The true argument makes the key lookup ignore case; a missing key gives null,
                // which becomes "ERROR" below.
                result = resourceSet.GetString(name, true);
            }
            else
                throw new GenerationException(2, "Could not find any resource file", "");
            if (result == null)
            {
                result = "ERROR";
            }
            return result;
        }

        public static PageGenerator GetGenerator(PageType type, INIConfiguration configuration, String fileName, bool preview, String id)
        {
            PageGenerator generator = null;

            // Master and slave device pages share one generator class and differ only by the
            // PageType and id assigned below.
            if (type == PageType.DeviceListPage)
                generator = new DeviceListPageGenerator();
            else if (type == PageType.MacrosPage)
                generator = new MacrosPageGenerator();
            else if (type == PageType.SchedulerMonthPage)
                generator = new SchedulerMonthPageGenerator();
            else if (type == PageType.MasterDevicePage)
                generator = new TelvilorDevicePageGenerator();
            else if (type == PageType.SlaveDevicePage)
                generator = new TelvilorDevicePageGenerator();
            else if (type == PageType.UserDevicePage)
                generator = new UserDevicePageGenerator();
            else if (type == PageType.SettingsPage)
                generator = new SettingsPageGenerator();
            else if (type == PageType.AppletFrame)
                generator = new AppletFrameGenerator();
            else if (type == PageType.LoginPage)
                generator = new LoginPageGenerator();
            else if (type == PageType.IndexPage)
                generator = new IndexPageGenerator();
            else if (type == PageType.EthernetConfigFile)
                generator = new EthernetConfigGenerator();
            else if (type == PageType.SchedulerWeekPage)
                generator = new SchedulerWeekPageGenerator();
            generator.Configuration = configuration;
            generator.FileName = fileName;
            generator.IsPreview = preview;
            generator.PageType = type;
            generator.ID = id;
            return generator;
        }
    }
}
