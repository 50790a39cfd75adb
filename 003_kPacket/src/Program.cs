/*
 * Entry point that runs either the windowed tool or a console tool, depending on the arguments.
 * With no arguments the console window is hidden and kPacketGui runs. Otherwise the first
 * argument, compared case-insensitively, selects help, template creation, or extraction of a
 * packet named by the second argument; anything else is taken as a script path. For a script,
 * packetCreator loads the file list and Main fills its parallel per-file arrays of names, types,
 * CRCs and sizes. Only when every file could be read does it write the XML, build the zip and
 * delete info.xml.
 */
using System;
using System.Windows.Forms;
using KMain;
using kPacketRead;
using System.IO;
using System.Runtime.InteropServices;

namespace kPacket
{
    class Program
    {
        /// <summary>
        /// Finds a top-level window by its exact title; Main uses it with the console title to hide
        /// the console in GUI mode.
        /// </summary>
        [DllImport("user32.dll")]
        public static extern IntPtr FindWindow(string lpClassName, string lpWindowName);
        [DllImport("user32.dll")]
        static extern bool ShowWindow(IntPtr hWnd, int nCmdShow);

        [STAThread]
        static void Main(string[] args)
        {           
            // These must be set before printHeader, which prints them.
            KStyle.K_PORGRAM_NAME = "K-Packet Utility";
            KStyle.K_PORGRAM_VERSION = Application.ProductVersion.ToString();
            printHeader();

            bool error = false;
            // i is reused below as the script's file count.
            int i = args.Length;    // get argument counts
            if (i == 0)
            {
                // console window should be hidden (user32 is only there on Windows)
                if (Environment.OSVersion.Platform == PlatformID.Win32NT) setConsoleWindowVisibility(false, Console.Title);
                
                // Both calls must come before the first form is created, because
                // SetCompatibleTextRenderingDefault throws once a window exists.
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);
                Application.Run(new kPacketGui());
            }
            else
            {
                // for console debug mode
                Console.Title = "MyConsoleApp";

                // ToLower makes the command words case-insensitive, so "HELP" and "Ext" also
                // match.
                if (args[0].ToLower() == "help")
                {
                    // print help information
                    printHelp();
                }
                else if (args[0].ToLower() == "template")
                {
                    // create script file template
                    packetCreator.createScriptTemplate();
                    Console.WriteLine("\r\nTemplate file 'template_script.xml' was created");
                }
                else if (args[0].ToLower() == "ext")
                {
                    // extract files from packet file
                    string ext_file = args[1];
                    // The packet path is the second argument; for example, "kPacket ext fw.kpt"
                    // reads fw.kpt.
                    kPacketReader packetReader = new kPacketReader(ext_file);
                    packetReader.printDataOnConsole();
                    Console.WriteLine("\r\nFile was extracted");
                }
                else
                {
                    // Any first argument that is not a command word is treated as a script path.
                    string script_file = args[0];
                    if (File.Exists(script_file))
                    {
                        // if script file exist
                        if (packetCreator.loadScript(script_file))
                        {
                            // make an array with the file list
                            i = packetCreator.files.Length;
                            // The four arrays run parallel to packetCreator.files, so index x
                            // holds the data for files[x]. An entry stays null if reading that
                            // file fails.
                            packetCreator.xmlfiles = new string[i];
                            packetCreator.types = new string[i];
                            packetCreator.crcs = new string[i];
                            packetCreator.sizes = new string[i];
                            KCRC kcrc = new KCRC(0);

                            // show checking files
                            Console.WriteLine("\r\nChecking files");
                            // The loop keeps checking after a failure, so every unreadable file is
                            // reported in one run. Single quotes are stripped first; for example,
                            // 'fw.bin' becomes fw.bin.
                            for (int x = 0; x < packetCreator.files.Length; x++)
                            {
                                // replace all single quotes to empty
                                packetCreator.files[x] = packetCreator.files[x].Replace("'", "");

                                // detect file type
                                packetCreator.types[x] = kPacketReader.getFileType(packetCreator.files[x]);

                                // print file that was checked
                                Console.Write(" - Checking " + packetCreator.files[x]);
                                // Only the file name is kept for the XML, so C:\out\fw.bin gives
                                // fw.bin, while files[x] keeps the full path used for reading.
                                packetCreator.xmlfiles[x] = Path.GetFileName(packetCreator.files[x]);
                                
                                // get CRC and file size
                                try 
                                {
                                    long fileSize = 0;
                                    // fileSize is passed by ref, and its value after the call is
                                    // stored as text, so 1024 becomes "1024".
                                    packetCreator.crcs[x] = packetCreator.getFileCrc(packetCreator.files[x], ref fileSize);
                                    packetCreator.sizes[x] = fileSize + "";
                                }
                                // if file not found
                                catch (Exception foo)
                                {
                                    // Every exception lands here, so the not-found message is
                                    // printed for read errors of any kind, after the exception's
                                    // own message.
                                    Console.WriteLine(foo.Message);
                                    Console.WriteLine("\r\nError: File '" + packetCreator.files[x] + "' not found");
                                    error = true;
                                }                                
                            }
                            // if no error occurred, create packet file
                            if (!error)
                            {
                                // The two parts are joined into the packet path; for example,
                                // "out" and "fw.kpt" give out\fw.kpt on Windows.
                                packetCreator.fileName = Path.Combine(packetCreator.outputDir, packetCreator.outputFile);
                                packetCreator.CreateXml();                       
                                packetCreator.createZipFile();
                                // info.xml is resolved against the current working directory and
                                // removed only after createZipFile returns.
                                File.Delete("info.xml");
                                Console.WriteLine("\r\nFinish");
                            }

                        }
                        else
                        {
                            // Reached when loadScript reports failure for a script file that does
                            // exist.
                            Console.WriteLine("\r\nArgument error or script file not found.");
                            printHelp();
                        }
                    }
                    else
                    {
                        Console.WriteLine("\r\nInvalid script file.");
                    }
                }
            }
                        
        }

        private static void printHelp()
        {
            Console.WriteLine("");
            Console.WriteLine("Usage:");
            Console.WriteLine("   Command                | Description");
            Console.WriteLine("=========================================================================");
            Console.WriteLine("   kPacket                | Open GUI");
            Console.WriteLine("   kPacket (file.xml)     | Create a KPT from a XML Script");
            Console.WriteLine("   kPacket ext (file.kpt) | Extract files from a KPT");
            Console.WriteLine("   kPacket template       | Create an empty XML Script file for editing");
            Console.WriteLine("   kPacket help           | Show a help");
        }

        private static void printHeader()
        {
            Console.WriteLine("**************************************************");
            Console.WriteLine(KStyle.K_PORGRAM_NAME + " - Firmware and Fpga Utility");
            Console.WriteLine("Version - " + KStyle.K_PORGRAM_VERSION);
            Console.WriteLine("Copyright (C) 2011");
            Console.WriteLine("Telvilor Electronics Ltd. All Rights Reserved");
            Console.WriteLine("**************************************************");
        }

        public static void setConsoleWindowVisibility(bool visible, string title)
        {
            // If no window has this exact title, FindWindow returns zero and the method does
            // nothing.
            IntPtr hWnd = FindWindow(null, title);
            if (hWnd != IntPtr.Zero)
            {
                if (!visible)
                    //Hide the window
                    ShowWindow(hWnd, 0); // 0 = SW_HIDE
                else
                    //Show window again.
                    ShowWindow(hWnd, 1); //1 = SW_SHOWNORMAL
            }
        }
    }
}
