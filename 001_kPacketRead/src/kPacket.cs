/*
 * Opens a password-protected zip packet, extracts it into workDirectory + "kpt_temp", and reads
 * that folder's info.xml into public fields. Each constructor first clears any earlier extraction,
 * then extracts and parses, and passes on any failure after printing it. Parsing fills the
 * parallel arrays files, types, crcs and sizes, and builds a list of erase/load parameters for
 * files that have a FileParam child. printDataOnConsole and checkModel read only what parsing left
 * behind, so they give meaningful results only after a successful construction. getFileType is a
 * separate static lookup that maps an extension to a type name.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ionic.Zip;
using System.Xml;
using System.IO;

namespace kPacketRead
{
    /// <summary>
    /// Raw attribute strings from one FileParam element, linked to its File by FileName.
    /// </summary>
    public class PacketFileParam
    {
        public string FileName { get; set; }
        public string FirmType { get; set; }
        public string EraseStartBlock { get; set; }
        public string EraseNumberOfBlocks { get; set; }
        public string EraseMemoryDeviceNumber { get; set; }
        public string LoadStartAddress { get; set; }
        public string LoadSize { get; set; }
        public string LoadMemoryDeviceNumber { get; set; }
        public bool IsApplyEraseToFile(string fileName)
        {
            // Compares base names without extensions, case-sensitively, so "boot.kfw" matches
            // "boot.bin". A missing attribute comes back from GetAttribute as null and counts as
            // absent.
            return Path.GetFileNameWithoutExtension(fileName) == Path.GetFileNameWithoutExtension(FileName) &&
                !string.IsNullOrEmpty(EraseStartBlock) &&
                !string.IsNullOrEmpty(EraseNumberOfBlocks) &&
                !string.IsNullOrEmpty(EraseMemoryDeviceNumber);
        }

        public bool IsApplyLoadToFile(string fileName)
        {
            return Path.GetFileNameWithoutExtension(fileName) == Path.GetFileNameWithoutExtension(FileName) &&
               !string.IsNullOrEmpty(LoadStartAddress) &&
               !string.IsNullOrEmpty(LoadSize) &&
               !string.IsNullOrEmpty(LoadMemoryDeviceNumber);
        }

    }
    /// <summary>
    /// kPacket Reader and Parser
    /// make fileToolCommand and parse fileToolResult, parse ToolResultMsg
    /// </summary>
    public class kPacketReader
    {
        /// <summary>
        /// init kpt file
        /// </summary>
        /// <param name="fileName">absolutepath kpt file name and directory</param>

        public int fileCount;
        /// <summary>
        /// Set only from an FSFormat element; any value other than exactly "yes" gives false.
        /// </summary>
        public bool fsformat;
        public string workDirectory = "";
        /// <summary>
        /// Collects every Model name, each followed by a space, so two models "A" and "B" give "A B
        /// ".
        /// </summary>
        public string info_model = "";
        public string info_version = "";
        
        /// <summary>
        /// Parallel arrays: index i in all four describes the same File element. An entry is null
        /// when that attribute is missing.
        /// </summary>
        public string[] files;
        public string[] types;
        public string[] crcs;
        public string[] sizes;
        /// <summary>
        /// Keeps the default "150" when info.xml has no PacketSize element.
        /// </summary>
        public string packet_size = "150";
        public kPacketReader(string fileName)

        {
            initPacketReader(fileName, "");
        }
        public kPacketReader(string fileName, string workDirectory)
        {
            initPacketReader(fileName, workDirectory);
        }

        private void initPacketReader(string fileName, string workDirectory)
        {
            this.workDirectory = workDirectory;
            // Clears out files left by an earlier packet before extracting.
            deleteFiles();
            using (ZipFile zip = ZipFile.Read(fileName))
            {
                try
                {
                    zip.Password = "123";
                    // The path is built by plain concatenation, so workDirectory needs a trailing
                    // separator: "C:\work\" gives "C:\work\kpt_temp". An empty value extracts into
                    // the current directory.
                    zip.ExtractAll(workDirectory + "kpt_temp", ExtractExistingFileAction.OverwriteSilently);
                    // Any failure in extraction or parsing is printed and passed on to the caller.
                    parseInfoXml();
                }
                catch (Exception exception)
                {
                    Console.WriteLine("Error :" + exception.Message);
                    throw;
                }
            }
        }

        public void printDataOnConsole()
        {
            Console.WriteLine("\r\nModel   :" + info_model);
            Console.WriteLine("Version :" + info_version);

            Console.WriteLine("\r\nFiles ");
            Console.WriteLine("--------------------------------------------------------------------");
            Console.WriteLine("File                          Type           CRC       Size");
            Console.WriteLine("--------------------------------------------------------------------");
            // The widths 30/15/10 line up with the header. The four arrays always have the same
            // length because parseInfoXml adds to all of them together.
            for (int i = 0; i < files.Length; i++)
            {
                string row = files[i].PadRight(30);
                row += types[i].PadRight(15);
                row += crcs[i].PadRight(10);
                row += sizes[i];
                Console.WriteLine(row);
            }
        }

        /// <summary>
        /// delete extracted files and directory
        /// </summary>
        public void deleteFiles()
        {
            try
            {
                // Any error, including a missing folder on the first run, is swallowed by the
                // empty catch, so this never throws.
                string[] files = Directory.GetFiles(workDirectory + "kpt_temp");
                foreach (string file in files)
                {
                    File.Delete(file);
                }
                Directory.Delete(workDirectory + "kpt_temp", true);
            }
            catch
            {
            }
        }

        /// <summary>
        /// parse info.xml file into variables
        /// </summary>
        public void parseInfoXml()
        {
            List<string> chFiles = new List<string>();
            List<string> chTypes = new List<string>();
            List<string> chCrcs = new List<string>();
            List<string> chSizes = new List<string>();
            // Rebuilt on each parse. It gets entries only for files that have a FileParam child,
            // so its indexes need not match the files array.
            PacketFileParamList = new List<PacketFileParam>();
            

            // Uses a backslash-separated path into the extraction folder.
            XmlTextReader textReader = new XmlTextReader(workDirectory + "kpt_temp\\info.xml");
            // With no resolver, external references in info.xml are not fetched.
            textReader.XmlResolver = null;
            while (textReader.Read())
            {
                
              
                // End tags carry no attributes, so they are skipped.
                if (textReader.NodeType == XmlNodeType.EndElement) continue;
                // Elements not listed here are ignored.
                switch (textReader.Name)
                {
                    case "Model":
                        this.info_model += textReader.GetAttribute("name") + " ";
                        break;
                    case "Version":
                        this.info_version = textReader.GetAttribute("name");
                        break;
                    case "File":
                        if (textReader.IsStartElement())
                        {
                            fileCount++;
                            chFiles.Add(textReader.GetAttribute("name"));
                            chTypes.Add(textReader.GetAttribute("type"));
                            chCrcs.Add(textReader.GetAttribute("crc"));
                            chSizes.Add(textReader.GetAttribute("size"));

                            // This moves the shared reader forward, so the outer loop goes on from
                            // where the search stopped. FileName ties the parameters to the File
                            // just added.
                            if (textReader.ReadToDescendant("FileParam"))
                            {
                                PacketFileParamList.Add(new PacketFileParam
                                {
                                    FileName = chFiles.Last(),
                                    EraseStartBlock = textReader.GetAttribute("EraseStartBlock"),
                                    EraseNumberOfBlocks = textReader.GetAttribute("EraseNumberOfBlocks"),
                                    EraseMemoryDeviceNumber = textReader.GetAttribute("EraseMemoryDeviceNumber"),
                                    LoadStartAddress = textReader.GetAttribute("LoadStartAddress"),
                                    LoadSize = textReader.GetAttribute("LoadSize"),
                                    LoadMemoryDeviceNumber = textReader.GetAttribute("LoadMemoryDeviceNumber"),

                                });
                            }
                        }
                        break;
                    case "PacketSize":
                        this.packet_size = textReader.GetAttribute("name");
                        break;
                    case "FSFormat":
                        this.fsformat = textReader.GetAttribute("name") == "yes";

                        break;
                }
            }
            // All four lists become arrays in step, keeping their indexes aligned.
            textReader.Close();
            this.files = chFiles.ToArray();
            this.types = chTypes.ToArray();
            this.crcs = chCrcs.ToArray();
            this.sizes = chSizes.ToArray();
        }
        /// <summary>
        /// Null until the first parseInfoXml call.
        /// </summary>
        public List<PacketFileParam> PacketFileParamList { get; private set; }
        /// <summary>
        /// assign file type
        /// </summary>
        /// <param name="file">file name</param>
        /// <returns>file type</returns>
        public static string getFileType(string file)
        {
            // Takes the text after the last dot. With no dot, LastIndexOf gives -1, so the whole
            // name is used: "README" maps to UNKNOWN, while "fw.KFW" maps to FIRMWARE because the
            // test ignores case.
            string ext = file.Substring(file.LastIndexOf('.') + 1);
            string type;
            switch (ext.ToLower())
            {
                case "kfw": type = "FIRMWARE"; break;
                case "kfm": type = "MEMFILE"; break;
                case "mf": type = "MEMFILE"; break;
                case "mfs": type = "MEMFILE_S"; break;
                case "kfws": type = "LDFWS"; break;
                case "fct": type = "ARM9"; break;
                case "kfg": type = "FPGA"; break;
                case "rbf": type = "FPGA"; break;
                case "txt": type = "TEXT"; break;
                case "xml": type = "XML"; break;
                case "kpt": type = "PACKET"; break;
                default: type = "UNKNOWN"; break;
            }
            return type;
        }
        /// <summary>
        /// check if given model is in packet model list
        /// </summary>
        /// <param name="model">phone model name</param>
        /// <returns>true/ false</returns>
        public bool checkModel(string model)
        {
            // Both sides get underscores turned into hyphens and are upper-cased, so "ab_12"
            // matches a packet model "AB-12".
            model = model.Replace('_', '-').ToUpper();
            foreach (string m in this.info_model.Split(' '))
            {
                // Whole names only; the empty entry from the trailing space is skipped.
                if (m.Length > 0 && m.Replace('_', '-').ToUpper() == model)
                { return true; }
            }
            // Also false when info.xml listed no Model elements.
            return false;
        }
    }
}
