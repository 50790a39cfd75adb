/*
 * Builds firmware packet archives out of shared static state. loadScript reads a script XML into
 * the static fields. CreateXml renders those fields as info.xml, and createZipFile then packs the
 * listed files together with info.xml into a zip. SaveScript and createScriptTemplate write the
 * same state back out in script form. files, xmlfiles, crcs, types and sizes are parallel arrays
 * read at the same index, so all of them must be filled to the length of files before the
 * non-script XML is produced; getFileCrc supplies a CRC and size per file.
 */
using Ionic.Zip;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml;
using kPacketRead;

namespace kPacket
{
    /**
     * Class to create kpd packets
     * */
    public class packetCreator
    {
        // The supported types
        public static String[] supportedTypes = new String[] {"fw","fpga","mf"};
        // Files to be compressed
        public static String[] files;
        // Full XML filenames
        public static String[] xmlfiles;
        // Firmware crcs: The data saved in an XML file
        public static String[] crcs;
        // Firmware types: The firmware type saved in an XML file 
        // (i.e. the type in it declared by the microprocessor)
        public static String[] types;
        // Firmware sizes: The firmware size saved in an XML file 
        public static String[] sizes;
        // The name of the model is written into the XML info file
        public static String modelName = "";
        // The name of list of models is also written into the XML info file
        public static List<PacketFileParam> FileParamList { get; set; }
        /// <summary>
        /// Filled by loadScript as each model name followed by a '?' separator, for example "A?B?",
        /// and later split into modelList.
        /// </summary>
        public static String modelNames = "";
        // The names of the list of files
        public static String fileNames = "";
        // The packet size written into the XML info file
        public static String packetSize = "150";
        // Flag that indicates whether model list was written for that kPacket
        public static bool isList = false;
        // Models to be compressed when using list of models
        public static String[] modelList;
        // Version to be set
        public static String version = "";
        // Default KPD packet filename
        public static String fileName = "archive.zip";
        // KPT output file name - For the new installers
        public static String outputFile = "";
        // Output folder for zipping (for the new installers)
        public static String outputDir = "";
        // File system format
        public static bool fs_format = false;
        // The CRC calculator
        public static KCRC kcrc = new KCRC(0);
        /**
         * Creates the zip file
         */
        public static bool createZipFile()
        {
            // Any failure while adding or saving, such as a missing file or info.xml not yet
            // written by CreateXml, is caught here and reported as false.
            try
            {
                // Add the files to the zip
                using (ZipFile zip = new ZipFile())
                {
                    zip.Password = "123";
                    Console.WriteLine("\r\nCompressing files");
                    for (int i = 0; i < files.Length; i++)
                    {
                        Console.WriteLine("- Compressing file " + files[i] + "...");
                        // The "." directory argument places every entry at the archive root rather
                        // than under its source path.
                        zip.AddFile(files[i], ".");
                    }
                    // Add the xml to the zip
                    zip.AddFile("info.xml");
                    Console.WriteLine("\r\nCreating '" + fileName + "' file...");
                    zip.Save(fileName);
                    return true;
                }
            }
            catch
            {
                Console.WriteLine("The script file is not correct, or parameters are missing.");
                return false;
            }
        }
        /**
         * Creates the xml info file
         * */
        public static void CreateXml()
        {
            Console.WriteLine("\r\nCreating XML info file");
            // Overwrites any existing info.xml in the working directory, which createZipFile then
            // picks up by the same relative name.
            TextWriter tw = new StreamWriter("info.xml");
            tw.WriteLine(getXml(false));
            tw.Close();
        }
        public static void SaveScript(String file)
        {
            // Same rendering as CreateXml but in script mode, so it includes OutputDir/OutputFile
            // and omits type/size/crc for files without parameters.
            TextWriter tw = new StreamWriter(file);
            tw.WriteLine(getXml(true));
            tw.Close();
        }
        /**
         * Get the XML
         * */
        public static String getXml(bool isScript)
        {
            // Built by plain string concatenation; attribute values are inserted exactly as
            // stored, wrapped in single quotes.
            String xml = "<Telvilor>\r\n";
            String fsFormat = fs_format ? "yes" : "no";
            // isList is set by loadScript, so a loaded script writes one Model tag per entry;
            // otherwise only the single modelName is written.
            if (isList == true)
            {
                for (int i = 0; i < modelList.Length; i++)
                {
                    xml += "  <Model name='" + modelList[i] + "' />\r\n";
                }
            }
            else
            {
                xml += "  <Model name='" + modelName + "' />\r\n";
            }
            xml += "  <Version name='" + version + "' />\r\n";
            xml += "  <PacketSize name='" + packetSize + "' />\r\n";
            
            xml += "  <FSFormat name='" + fsFormat + "' />\r\n";

            if (isScript == true)
            {
                xml += "  <OutputDir name='" + outputDir + "' />\r\n";
                xml += "  <OutputFile name='" + outputFile + "' />\r\n";
            }
            xml += "  <FileList>\r\n";
            StringBuilder s = new StringBuilder();
            // Iterates over files, so xmlfiles, types, sizes and crcs are indexed by the same i
            // and must be at least as long as files.
            for (int i = 0; i < files.Length; i++)
            {
                if (isScript)
                {
                    // Script mode keys parameter lookup on the path in files, while info.xml mode
                    // keys it on the name in xmlfiles, which must match PacketFileParam's IsApply
                    // checks accordingly.
                    if (HasParam(files[i]))
                    {
                        // A file with parameters becomes an open element whose FileParam child is
                        // emitted by GetParamXml, instead of a self-closing tag.
                        s.Append("\t").Append("\t").Append("<File name='" + files[i] + "' type='" + types[i] + "' size='" + sizes[i] + "' crc='" + crcs[i] + "'>\r\n");
                        s.Append(GetParamXml(files[i]));
                        s.Append("\t").Append("\t").Append("</File>\r\n");
                    }
                    else
                    {
                        s.Append("    <File name='" + files[i] + "'/>\r\n");
                    }
                }
                else
                {
                    if (HasParam(xmlfiles[i]))
                    {
                        s.Append("\t").Append("\t").Append("<File name='" + xmlfiles[i] + "' type='" + types[i] + "' size='" + sizes[i] + "' crc='" + crcs[i] + "'>\r\n");
                        s.Append(GetParamXml(xmlfiles[i]));
                        s.Append("\t").Append("\t").Append("</File>\r\n");
                    }
                    else
                    {
                        s.Append("    <File name='" + xmlfiles[i] + "' type='" + types[i] + "' size='" + sizes[i] + "' crc='" + crcs[i] + "'/>\r\n");
                    }
                }
            }
            xml += s.ToString();
            xml += "  </FileList>\r\n";
            xml += "</Telvilor>\r\n";
            return xml;
        }
        private static bool HasParam(string fileName)
        {
            // Returns false when no list was loaded, which keeps GetParamXml from ever being
            // reached with a null list.
            return FileParamList != null && FileParamList.Count() > 0 && FileParamList.Any(x => x.IsApplyEraseToFile(fileName) || x.IsApplyLoadToFile(fileName));
        }
        private static string GetParamXml(string fileName)
        {
            StringBuilder s = new StringBuilder();
            s.Append("\t").Append("\t").Append("\t").Append("<FileParam");
            // Only the first matching parameter set is used, even if several entries apply to the
            // same file; callers check HasParam first, so this is non-null.
            var findParam = FileParamList.FirstOrDefault(x => x.IsApplyEraseToFile(fileName) || x.IsApplyLoadToFile(fileName));
            // Erase and load attributes are added independently, so one FileParam element can
            // carry either group or both.
            if (findParam.IsApplyEraseToFile(fileName))
            {
                s.Append(" EraseStartBlock='" + findParam.EraseStartBlock + "' EraseNumberOfBlocks='" + findParam.EraseNumberOfBlocks + "' EraseMemoryDeviceNumber='" + findParam.EraseMemoryDeviceNumber + "'");
            }
            if (findParam.IsApplyLoadToFile(fileName))
            {
                s.Append(" LoadStartAddress='" + findParam.LoadStartAddress + "' LoadSize='" + findParam.LoadSize + "' LoadMemoryDeviceNumber='" + findParam.LoadMemoryDeviceNumber + "'");
            }
            s.Append("/>\r\n");
            return s.ToString();
        }
        /**
         * Checks whether a type of a peresoc portion is valid
         * */
        public static bool isValidType(String type)
        {
            // Comparison is case-insensitive, so "FPGA" matches "fpga"; a null type throws on
            // ToLower.
            Boolean isValid = false;
            for (int i = 0; i < supportedTypes.Length; i++)
            {
                if (supportedTypes[i].ToLower().Equals(type.ToLower()))
                {
                    isValid = true;
                    break;
                }
            }
            return isValid;
        }
        /**
                 * Get CRC of a file
                 * */
        public static string getFileCrc(String file, ref Int64 size)
        {
            // Returns null and leaves size untouched when the file does not exist.
            String crc = null;
            byte[] content = null;
            // Check if the file exists before return the crc
            if (File.Exists(file))
            {
                using (FileStream fs = File.Open(file, FileMode.Open, FileAccess.Read))
                {
                    BinaryReader bw = new BinaryReader(fs);
                    // The whole file is read into memory; the cast limits this to files below 2
                    // GB.
                    content = bw.ReadBytes((int)fs.Length);
                    size = fs.Length;
                    // For .kfw files the checksum is not computed but taken from the last two
                    // bytes, e.g. trailing bytes 0x1A 0x2B give "1a2b"; a .kfw shorter than two
                    // bytes throws here.
                    if (isFile(file, "kfw"))
                    {
                        // It is already a telvilor firmware file
                        crc = content[size - 2].ToString("x2").ToLower();
                        crc += content[size - 1].ToString("x2").ToLower();
                    }
                    else
                    {
                        // Get crc value
                        kcrc.initCrc();
                        // Formatted as four lowercase hex digits, the same shape as the .kfw path
                        // produces.
                        crc = kcrc.ComputeChecksum(content).ToString("x4").ToLower();
                    }
                    fs.Close();
                }
            }
            return crc;
        }
        /**
         * Get if the file has an extension
         * */
        public static bool isFile(String filename, String extension)
        {
            // Only the filename is lowercased, so extension must be passed in lowercase; "fw.KFW"
            // with "kfw" is true, and a name without a dot is compared as a whole.
            return (filename.Substring(filename.LastIndexOf('.') + 1)).ToLower().Equals(extension);
        }
        /**
         * Deletes an index from the arrays
         * */
        private void deleteIndex(int index)
        {
            // Removes the same position from every parallel array so later indexes stay aligned
            // across files, xmlfiles, crcs, types and sizes.
            files = deleteArrayIndex(files, index);
            xmlfiles = deleteArrayIndex(xmlfiles, index);
            crcs = deleteArrayIndex(crcs, index);
            types = deleteArrayIndex(types, index);
            sizes = deleteArrayIndex(sizes, index);
        }
        /**
         * Deletes an array index
         * */
        private String[] deleteArrayIndex(String[] array, int index)
        {
            // Copies through a List because arrays cannot shrink in place; an out-of-range index
            // throws ArgumentOutOfRangeException.
            List<String> tmp = new List<String>(array);
            tmp.RemoveAt(index);
            return tmp.ToArray();
        }
        public static bool loadScript(String file)
        {
            try
            {
                // Load from XML file
                FileParamList = new List<PacketFileParam>();
                int models = 0;
                modelNames = "";
                fileNames = "";
                outputDir = "";
                XmlTextReader reader = new XmlTextReader(file);
                // With a null resolver the reader does not fetch external DTDs or entities
                // referenced by the script.
                reader.XmlResolver = null;
                while (reader.Read())
                {
                    // End tags carry no attributes, so they are skipped.
                    if (reader.NodeType == XmlNodeType.EndElement) continue;
                    switch (reader.Name)
                    {
                        case "Model":
                            // Each Model tag appends its name and a '?' separator, later split
                            // into modelList.
                            modelNames += reader.GetAttribute("name") + "?";
                            models++;
                            break;
                        case "Version":
                            version = reader.GetAttribute("name");
                            break;
                        case "File":
                            // Only start tags are read here, since the attributes live on the
                            // opening File element.
                            if (reader.IsStartElement())
                            {
                                var fileType = reader.GetAttribute("type");
                                var fileName = reader.GetAttribute("name");
                                fileNames += "'" + fileName + "'?";

                                // Moves the reader into the File element and captures only its
                                // first FileParam child; files without one get no entry in
                                // FileParamList.
                                if (reader.ReadToDescendant("FileParam"))
                                {
                                    FileParamList.Add(
                                        new PacketFileParam()
                                        {
                                            FileName = fileName,
                                            FirmType = fileType,
                                            EraseStartBlock = reader.GetAttribute("EraseStartBlock"),
                                            EraseNumberOfBlocks = reader.GetAttribute("EraseNumberOfBlocks"),
                                            EraseMemoryDeviceNumber = reader.GetAttribute("EraseMemoryDeviceNumber"),
                                            LoadStartAddress = reader.GetAttribute("LoadStartAddress"),
                                            LoadSize = reader.GetAttribute("LoadSize"),
                                            LoadMemoryDeviceNumber = reader.GetAttribute("LoadMemoryDeviceNumber")
                                        }
                                    );
                                }
                            }
                            break;
                        case "PacketSize":
                            packetSize = reader.GetAttribute("name");
                            break;
                        case "OutputFile":
                            outputFile = reader.GetAttribute("name");
                            break;
                        case "OutputDir":
                            outputDir = reader.GetAttribute("name");
                            break;
                        case "FSFormat":
                            // Only the exact value "yes" enables formatting; any other value or a
                            // missing attribute gives false.
                            fs_format = reader.GetAttribute("name") == "yes";
                            break;
                    }
                }
                // Remove trailing ?
                modelNames = modelNames.TrimEnd();
                // With no Model tags, LastIndexOf returns -1, Substring throws, and the catch
                // makes the whole load return false.
                modelNames = modelNames.Substring(0, modelNames.LastIndexOf('?'));
                modelList = modelNames.Split('?');
                isList = true;
                // After a load the first listed model also serves as the single modelName.
                modelName = modelList[0];
                fileNames = fileNames.TrimEnd();
                // The cut drops the final '?' and the character before it; for "'a'?'b'?" this
                // gives "'a'?'b", which splits into "'a'" and "'b".
                fileNames = fileNames.Substring(0, fileNames.LastIndexOf('?') - 1);
                files = fileNames.Split('?');
                reader.Close();
                return true;
            }
            catch
            {
                return false;
            }
        }

        public static void createScriptTemplate()
        {
            // Placeholder tokens fill both modelName and modelList, so the template has model tags
            // whichever way isList is set.
            modelName = "_MODEL_NAME_";
            version = "_VERSION_";
            String models = "_MODEL1_ _MODEL2_";
            modelList = models.Split(' ');
            String paths = "_PATH1_ _PATH2_";
            files = paths.Split(' ');
            outputFile = "_KPT_FILE_NAME_";
            outputDir = "_KPT_FILE_DIRECTORY_";
            // Written in script mode to template_script.xml in the working directory; files
            // contain only placeholder paths, so entries without parameters are written as bare
            // names.
            SaveScript("template_script.xml");
        }
    }
}
