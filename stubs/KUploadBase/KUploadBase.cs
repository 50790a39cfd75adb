// Replaces the maker's upload library KUploadBase (not in the repo): a small working stand-in,
// written from its callers in 005_kUpload (KUpdateControlBase, KUpdateControlBasic). It uploads a
// file or a .kpt package over a KComm connection the way 005's kUpdateControl does it by hand.

using System;
using System.IO;
using System.Text;
using System.Threading;
using KComm;
using KComm.Connections;
using KComm.Parameters;
using kPacketRead;

namespace KUploadBase
{
    /// <summary>
    /// Upload engine: optional format and erase, the load command for each file's type, READY,
    /// the file in packets, OK, UPGRADE/UPGRADES. Every step is reported through
    /// e_eventHasOcurred, raised on the thread that runs Upload. The unit is not reset here; the
    /// controls send RESET when they get PROCCESS_OK.
    /// </summary>
    public class KUploadBase
    {
        #region Events

        /// <summary>
        /// Upload statuses. The second group holds the same values under the names
        /// KUpdateControlBasic reads.
        /// </summary>
        public enum EVENT_STATUS
        {
            PROCCESS_OK,                // all files loaded, the unit needs a reset
            PROCCESS_OK_WITHOUT_RESET,  // all files loaded, the last one needs no reset
            PROCCESS_ERROR_UNKNOWN,     // an error reply or no answer; the message tells which
            PROCCESS_ERROR_CRC,         // the unit did not accept the data it received
            PROCCESS_FAILED_CONNECTION, // no connection to upload over
            OPARATION,                  // send status text
            PROGRESS,                   // step text
            PROGRESS_BAR_MAX,           // packets of the current file
            PROGRESS_BAR_VALUE,         // packets sent of the current file
            FORMATING_START,
            FORMATING_FINISHED,
            ERRASING_START,
            ERRASING_FINISHED,

            UPLOAD_OK = PROCCESS_OK,
            UPLOAD_OK_NO_RESET = PROCCESS_OK_WITHOUT_RESET,
            UPLOAD_ENDED_WITH_DISCONNECT = PROCCESS_ERROR_UNKNOWN,
            UPLOAD_ERROR = PROCCESS_ERROR_CRC,
            NO_CONNECTION = PROCCESS_FAILED_CONNECTION,
            UPLOAD_STATUS_CHANGE = OPARATION,
            UPLOAD_STEP_CHANGE = PROGRESS,
            UPLOAD_FILE_SIZE = PROGRESS_BAR_MAX,
            UPLOAD_PROGRESS_CHANGE = PROGRESS_BAR_VALUE,
            FORMAT_STARTED = FORMATING_START,
            FORMAT_ENDED = FORMATING_FINISHED
        }

        public delegate void eventHasOcurredHandler(EVENT_STATUS status, string message);

        public event eventHasOcurredHandler e_eventHasOcurred;

        private void eventHasOcurred(EVENT_STATUS status, string message)
        {
            eventHasOcurredHandler handler = e_eventHasOcurred;
            if (handler != null)
            {
                handler(status, message);
            }
        }

        #endregion

        private const int USB_PACKET_SIZE = 54;
        private const int UDP_PACKET_SIZE = 150;

        /// <summary>
        /// K-NET id of the unit; used to address the commands when knetDependent is set.
        /// </summary>
        public int knetId = 1;
        public bool knetDependent;
        public string connectedModelName = "";
        public string FileName;

        private Connection currentConnection;
        private bool uploading;
        private int barMax;
        private string linkError;

        public void SetConnection(Connection connection)
        {
            if (currentConnection != null)
            {
                currentConnection.FilePacketWasSend -= new Connection.FilePacketWasSendHandler(connection_FilePacketWasSend);
            }
            currentConnection = connection;
            currentConnection.FilePacketWasSend += new Connection.FilePacketWasSendHandler(connection_FilePacketWasSend);
        }

        /// <summary>
        /// "#CMD\r", or "#05@CMD\r" for K-NET id 5 when knetDependent is set.
        /// </summary>
        private string command(string text)
        {
            return (knetDependent ? "#" + knetId.ToString("00") + "@" : "#") + text + "\r";
        }

        private void fail(string message)
        {
            Utils.writeToLogFile(message);
            eventHasOcurred(EVENT_STATUS.PROCCESS_ERROR_UNKNOWN, message);
        }

