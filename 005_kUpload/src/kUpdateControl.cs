/*
 * A user control that picks a device file, checks it against the connected unit's model and
 * uploads it over the current connection, one file at a time. btn_upload_Click builds fileList and
 * fileTypes, either from a PACKET file unpacked to the temp directory or from the single chosen
 * file. It also picks a packet size and optionally formats the unit, then calls sendFile. sendFile
 * reads the file, computes its CRC, sends a load command and waits for READY, then starts a
 * BackgroundWorker that pushes the bytes. RunWorkerCompleted sends any upgrade command and calls
 * sendNextFile, which advances fileToSend until the last file and then raises statusChanged.
 * SetConnection must run before any upload, because the click handlers use currentConnection
 * directly.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using KMain;
using KComm;
using KComm.Connections;
using System.IO;
using System.Threading;
using kPacketRead;

namespace kUpload
{
	public class kUpdateControl : UserControl
	{
		#region DESIGNER
		private IContainer components;
		private Label lb_fileType;
		private Label label17;
		private KMain.KControls.KPanel kPanel1;
		private KMain.KControls.KButton btn_upload;
		private Label lb_progress;
		private Label lb_sendStatus;
		private ProgressBar progressBar1;
		private KMain.KControls.KButton btn_browse;
		private KMain.KControls.KEdit ed_fileName;
		private Label label14;
		private Label label13;
		private OpenFileDialog openFileDialog1;
		private CheckBox cb_force;
		private Label lb_fileCRC;
		private Label label2;
		#endregion

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Component Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.lb_fileType = new System.Windows.Forms.Label();
			this.label17 = new System.Windows.Forms.Label();
			this.label14 = new System.Windows.Forms.Label();
			this.label13 = new System.Windows.Forms.Label();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.lb_fileCRC = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.kPanel1 = new KMain.KControls.KPanel();
			this.progressBar1 = new System.Windows.Forms.ProgressBar();
			this.lb_sendStatus = new System.Windows.Forms.Label();
			this.cb_force = new System.Windows.Forms.CheckBox();
			this.btn_upload = new KMain.KControls.KButton();
			this.lb_progress = new System.Windows.Forms.Label();
			this.btn_browse = new KMain.KControls.KButton();
			this.ed_fileName = new KMain.KControls.KEdit();
			this.kPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// lb_fileType
			// 
			this.lb_fileType.AutoSize = true;
			this.lb_fileType.BackColor = System.Drawing.Color.White;
			this.lb_fileType.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
			this.lb_fileType.Location = new System.Drawing.Point(84, 82);
			this.lb_fileType.Name = "lb_fileType";
			this.lb_fileType.Size = new System.Drawing.Size(68, 15);
			this.lb_fileType.TabIndex = 54;
			this.lb_fileType.Text = "UNKNOWN";
			// 
			// label17
			// 
			this.label17.AutoSize = true;
			this.label17.BackColor = System.Drawing.Color.White;
			this.label17.Font = new System.Drawing.Font("Arial", 9F);
			this.label17.Location = new System.Drawing.Point(14, 82);
			this.label17.Name = "label17";
			this.label17.Size = new System.Drawing.Size(59, 15);
			this.label17.TabIndex = 53;
			this.label17.Text = "File Type:";
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.BackColor = System.Drawing.Color.White;
			this.label14.Font = new System.Drawing.Font("Arial", 9F);
			this.label14.Location = new System.Drawing.Point(14, 53);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(67, 15);
			this.label14.TabIndex = 49;
			this.label14.Text = "Select File:";
			// 
			// label13
			// 
			this.label13.AutoSize = true;
			this.label13.BackColor = System.Drawing.Color.White;
			this.label13.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
			this.label13.Location = new System.Drawing.Point(14, 14);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(68, 15);
			this.label13.TabIndex = 48;
			this.label13.Text = "Upload File";
			// 
			// openFileDialog1
			// 
			this.openFileDialog1.FileName = "openFileDialog1";
			// 
			// lb_fileCRC
			// 
			this.lb_fileCRC.AutoSize = true;
			this.lb_fileCRC.BackColor = System.Drawing.Color.White;
			this.lb_fileCRC.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
			this.lb_fileCRC.Location = new System.Drawing.Point(84, 111);
			this.lb_fileCRC.Name = "lb_fileCRC";
			this.lb_fileCRC.Size = new System.Drawing.Size(68, 15);
			this.lb_fileCRC.TabIndex = 56;
			this.lb_fileCRC.Text = "UNKNOWN";
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.BackColor = System.Drawing.Color.White;
			this.label2.Font = new System.Drawing.Font("Arial", 9F);
			this.label2.Location = new System.Drawing.Point(14, 111);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(60, 15);
			this.label2.TabIndex = 55;
			this.label2.Text = "File CRC:";
			// 
			// kPanel1
			// 
			this.kPanel1.BackgroundColor = System.Drawing.Color.White;
			this.kPanel1.Controls.Add(this.progressBar1);
			this.kPanel1.Controls.Add(this.lb_sendStatus);
			this.kPanel1.Controls.Add(this.cb_force);
			this.kPanel1.Controls.Add(this.btn_upload);
			this.kPanel1.Controls.Add(this.lb_progress);
			this.kPanel1.Location = new System.Drawing.Point(17, 148);
			this.kPanel1.Name = "kPanel1";
			this.kPanel1.Size = new System.Drawing.Size(409, 112);
			this.kPanel1.TabIndex = 52;
			// 
			// progressBar1
			// 
			this.progressBar1.BackColor = System.Drawing.Color.White;
			this.progressBar1.ForeColor = System.Drawing.Color.DimGray;
			this.progressBar1.Location = new System.Drawing.Point(14, 41);
			this.progressBar1.Name = "progressBar1";
			this.progressBar1.Size = new System.Drawing.Size(378, 23);
			this.progressBar1.TabIndex = 0;
			// 
			// lb_sendStatus
			// 
			this.lb_sendStatus.BackColor = System.Drawing.Color.White;
			this.lb_sendStatus.Font = new System.Drawing.Font("Arial", 9F);
			this.lb_sendStatus.Location = new System.Drawing.Point(14, 23);
			this.lb_sendStatus.Name = "lb_sendStatus";
			this.lb_sendStatus.Size = new System.Drawing.Size(378, 15);
			this.lb_sendStatus.TabIndex = 44;
			this.lb_sendStatus.Text = "0%";
			this.lb_sendStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// cb_force
			// 
			this.cb_force.AutoSize = true;
			this.cb_force.Location = new System.Drawing.Point(14, 81);
			this.cb_force.Name = "cb_force";
			this.cb_force.Size = new System.Drawing.Size(116, 17);
			this.cb_force.TabIndex = 44;
			this.cb_force.Text = "Do not check CRC";
			this.cb_force.UseVisualStyleBackColor = true;
			// 
			// btn_upload
			// 
			this.btn_upload.ActualColor = System.Drawing.Color.FromArgb(((int)(((byte)(134)))), ((int)(((byte)(134)))), ((int)(((byte)(135)))));
			this.btn_upload.BackColor = System.Drawing.Color.White;
			this.btn_upload.ButtonBorderColor = System.Drawing.Color.White;
			this.btn_upload.ButtonEnabled = true;
			this.btn_upload.ButtonText = "Upload";
			this.btn_upload.Location = new System.Drawing.Point(317, 75);
			this.btn_upload.Name = "btn_upload";
			this.btn_upload.Size = new System.Drawing.Size(76, 24);
			this.btn_upload.TabIndex = 43;
			this.btn_upload.Click += new System.EventHandler(this.btn_upload_Click);
			// 
			// lb_progress
			// 
			this.lb_progress.AutoSize = true;
			this.lb_progress.BackColor = System.Drawing.Color.White;
			this.lb_progress.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
			this.lb_progress.Location = new System.Drawing.Point(14, 8);
			this.lb_progress.Name = "lb_progress";
			this.lb_progress.Size = new System.Drawing.Size(60, 15);
			this.lb_progress.TabIndex = 43;
			this.lb_progress.Text = "Progress";
			// 
			// btn_browse
			// 
			this.btn_browse.ActualColor = System.Drawing.Color.FromArgb(((int)(((byte)(134)))), ((int)(((byte)(134)))), ((int)(((byte)(135)))));
			this.btn_browse.BackColor = System.Drawing.Color.White;
			this.btn_browse.ButtonBorderColor = System.Drawing.Color.White;
			this.btn_browse.ButtonEnabled = true;
			this.btn_browse.ButtonText = "Browse";
			this.btn_browse.Location = new System.Drawing.Point(351, 82);
			this.btn_browse.Name = "btn_browse";
			this.btn_browse.Size = new System.Drawing.Size(76, 24);
			this.btn_browse.TabIndex = 51;
			this.btn_browse.Click += new System.EventHandler(this.btn_browse_Click);
			// 
			// ed_fileName
			// 
			this.ed_fileName.ControlEnable = true;
			this.ed_fileName.EditText = "";
			this.ed_fileName.Location = new System.Drawing.Point(87, 45);
			this.ed_fileName.MarkOnEdit = false;
			this.ed_fileName.MultiLine = false;
			this.ed_fileName.Name = "ed_fileName";
			this.ed_fileName.NumericOnly = false;
			this.ed_fileName.Size = new System.Drawing.Size(339, 23);
			this.ed_fileName.TabIndex = 50;
			this.ed_fileName.TextWasChanged = false;
			// 
			// kUpdateControl
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.BackColor = System.Drawing.Color.White;
			this.Controls.Add(this.lb_fileCRC);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.lb_fileType);
			this.Controls.Add(this.label17);
			this.Controls.Add(this.kPanel1);
			this.Controls.Add(this.btn_browse);
			this.Controls.Add(this.ed_fileName);
			this.Controls.Add(this.label14);
			this.Controls.Add(this.label13);
			this.Name = "kUpdateControl";
			this.Size = new System.Drawing.Size(426, 276);
			this.kPanel1.ResumeLayout(false);
			this.kPanel1.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		#region Variables
		/// <summary>
		/// Static reference to the last constructed instance; the static ARM9DeleteTimer reports
		/// through it, so with several instances only the newest one receives those updates.
		/// </summary>
		private static kUpdateControl parent;

		private KComm.Connections.Connection currentConnection = null;
		private string workingDirectory = Directory.GetCurrentDirectory();
		public bool unitConnected = true;
		/// <summary>
		/// fileList and fileTypes are parallel arrays indexed by fileToSend, and fileCount is their
		/// length; btn_upload_Click rebuilds them on each upload.
		/// </summary>
		private string[] fileList = null;
		private string[] fileTypes = null;
		private int fileCount = 1;
		private int fileToSend = 0;
		/// <summary>
		/// Recomputed on each upload from the connection type, the protocol version and, for
		/// packets, the packet header.
		/// </summary>
		private int packetSize = 150;
		public bool errorOcurred = false;
		public bool fsformat = false;
		public string connectedModelName = "";
		public string errorMessage = "";
		/// <summary>
		/// Type of the file currently being sent; RunWorkerCompleted reads it to decide whether
		/// #UPGRADE or #UPGRADES follows the transfer.
		/// </summary>
		private string filetype = "";

		private const int SERIAL_PACKET_SIZE = 150;
		private const int USB_PACKET_SIZE = 54;
		private const int UDP_PACKET_SIZE = 150;

		/// <summary>
		/// Replaced by sendFile for every file, so it always refers to the worker of the file
		/// currently in transfer.
		/// </summary>
		private static BackgroundWorker _bw = null;
		private DoWorkEventArgs doWorkEventArgs;
		
		/// <summary>
		/// Set by connect_FilePacketWasSend when the connection reports a packet error and cleared
		/// on each good packet; RunWorkerCompleted turns a set flag into UPLOAD_ERROR.
		/// </summary>
		private bool _ErrorWasOcurred = false;
		private bool _UserCancel = false;
		/// <summary>
		/// Whole contents of the current file, read on the UI thread and handed to the worker in
		/// bw_DoWork.
		/// </summary>
		private byte[] fileArray = null;
		private string ans = "";
		private KCRC crc = new KCRC(0);

		/// <summary>
		/// Chooses UPLOAD_OK or UPLOAD_OK_NO_RESET in sendNextFile; sendFile sets it true for each
		/// file and clears it for LDFWS, MEMFILE and MEMFILE_S, so the last file sent decides.
		/// </summary>
		private bool needToReset = false;
		private bool enableControl = true;
		public bool showCRCError = false;
		/// <summary>
		/// sendFile overrides this per type: 30 for LDFWS and 90 for MEMFILE. Other types leave it
		/// at the last value set.
		/// </summary>
		public int timeToWaitOnFinalize = 60; //override on mf files

		private bool updateProcessStarted = false; 

		private Thread ARM9DeleteTimerTr;

		/// <summary>
		/// Command keyword that bw_DoWork looks for in the receive buffer, together with "OK",
		/// after the transfer.
		/// </summary>
		private string sendedCommand = "";

		#endregion

		#region Properties

		public bool EnableControl
		{
			get
			{
				return enableControl;
			}
			set
			{
				setEnable(value);
			}
		}

		public bool UpdateProcesStarted
		{
			get
			{
				return updateProcessStarted;
			}
		}

		/// <summary>
		/// Also called through the EnableControl setter; it only toggles the two buttons, not the
		/// edit box or the checkbox.
		/// </summary>
		public void setEnable(bool enable)
		{
			enableControl = enable;
			btn_browse.ButtonEnabled = enable;
			btn_upload.ButtonEnabled = enable;
		}

		#endregion

		#region Events

		public enum EVENT_STATUS
		{
			UPLOAD_OK,
			UPLOAD_OK_NO_RESET,
			UPLOAD_ERROR,
			UPLOAD_CANCEL,
			CONNECTION_LOST,
			NEED_TO_RESTART
		};

		public delegate void statusChangedHandler(object sender, EVENT_STATUS status);

		[Category("kUpdateControl"),
		 Description("Fires when a event was ocurred.")]
		public event statusChangedHandler statusChanged;

		#endregion

		public kUpdateControl()
		{
			InitializeComponent();
			parent = this;
		}		

		#region ButtonEvents

		private void btn_browse_Click(object sender, EventArgs e)
		{
			// When the unit is disconnected, the control disables itself instead of opening the
			// dialog.
			if (!unitConnected) { EnableControl = false; return; }
			openFileDialog1.FileName = "";
			openFileDialog1.Filter = "Telvilor Files|*.kfw;*.rbf;*.kpt;*.kfws;*.fct;*.mf|All files (*.*)|*.*";
	
			if (openFileDialog1.ShowDialog() == DialogResult.OK)
			{
				ed_fileName.EditText = openFileDialog1.FileName;
				// The type shown in this label later drives which branch btn_upload_Click and
				// sendFile take.
				lb_fileType.Text = kPacketReader.getFileType(ed_fileName.EditText);
			}
		}

		private void btn_upload_Click(object sender, EventArgs e)
		{
			// These flags are reset at the start of every upload, so results from a previous run
			// do not leak into this one.
			fsformat = false;
			errorOcurred = false;
			showCRCError = false;
			if (!unitConnected) { EnableControl = false; return; }
			
			// A failed ping disables the control and raises CONNECTION_LOST before any file is
			// touched.
			if(!currentConnection.ping())
			{
				EnableControl = false;
				
				if (statusChanged != null)
				{
					this.statusChanged(this, EVENT_STATUS.CONNECTION_LOST);
				}

				return;
			}

			try
			{
				if (!File.Exists(ed_fileName.EditText))
				{
					ErrorDialog error = new ErrorDialog("The file do not exist", true);
					error.BringToFront();
					error.ShowDialog();
					return;
				}


				// Re-derived here so the label matches the current edit box text, which may differ
				// from the last browsed path.
				lb_fileType.Text = kPacketReader.getFileType(ed_fileName.EditText);
				ConfirmDialog dialog = new ConfirmDialog();
				dialog.setText("Warning", "Click OK to upgrade your device firmware.\r\nDo not interrupt the file transfer before completion.\r\nDoing so may damage the device.");
				dialog.Dialog_icon = ConfirmDialog.DIALOG_ICON.WARNING;
				if (dialog.ShowDialog() == DialogResult.OK)
				{
					updateProcessStarted = true;

					lb_sendStatus.Text = "Preparing to upload...";

					// On this path the connection and the worker are told to stop, and _UserCancel
					// makes RunWorkerCompleted raise UPLOAD_CANCEL.
					if (btn_upload.ButtonText == "CANCEL")
					{
						btn_upload.ButtonText = "UPDATE";
						
						currentConnection.cancelFileSend = true;

						_UserCancel = true;

						_bw.CancelAsync();

						MessageDialog msg = new MessageDialog("Attention", "Operation was canceled", false);
						msg.backgroundColor = Color.White;
						msg.setTextColor(KMain.KStyle.K_STYLE_ERROR_COLOR);
						msg.ShowKDialog();

						errorOcurred = true;
					}
					else
					{
						bool canSend = true;
						// Every upload starts again from the first file of the list.
						fileToSend = 0;
						if (lb_fileType.Text == "PACKET")
						{
							// The packet is unpacked under the temp directory; its model check,
							// file list, types, format flag and packet size drive the rest of this
							// branch.
							kPacketReader packet = new kPacketReader(ed_fileName.EditText, System.IO.Path.GetTempPath() + "\\");

							fileCount = packet.fileCount;
							fsformat = packet.fsformat;

							if (!packet.checkModel(connectedModelName))
							{
								ErrorDialog error = new ErrorDialog("This driver is not a valid\r\ndriver for this unit", true);
								error.BringToFront();
								error.ShowDialog();
								canSend = false;
								errorOcurred = true;
							}
							else
							{
								fileList = new string[fileCount];
								fileTypes = new string[fileCount];

								// Example: a packet with fileCount 3 yields paths
								// <workDirectory>\kpt_temp\<name> for indices 0 to 2, each paired
								// with its own type.
								for (int i = 0; i < fileCount; i++)
								{
									fileList[i] = packet.workDirectory + "\\kpt_temp\\" + packet.files[i];
									fileTypes[i] = packet.types[i];
								}

								// TCP with protocol major version 2 or higher uses 150, older TCP
								// uses 50, and USB uses 54. Any other connection uses the packet's
								// own packet_size string; a non-numeric value makes int.Parse
								// throw into the catch below.
								if (currentConnection.getConnectionParams().connection_type == KComm.Parameters.CONNECTION_TYPE.TCP_CONNECTION)
								{
									if (currentConnection.protocol.protocol_ver_mayor >= 2)
									{
										packetSize = UDP_PACKET_SIZE;
									}
									else
									{
										packetSize = 50;
									}
								}
								else if (currentConnection.getConnectionParams().connection_type == KComm.Parameters.CONNECTION_TYPE.USB_CONNECTION)
								{
									packetSize = USB_PACKET_SIZE;
								}
								else
								{
									packetSize = int.Parse(packet.packet_size);
								}
								

								string device_class = currentConnection.GetType().FullName.ToString();
								if(device_class== "KComm.Connections.ConnectionUDP")
								{
									((ConnectionUDP)currentConnection).PacketSize = packetSize;
								}
								else if (device_class == "KComm.Connections.ConnectionSerial")
								{
									((ConnectionSerial)currentConnection).PacketSize = UDP_PACKET_SIZE;
								}
							}
						}
						else
						{
							// Single files default to 50 bytes, which a serial connection keeps;
							// TCP with protocol 2 or higher gets 150 and USB gets 54.
							packetSize = 50;
							if (currentConnection.getConnectionParams().connection_type == KComm.Parameters.CONNECTION_TYPE.TCP_CONNECTION)
							{
								if (currentConnection.protocol.protocol_ver_mayor >= 2)
								{
									packetSize = UDP_PACKET_SIZE;
								}
							}
							else if (currentConnection.getConnectionParams().connection_type == KComm.Parameters.CONNECTION_TYPE.USB_CONNECTION)
							{
								packetSize = USB_PACKET_SIZE;
							}

							// Hyphens become underscores on both sides before the substring test.
							// Example: model "X-10" and file "fw_X_10.kfw" compare as "X_10"
							// inside "fw_X_10.kfw", which passes.
							string fileName = Path.GetFileName(ed_fileName.EditText).Replace('-','_');
							string upperModelName = connectedModelName.Replace('-', '_');

							fileList = new string[1];
							fileTypes = new string[1];
							fileList[0] = ed_fileName.EditText;
							fileTypes[0] = lb_fileType.Text;
							fileCount = 1;

							if ((lb_fileType.Text == "FIRMWARE") || (lb_fileType.Text == "FPGA"))
							{
								if (!fileName.Contains(upperModelName))
								{
									ErrorDialog error = new ErrorDialog("This driver is not a valid\r\ndriver for this unit", true);
									error.BringToFront();
									error.ShowDialog();
									canSend = false;
									errorOcurred = true;
								}
							}
						}

						// The format runs only when the packet asks for it and no error has
						// occurred; an "ERR" reply stops the upload with errorMessage set but
						// raises no statusChanged event.
						if (fsformat && !errorOcurred)
						{


							SendAndWaitDialog dial = new SendAndWaitDialog("Formating file system, don't turn off the unit", "#format\r", 30, currentConnection);
							dial.ShowDialog();
							if (dial.response.Contains("ERR"))
							{
								errorMessage = "Error on format";
								Console.WriteLine("Error on format");
								return;
							}
						}


						// This final assignment overrides the one above: UDP always gets 150, and
						// any other connection type is cast to ConnectionSerial and gets
						// packetSize. A different type makes the cast throw into the catch below.
						string device_type = currentConnection.GetType().FullName.ToString();
						if (device_type == "KComm.Connections.ConnectionUDP")
						{
							((ConnectionUDP)currentConnection).PacketSize = UDP_PACKET_SIZE;
						}
						else
						{
							((ConnectionSerial)currentConnection).PacketSize = packetSize;
						}


						// canSend is false only when a model check failed.
						if (canSend)
						{
							sendFile();
						}
					}
				}
			}
			catch(Exception ex)
			{
                // Any exception in the upload setup ends here: a generic dialog and a console
                // line, with no statusChanged event.
                MessageDialog msg = new MessageDialog("Error", "Unspecified error has occurred", false);
				msg.backgroundColor = Color.White;
				msg.setTextColor(KMain.KStyle.K_STYLE_ERROR_COLOR);
				msg.ShowKDialog();
				Console.Write(ex.Message);
			}
		}

		#endregion


		/// <summary>
		/// Each call adds another FilePacketWasSend subscription, so it should run once per
		/// connection object.
		/// </summary>
		public void SetConnection(Connection connection)
		{
			currentConnection = connection;

			string device_type = currentConnection.GetType().FullName.ToString();
			if (device_type == "KComm.Connections.ConnectionUDP")
			{
				((ConnectionUDP)currentConnection).PacketSize = packetSize;
			}
			else if (device_type == "KComm.Connections.ConnectionSerial")
			{
				((ConnectionSerial)currentConnection).PacketSize = UDP_PACKET_SIZE;
			}

			currentConnection.FilePacketWasSend +=new Connection.FilePacketWasSendHandler(connect_FilePacketWasSend);

			_ErrorWasOcurred = false;
			_UserCancel = false;
		}
		
		private void sendFile()
		{
			sendFile(fileList[fileToSend], fileTypes[fileToSend]);
		}
		
		private delegate void setProgressDelegate(string progress);

		/// <summary>
		/// BeginInvoke queues the update on the UI thread and returns at once, so callers on other
		/// threads never block.
		/// </summary>
		public void setProgress(string progress)
		{
			if (this.InvokeRequired)
			{
				setProgressDelegate d = new setProgressDelegate(setProgress);
				this.BeginInvoke(d, new object[] { progress });
			}
			else
			{
				lb_progress.Text = progress;
			}
		}
		/// <summary>
		/// Loops for three minutes, updating the label through parent with the remaining time cut
		/// to nine characters. Example: "00:02:59.1234567" becomes "00:02:59.". A string shorter
		/// than nine characters throws, and the catch swallows it.
		/// </summary>
		private static void ARM9DeleteTimer()
		{
			DateTime time_to_wait;
			time_to_wait = new DateTime();
			time_to_wait = DateTime.Now.AddMinutes(3);
			while (DateTime.Now < time_to_wait)
			{
				try
				{
					Thread.Sleep(2);
					Console.WriteLine(time_to_wait - DateTime.Now);
					parent.setProgress("ARM9 Factory - Please Wait ..." + (time_to_wait - DateTime.Now).ToString().Remove(9));
				}
				catch { }
			}
			parent.setProgress("Progress");
		}
		private void sendFile(string fileName, string type)
		{
			Utils.writeToLogFile("Send file : " + fileName);
			lb_progress.Text = "Progress (" + (fileToSend + 1) + "/" + fileCount + ")";
			FileStream fs;
			string commando;
			
			if (currentConnection != null)
			{
				filetype = type;
				
				EnableControl = false;
				// A new worker is created for each file, so its handlers are attached only once.
				BackgroundWorker bw = new BackgroundWorker();
				bw.WorkerReportsProgress = true;
				bw.WorkerSupportsCancellation = true;

				_bw = bw;
				_bw.DoWork += new DoWorkEventHandler(bw_DoWork);
				_bw.ProgressChanged += new ProgressChangedEventHandler(bw_ProgressChanged);
				_bw.RunWorkerCompleted += new RunWorkerCompletedEventHandler(bw_RunWorkerCompleted);

				fs = new FileStream(fileName, FileMode.Open, FileAccess.Read);
				int len = (int)fs.Length;
				fileArray = new byte[len];
				fs.Read(fileArray, 0, len);
				fs.Close();

				// The CRC is reinitialised before each file. The {0:x2} format shows it as
				// lowercase hex, e.g. 4660 as "1234".
				crc.initCrc();
				int fileCRC = (int)crc.ComputeChecksum(fileArray);
				lb_fileCRC.Text = string.Format("{0:x2}", fileCRC);

				commando = "";
				
				needToReset = true;
				// ARM9 files first erase flash through a blocking dialog with a 300 timeout,
				// before the load command is sent.
				if (type == "ARM9")
				{
					commando = "#FCT-ARM9-ERASE\r";
                    Utils.writeToLogFile("Erasing ARM9...");

                    SendAndWaitDialog sendAndWaitDialog = new SendAndWaitDialog("Erasing flash, don't turn off the unit", commando, 300, currentConnection);
					sendAndWaitDialog.ShowDialog();

				}

				int force = 0;
				// "Do not check CRC" checked gives 0 and unchecked gives 1; the value is sent as
				// the last field of the LDFPGA, LDFWS, LDMF and LDMFS commands.
				if (cb_force.Checked) { force = 0; } else { force = 1; }


				if (type == "FPGA") //FPGA
				{
					
					sendedCommand = "LDFPGA";

					// Example: 1024 bytes, CRC 4660 and the box unchecked give "#LDFPGA
					// 1024,4660,1,1\r".
					commando = "#LDFPGA " + len + "," + fileCRC + ",1,"+force+"\r";
				}
				else if (type == "FIRMWARE") //FIRMWARE
				{
					sendedCommand = "LDFW";
					
					commando = "#LDFW " + len + "\r";
				}
				else if (type == "LDFWS") //FIRMWARE
				{
					sendedCommand = "LDFWS";
					
					commando = "#LDFWS " + len + "," + fileCRC + ","+force+"" + "\r";
					needToReset = false;
					
					timeToWaitOnFinalize = 30;
				}
				else if (type == "ARM9")
				{
					sendedCommand = "FCT-ARM9-LOAD";
					
					commando = "#FCT-ARM9-LOAD " + len + "\r";
				}
				else if (type == "MEMFILE")
				{
					sendedCommand = "LDMF";
					
					commando = "#LDMF " + len + "," + fileCRC + ","+force+"" + "\r";
					needToReset = false;
					timeToWaitOnFinalize = 90;
				}
				else if (type == "MEMFILE_S")
				{
					sendedCommand = "LDMFS";
					
					commando = "#LDMFS " + len + "," + fileCRC + ","+force+"" + "\r";
                    needToReset = false;
				}
				else
				{
					// Only the name after the last backslash is sent, e.g. "C:\dir\a.rbf" of 500
					// bytes gives "#LOAD a.rbf,500\r".
					string file = fileName.Substring(fileName.LastIndexOf("\\") + 1);
					
					sendedCommand = "LOAD";

					commando = "#LOAD " + file + "," + len + "\r";
				}

				
				Console.WriteLine(commando);
				Utils.writeToLogFile("Send Command :"+commando);
				try
				{
					// Lets pending UI messages run before the blocking wait below; any exception
					// from it is ignored.
					Application.DoEvents();
				}
				catch
				{
				}
				// Blocks the UI thread until the unit answers READY or the timeout of 60 expires;
				// the reply is then scanned below.
				ans = currentConnection.SendWaitResponse(commando, "READY\r", 60);

				


				// The reply is scanned for substrings. "09" means the unit already holds this CRC,
				// so the file is skipped and the sequence continues. "02" gets its own message.
				// Any other ERR stops the sequence and raises UPLOAD_ERROR. A skipped file clears
				// errorOcurred again, so later files still send and RunWorkerCompleted takes the
				// success path.
				if (ans.Contains("ERR"))
				{
					errorOcurred = true;
					if(ans.Contains("09"))
					{
						errorMessage = "Same CRC";
                        Utils.writeToLogFile("SAME CRC");
						errorOcurred = false;
						sendNextFile();
					}
					else
					{
						errorMessage = ans;
						if(ans.Contains("02"))
						{
							errorMessage = "This file is not supported";
						}
                        Utils.writeToLogFile(errorMessage);
						Console.WriteLine("Error " + ans);

						if (statusChanged != null)
						{
							this.statusChanged(this, EVENT_STATUS.UPLOAD_ERROR);
						}
					}
				}
				else
				{
					Thread.Sleep(100);

					// The actual byte transfer runs in bw_DoWork off the UI thread; the short
					// sleep before it gives the unit time after READY.
					_bw.RunWorkerAsync("Start Send file");
				}
			}
		}
		
		private delegate void connect_FilePacketWasSendDelegate(int currentPacket, int totalPackets, string error);

		/// <summary>
		/// Raised by the connection, possibly off the UI thread, so it re-posts itself through
		/// BeginInvoke. Example: packet 30 of 120 sets the bar to 30 and shows "Sending (25%)...".
		/// A packet past the total clamps the bar and shows "Updating". A total of zero throws in
		/// the division, and the catch swallows it.
		/// </summary>
		private void connect_FilePacketWasSend(int currentPacket, int totalPackets, string error)
		{
			if (this.InvokeRequired)
			{
				connect_FilePacketWasSendDelegate d = new connect_FilePacketWasSendDelegate(connect_FilePacketWasSend);
				this.BeginInvoke(d, new object[] { currentPacket, totalPackets, error });
			}
			else
			{
				if (error == null)
				{
					progressBar1.Minimum = 0;
					progressBar1.Maximum = totalPackets;
					if (currentPacket <= totalPackets)
					{
						progressBar1.Value = currentPacket;
					}
					else
					{
						progressBar1.Value = totalPackets;
					}

					try
					{
						_ErrorWasOcurred = false;

						int p = (currentPacket * 100) / totalPackets;

						if (p > 100)
						{
							lb_sendStatus.Text = "Updating. Please wait ...";
						}
						else
						{
							lb_sendStatus.Text = "Sending (" + p + "%)...";
						}
					}
					catch
					{
					}
				}
				else
				{
					// A packet error cancels the worker and clears only the progress display,
					// keeping the chosen file.
					lb_sendStatus.Text = error;
					_ErrorWasOcurred = true;
					_bw.CancelAsync();
					initControl(true);
				}
			}
		}
		
		/// <summary>
		/// Runs on the worker thread. Cancellation is checked once before sending. After the file
		/// is sent, the receive buffer is polled every 50 ms for up to 5 s, waiting for the command
		/// keyword and "OK" to both appear anywhere in it. An expired wait is not an error, and a
		/// final 1 s pause follows.
		/// </summary>
		private void bw_DoWork(object sender, DoWorkEventArgs e)
		{
			doWorkEventArgs = e;
			if (_bw.CancellationPending)
			{
				e.Cancel = true;
			}
			else
			{
			    ans = currentConnection.SendFileWaitResponse(fileArray);

				DateTime time_to_wait = DateTime.Now.AddSeconds(5);
			    while (time_to_wait > DateTime.Now)
			    {
			        string sbuffer = Encoding.ASCII.GetString(currentConnection._buffer_data);
			        if (sbuffer.Contains(sendedCommand) && sbuffer.Contains("OK"))
			        {
			            break;
			        }
			        Thread.Sleep(50);
			    }
			    Thread.Sleep(1000);
			}
		}
		
		/// <summary>
		/// A pending cancellation marks the stored DoWork arguments as cancelled, so the worker
		/// ends with Cancelled set.
		/// </summary>
		private void bw_ProgressChanged(object sender, ProgressChangedEventArgs e)
		{
			if (_bw.CancellationPending)
			{
				if(doWorkEventArgs!=null)
				doWorkEventArgs.Cancel = true;
			}
		}
		
		private void bw_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)// ES NECESARIO LLAMAR ESTA FUNCION DESDE EL THREAD MAIN
		{
			// Outcomes are checked in order: cancelled, worker exception, packet error, user
			// cancel, then success. Only the first match acts.
			if (e.Cancelled)
			{
				Console.WriteLine("You canceled!");
				EnableControl = true;
			}
			else if (e.Error != null)
			{
				Console.WriteLine("Worker exception: " + e.Error.ToString());
				Utils.writeToLogFile("Worker exception: " + e.Error.ToString());
				EnableControl = true;
				errorMessage = e.Error.Message;

				if (statusChanged != null)
				{
					this.statusChanged(this, EVENT_STATUS.UPLOAD_ERROR);
				}
			}
			else if (_ErrorWasOcurred)
			{
				EnableControl = true;
				errorMessage = "Unit is not responding";
				Utils.writeToLogFile("Unit is not responding");

				if (statusChanged != null)
				{
					this.statusChanged(this, EVENT_STATUS.UPLOAD_ERROR);
				}

			}
			else if(_UserCancel)
			{
				EnableControl = true;
				
				if (statusChanged != null)
				{
					this.statusChanged(this, EVENT_STATUS.UPLOAD_CANCEL);
				}
			}
			else if(!errorOcurred)
			{
				// On success, FIRMWARE is followed by #UPGRADE and LDFWS by #UPGRADES; after a 2 s
				// pause the next file is sent.
				if (filetype == "FIRMWARE")
				{
					ans = currentConnection.SendWaitResponse("#UPGRADE\r");
				}
				else if (filetype == "LDFWS")
				{
					ans = currentConnection.SendWaitResponse("#UPGRADES\r");
				}

				Thread.Sleep(2000);
				sendNextFile();
			}
			else if (showCRCError)
			{
				Utils.writeToLogFile("CRC is not valid.");
				ErrorDialog error = new ErrorDialog("CRC is not valid.", true);
				error.BringToFront();
				error.ShowDialog();
				initControl(true);
			}

			// Whatever the outcome, a dropped connection leaves the control disabled.
			if(!currentConnection.isConnected())
			{
				EnableControl = false;
			}
		}

		/// <summary>
		/// Example: with fileCount 3, the call after index 2 finishes the sequence and raises
		/// UPLOAD_OK or UPLOAD_OK_NO_RESET. Earlier calls advance fileToSend and send again, which
		/// nests the sends within the calling handler.
		/// </summary>
		public void sendNextFile()
		{
			if (fileToSend == fileCount - 1)
			{
				lb_sendStatus.Text = "Ready";
				btn_upload.Text = "UPLOAD";
				EnableControl = true;

				if (statusChanged != null)
				{
					if(needToReset)
						this.statusChanged(this, EVENT_STATUS.UPLOAD_OK);
					else
						this.statusChanged(this, EVENT_STATUS.UPLOAD_OK_NO_RESET);
				}
			}
			else
			{
				fileToSend++;
				sendFile();
			}
		}

		/// <summary>
		/// Aborting the timer thread can fail, for instance when no thread was assigned; the catch
		/// ignores that. With progressOnly true, the chosen file, type, CRC and checkbox are kept.
		/// </summary>
		public void initControl(bool progressOnly)
		{
			try
			{
				ARM9DeleteTimerTr.Abort();
			}
			catch
			{

			}
			lb_progress.Text = "Progress";
			progressBar1.Value = 0;
			if (!progressOnly)
			{
				lb_sendStatus.Text = "0%";
				ed_fileName.EditText = "";
				lb_fileType.Text = "UNKNOWN";
				lb_fileCRC.Text = "UNKNOWN";
				cb_force.Checked = false;
			}
		}

	}
}
