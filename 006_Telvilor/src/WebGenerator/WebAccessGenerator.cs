/*
 * Drives a full generation run. GenerateAndWrite loads and validates an INI configuration, then
 * writes ten fixed pages, one page per slave and one per connected port device into the working
 * folder. It then copies the embedded resources, each slave's images and the logo. Each written
 * page calls NotifyFileWriteComplete, which counts against a total computed up front and raises
 * FileWriteCompleteEventHandler with a percentage. GenerationException and any other exception are
 * caught at the end and turned into the returned GenerationResult.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Telvilor.WebGenerator.Generators;
using Telvilor.Internal.Configuration;
using Telvilor.WebGenerator.Resources;
using Telvilor.Internal.RCConfiguration;
using Telvilor.Internal.RCConfiguration.Controls;


namespace Telvilor.WebGenerator
{
    public class WebAccessGenerator
    {
        const string MASTER_FILE = "master.htm";
        const string DEVICE_LIST_FILE = "deviceList.htm";
        const string MACROS_FILE = "macro.htm";
        const string SCEDULER_FILE = "scheduler.htm";
        const string SCEDULER_MONTH_FILE = "schedulerMonth.htm";
        const string HEADER_FILE = "header.htm";
        const string LOGIN_FILE = "login.htm";
        const string SETTINGS_FILE = "settings.htm";
        const string APPLET_FRAME = "appletFrame.htm";
        const string INDEX_FILE = "index.htm";
        const string ETHERNET_CONFIG_FILE = "ethernetConfig.js";

        /// <summary>
        /// Assigned by each GenerateAndWrite call, before the private Generate helpers and
        /// validation read it.
        /// </summary>
        private INIConfiguration _configuration;

        /// <summary>
        /// The progress base is 10 fixed pages plus slaves plus devices; resource, image and logo
        /// copies are not counted.
        /// </summary>
        private int _totalFilesCount;
        private int _processedFilesCount;

        public delegate void FileWriteCompleteDelegate(int totalPercent, String fileName);

        FileWriteCompleteDelegate _fileWriteComplete;

        /// <summary>
        /// Handlers are called directly from NotifyFileWriteComplete, on the thread that runs the
        /// generation.
        /// </summary>
        public event FileWriteCompleteDelegate FileWriteCompleteEventHandler
        {
            add { _fileWriteComplete += value; }
            remove { _fileWriteComplete -= value; }
        }

        public WebAccessGenerator()
        {
        }

        private void NotifyFileWriteComplete(String fileName)
        {
            _processedFilesCount++;
            // E.g. 1 of 7 files gives 14.28, which truncates to 14. The last file is forced to 100
            // so truncation can't leave the run short of it.
            int percent = (int)((double)_processedFilesCount / _totalFilesCount * 100);
            if (_processedFilesCount == _totalFilesCount)
                percent = 100;
            if (_fileWriteComplete != null)
                _fileWriteComplete(percent, fileName);
        }

        private void WriteAllResourceFiles(String destPath, bool preview)
        {
            destPath = Utils.GetPathWithSlash(destPath);
            CheckAndCreatePath(destPath);
            try
            {
                List<String> all = ResourceGetter.GetAllResourceNames();
                foreach (String resourceName in all)
                {
                    // The preview jar is copied only in preview mode; every other embedded
                    // resource is written each run.
                    if (preview || (resourceName != "WebAccessPreview.jar"))
                    {

                        byte[] buffer = ResourceGetter.GetByteArray(ResourceGetter.RMType.Resources, resourceName);
                        // A failed write returns false and the loop continues; only exceptions,
                        // e.g. from ResourceGetter, become GenerationException 3.
                        Utils.WriteBinaryFile(buffer, destPath + resourceName);
                    }
                }
            }
            catch
            {
                throw new GenerationException(3, "Could not copy resources to the output directory: '" + destPath, "");
            }
        }

        private void CheckAndCreatePath(String path)
        {
            // An existing directory is left as it is; a creation failure becomes error 8.
            if (!Directory.Exists(path))
            {
                try
                {
                    Directory.CreateDirectory(path);
                }
                catch
                {
                    throw new GenerationException(8, "Could not create output directory: '" + path, "");
                }
            }
        }

        private ValidationResult ValidateConfiguration()
        {
            return _configuration.Validate();
        }

        private bool Generate(String fileName, PageType pageType, bool preview)
        {
            return Generate(fileName, pageType, preview, "0");
        }

        private bool Generate(String fileName, PageType pageType, bool preview, String id)
        {
            // The id picks the device a page describes, e.g. the master's or a slave's ID; the
            // other pages get "0".
            PageGenerator generator = PageGenerator.GetGenerator(pageType, _configuration, fileName, preview, id);
            String page = generator.GenerateAndReplace();
            if (!Utils.WriteTextFile(page, fileName))
            {
                throw new GenerationException(3, "Could not write file '" + fileName + "'", Utils.GetShortFileName(fileName));
            }
            NotifyFileWriteComplete(fileName);
            return true;
        }

        private bool GenerateUserPage(String fileName, Internal.Configuration.Sections.Port port, bool preview)
        {
            // Uses the same factory and casts, since UserDevicePage maps to
            // UserDevicePageGenerator. Port must be set before GenerateAndReplace, and an empty
            // result is reported as an unreadable template (error 1).
            UserDevicePageGenerator generator = (UserDevicePageGenerator)PageGenerator.GetGenerator(PageType.UserDevicePage, _configuration, fileName, preview, "0");
            generator.Port = port;
            String page = generator.GenerateAndReplace();
            if (page == null || page.Length == 0)
                throw new GenerationException(1, "Could not read template file '" + fileName + "'", Utils.GetShortFileName(fileName));
            if (!Utils.WriteTextFile(page, fileName))
            {
                throw new GenerationException(3, "Could not write file '" + fileName + "'", Utils.GetShortFileName(fileName));
            }
            NotifyFileWriteComplete(fileName);
            return true;
        }

        public GenerationResult GenerateAndWrite(String iniFileName)
        {
            return GenerateAndWrite(iniFileName, false);
        }

        public GenerationResult GenerateAndWrite(String iniFileName, bool preview)
        {
            // Starts as success and is replaced only by a caught exception. Codes raised here are
            // 7 for a failed load, 4 for failed validation and 10 for any unexpected exception.
            GenerationResult result = GenerationResult.GetSuccessResult();
            try
            {
                INIConfiguration iniConfiguration = new INIConfiguration();
                if (!iniConfiguration.LoadFromFile(iniFileName))
                {
                    throw new GenerationException(7, "Could not load configuration INI file", iniFileName);
                }

                this._configuration = iniConfiguration;

                ValidationResult validate = ValidateConfiguration();
                if (!validate.IsSuccessfull)
                {
                    throw new GenerationException(4, validate.Description, iniFileName);
                }

                // Read before any page is written so the progress total includes one page per
                // device.
                List<Internal.Configuration.Sections.Port> allDevices = iniConfiguration.GetAllConnectedDevices();

                // E.g. 2 slaves and 3 devices give 15 notifications for the full 100%.
                _totalFilesCount = 10 + iniConfiguration.SlaveSettings.Count + allDevices.Count;
                _processedFilesCount = 0;

                String folder = Utils.GetPathWithSlash(_configuration.WorkingDirectoryFolder.Path);
                CheckAndCreatePath(folder);

                // The master page gets the master's ID; the next nine use the default "0".
                Generate(folder + MASTER_FILE, PageType.MasterDevicePage, preview, iniConfiguration.MasterSettings.ID);
                Generate(folder + DEVICE_LIST_FILE, PageType.DeviceListPage, preview);
                Generate(folder + MACROS_FILE, PageType.MacrosPage, preview);
                Generate(folder + APPLET_FRAME, PageType.AppletFrame, preview);
                Generate(folder + SETTINGS_FILE, PageType.SettingsPage, preview);
                Generate(folder + LOGIN_FILE, PageType.LoginPage, preview);
                Generate(folder + INDEX_FILE, PageType.IndexPage, preview);
                Generate(folder + ETHERNET_CONFIG_FILE, PageType.EthernetConfigFile, preview);
                Generate(folder + SCEDULER_FILE, PageType.SchedulerWeekPage, preview);
                Generate(folder + SCEDULER_MONTH_FILE, PageType.SchedulerMonthPage, preview);

                String slavePage;
                foreach (Internal.Configuration.Sections.SlaveSettings setting in iniConfiguration.SlaveSettings)
                {
                    // E.g. slave ID "3" writes slave3.htm.
                    slavePage = folder + "slave" + setting.ID + ".htm";
                    Generate(slavePage, PageType.SlaveDevicePage, preview, setting.ID);
                }

                String portFileName;
                foreach (Internal.Configuration.Sections.Port port in allDevices)
                {
                    portFileName = "device_" + port.GetPortId() + ".htm";
                    GenerateUserPage(folder + portFileName, port, preview);
                }

                // Runs after all pages, into the same folder.
                WriteAllResourceFiles(folder, preview);

                String id;
                foreach (Internal.Configuration.Sections.SlaveSettings setting in _configuration.SlaveSettings)
                {
                    id = setting.ID;
                    // Padding gives image names a two-character ID: "3" becomes "03", so its
                    // images are image03_0.png, image03_1.jpg and so on.
                    if (id.Length == 1)
                        id = "0" + id;
                    // A slave without an existing configuration file contributes no images.
                    if (setting.ConfigurationFilePath != null && File.Exists(setting.ConfigurationFilePath))
                    {
                        DeviceXml slaveDev = RCXmlConfiguration.Load(setting.ConfigurationFilePath);

                        // Each image of this slave is copied once under this slave's ID, numbered
                        // from 0 within the slave, as its page numbers them.
                        int imageNumber = 0;
                        foreach (RCControl control in slaveDev.GetAllControls())
                        {
                            if (control.GetType() == typeof(Image))
                            {
                                // A missing image file is skipped without error and does not use
                                // up a number, since imageNumber only advances after a copy.
                                if (File.Exists(((Image)control).FilePath))
                                {
                                    try
                                    {
                                        String folderToCopy = Utils.GetPathWithSlash(_configuration.WorkingDirectoryFolder.Path);
                                        // The true argument overwrites earlier output, and the
                                        // extension is taken from the source path.
                                        File.Copy(((Image)control).FilePath, folderToCopy + "image" + id + "_" + imageNumber + "." + Utils.GetExtension(((Image)control).FilePath), true);
                                        imageNumber++;
                                    }
                                    catch
                                    {
                                        throw new GenerationException(3, "Could not copy image file to the output directory: '" + ((Image)control).FilePath, "");
                                    }
                                }
                            }
                        }
                    }
                }

                // Set Logo
                if (_configuration.WebPageSettings.LogoFile != null && _configuration.WebPageSettings.LogoFile.Length > 0)
                {
                    try
                    {
                        // The logo becomes logo.<ext> in the output folder, e.g. logo.png. A
                        // missing file is skipped silently, and a copy failure becomes error 3.
                        if (File.Exists(_configuration.WebPageSettings.LogoFile))
                        {
                            String ext = Utils.GetExtension(_configuration.WebPageSettings.LogoFile);
                            File.Copy(_configuration.WebPageSettings.LogoFile, folder + "logo." + ext, true);
                        }
                    }
                    catch (Exception)
                    {
                        throw new GenerationException(3, "Could not copy files to the output directory: '" + _configuration.WorkingDirectoryFolder.Path, "this._configuration.WebPageSettings.LogoFile");
                    }
                }

            }
            catch (GenerationException ex)
            {
                // Returns the result the exception carries, so the code and message thrown above
                // reach the caller.
                result = ex.ErrorResult;
            }
            catch (Exception)
            {
                result = new GenerationResult(10, "Internal error occured", "");
            }

            return result;
        }

        /// <summary>
        /// Validates a configuration the caller supplies, without setting _configuration or writing
        /// any files.
        /// </summary>
        public bool ValidateConfiguration(INIConfiguration conf)
        {
            ValidationResult validate = conf.Validate();
            return validate.IsSuccessfull;
        }
    }
}