        /// <summary>
        /// Uploads FileName; run it on its own thread. Ends with exactly one of PROCCESS_OK,
        /// PROCCESS_OK_WITHOUT_RESET or an error status.
        /// </summary>
        public void Upload()
        {
            kPacketReader packet = null;
            try
            {
                if ((currentConnection == null) || !currentConnection.isConnected())
                {
                    eventHasOcurred(EVENT_STATUS.PROCCESS_FAILED_CONNECTION, "No Connection");
                    return;
                }

                string type = kPacketReader.getFileType(FileName);
                string[] fileList;
                string[] fileTypes;
                int packetSize = 50;
                if (type == "PACKET")
                {
                    packet = new kPacketReader(FileName, Path.GetTempPath());
                    // Without a model (MeldeRel's Sync checks the model itself) no package is refused.
                    if ((connectedModelName != "") && !packet.checkModel(connectedModelName))
                    {
                        fail("This driver is not a valid\r\ndriver for this unit");
                        return;
                    }
                    fileList = new string[packet.fileCount];
                    for (int i = 0; i < packet.fileCount; i++)
                    {
                        fileList[i] = Path.Combine(packet.workDirectory + "kpt_temp", packet.files[i]);
                    }
                    fileTypes = packet.types;
                    packetSize = int.Parse(packet.packet_size);
                }
                else
                {
                    fileList = new string[] { FileName };
                    fileTypes = new string[] { type };
                    // Single firmware and FPGA files carry the model in their name.
                    if (((type == "FIRMWARE") || (type == "FPGA")) &&
                        !Path.GetFileName(FileName).Replace('-', '_').Contains(connectedModelName.Replace('-', '_')))
                    {
                        fail("This driver is not a valid\r\ndriver for this unit");
                        return;
                    }
                }

                if (currentConnection.getConnectionParams().connection_type == CONNECTION_TYPE.USB_CONNECTION)
                {
                    packetSize = USB_PACKET_SIZE;
                }
                if (currentConnection is ConnectionUDP)
                {
                    ((ConnectionUDP)currentConnection).PacketSize = UDP_PACKET_SIZE;
                }
                else if (currentConnection is ConnectionSerial)
                {
                    ((ConnectionSerial)currentConnection).PacketSize = packetSize;
                }

                if ((packet != null) && packet.fsformat)
                {
                    eventHasOcurred(EVENT_STATUS.FORMATING_START, "");
                    string formatAnswer = currentConnection.SendWaitResponse(command("format"), 30L);
                    eventHasOcurred(EVENT_STATUS.FORMATING_FINISHED, "");
                    if (formatAnswer.Contains("ERR"))
                    {
                        fail("Error on format");
                        return;
                    }
                }

                uploading = true;
                int loaded = 0;
                bool needToReset = true;
                for (int i = 0; i < fileList.Length; i++)
                {
                    eventHasOcurred(EVENT_STATUS.PROGRESS, "Progress (" + (i + 1) + "/" + fileList.Length + ")");
                    if (!sendFile(fileList[i], fileTypes[i], ref needToReset, ref loaded))
                    {
                        return;
                    }
                }

                if (loaded == 0)
                {
                    // Every file was refused as already present.
                    fail("Same CRC");
                }
                else
                {
                    eventHasOcurred(needToReset ? EVENT_STATUS.PROCCESS_OK : EVENT_STATUS.PROCCESS_OK_WITHOUT_RESET, "Upload Finished");
                }
            }
            catch (Exception ex)
            {
                fail(ex.Message);
            }
            finally
            {
                uploading = false;
                if (packet != null)
                {
                    packet.deleteFiles();
                }
            }
        }

        /// <summary>
        /// Sends one file. Returns false when the upload has to stop (the error is already
        /// reported); a file the unit already holds (ERR 09) is skipped and not counted.
        /// </summary>
        private bool sendFile(string fileName, string type, ref bool needToReset, ref int loaded)
        {
            Utils.writeToLogFile("Send file : " + fileName);
            byte[] fileArray = File.ReadAllBytes(fileName);
            int len = fileArray.Length;
            int fileCRC = new KCRC(0).ComputeChecksum(fileArray);

            if (type == "ARM9")
            {
                eventHasOcurred(EVENT_STATUS.ERRASING_START, "");
                currentConnection.SendWaitResponse(command("FCT-ARM9-ERASE"), 300L);
                eventHasOcurred(EVENT_STATUS.ERRASING_FINISHED, "");
            }

            // The CRC is always checked by the unit (force flag 1).
            string sendedCommand;
            string parameters;
            needToReset = true;
            switch (type)
            {
                case "FPGA": sendedCommand = "LDFPGA"; parameters = len + "," + fileCRC + ",1,1"; break;
                case "FIRMWARE": sendedCommand = "LDFW"; parameters = len.ToString(); break;
                case "LDFWS": sendedCommand = "LDFWS"; parameters = len + "," + fileCRC + ",1"; needToReset = false; break;
                case "ARM9": sendedCommand = "FCT-ARM9-LOAD"; parameters = len.ToString(); break;
                case "MEMFILE": sendedCommand = "LDMF"; parameters = len + "," + fileCRC + ",1"; needToReset = false; break;
                case "MEMFILE_S": sendedCommand = "LDMFS"; parameters = len + "," + fileCRC + ",1"; needToReset = false; break;
                default: sendedCommand = "LOAD"; parameters = Path.GetFileName(fileName) + "," + len; break;
            }

            string commando = command(sendedCommand + " " + parameters);
            Utils.writeToLogFile("Send Command :" + commando);
            eventHasOcurred(EVENT_STATUS.OPARATION, "Preparing to upload...");
            string ans = currentConnection.SendWaitResponse(commando, "READY\r", 60);

            if (ans.Contains("ERR"))
            {
                // "ERR 009": the unit already holds this file; "ERR 002": it does not take it.
                string error = ans.Substring(ans.IndexOf("ERR")).Trim();
                if (error.Contains("09"))
                {
                    Utils.writeToLogFile("SAME CRC");
                    eventHasOcurred(EVENT_STATUS.OPARATION, "Same CRC");
                    return true;
                }
                fail(error.Contains("02") ? "This file is not supported" : error);
                return false;
            }
            if (!ans.Contains("READY"))
            {
                fail("Unit is not responding");
                return false;
            }

            barMax = -1;
            linkError = null;
            ans = currentConnection.SendFileWaitResponse(fileArray);

            // The OK may come after the call returns: watch the receive buffer for up to 5 s.
            DateTime timeToWait = DateTime.Now.AddSeconds(5);
            while (!(ans.Contains(sendedCommand) && ans.Contains("OK")) && !ans.Contains("ERR") &&
                   (linkError == null) && (DateTime.Now < timeToWait))
            {
                Thread.Sleep(50);
                ans = Encoding.ASCII.GetString(currentConnection._buffer_data);
            }
            if (linkError != null)
            {
                fail(linkError);
                return false;
            }
            if (ans.Contains("ERR"))
            {
                Utils.writeToLogFile("Upload Error " + ans);
                eventHasOcurred(EVENT_STATUS.PROCCESS_ERROR_CRC, ans.Trim());
                return false;
            }
            if (!ans.Contains("OK"))
            {
                fail("Unit is not responding");
                return false;
            }

            if (type == "FIRMWARE")
            {
                currentConnection.SendWaitResponse(command("UPGRADE"));
            }
            else if (type == "LDFWS")
            {
                currentConnection.SendWaitResponse(command("UPGRADES"));
            }
            loaded++;
            // Gives the unit time before the next load command.
            Thread.Sleep(2000);
            return true;
        }

        private void connection_FilePacketWasSend(int currentPacket, int totalPackets, string error)
        {
            if (!uploading)
            {
                return;
            }
            if (error != null)
            {
                linkError = error;
                return;
            }
            if (totalPackets != barMax)
            {
                barMax = totalPackets;
                eventHasOcurred(EVENT_STATUS.PROGRESS_BAR_MAX, totalPackets.ToString());
            }
            eventHasOcurred(EVENT_STATUS.PROGRESS_BAR_VALUE, Math.Min(currentPacket, totalPackets).ToString());
            int p = (totalPackets > 0) ? (currentPacket * 100) / totalPackets : 100;
            eventHasOcurred(EVENT_STATUS.OPARATION, (p > 100) ? "Updating. Please wait ..." : "Sending (" + p + "%)...");
        }
    }
}
