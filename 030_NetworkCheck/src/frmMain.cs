/*
 * Runs a one-shot network diagnostic when the form loads and shows the results in a read-only text
 * box. Load reads CurrentConnSettings.txt to choose a settings file and a ports file, and
 * SetCredentials stores the server and three ports in static properties. The tests are chained
 * through process output events: ping runs first, its output handler starts tracert after a fixed
 * number of lines, and tracert's "Trace complete." line starts the blocking TCP port checks. The
 * port checks end by saving the result text to NetworkStatus.txt. A separate button rewrites or
 * appends one mapping in the system hosts file.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using System.Net.NetworkInformation;
using System.Net;
using System.IO;
using System.Net.Sockets;
using System.Diagnostics;
using Microsoft.VisualBasic;


namespace NetworkCheck
{
    /// <summary>
    /// Form that both drives the test chain and shows its output; instance fields carry state
    /// between the asynchronous process callbacks.
    /// </summary>
    public class frmMain : Form
    {
        /// <summary>
        /// Main output pane on the "Result" tab: ping, tracert and port-check lines go here, and
        /// this text is what gets saved to file.
        /// </summary>
        private System.Windows.Forms.RichTextBox richTextBox1;
        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tabPage1;
        private System.Windows.Forms.TabPage tabPage2;
        /// <summary>
        /// Pane on the "Review" tab that collects exception messages from the catch blocks, so
        /// failures do not mix with the saved results.
        /// </summary>
        private System.Windows.Forms.RichTextBox richTextBox2;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnHostEntry;
        private System.Windows.Forms.Button btnWriteToFile;
        private System.ComponentModel.IContainer components = null;

        private string AppTitle = "NetworkCheck";
        /// <summary>
        /// IP address taken from ping's "Pinging name [ip]" line; the non-numeric branch of
        /// telneturl connects to this address.
        /// </summary>
        private string pingIp=string.Empty;
        /// <summary>
        /// Counts ping output lines so the endless "ping -t" can be stopped; reset to 0 when
        /// tracert starts.
        /// </summary>
        private int counterping = 0;
        /// <summary>
        /// Host part of mstrServer that ping and tracert both target; set in Ping and reused when
        /// tracert is started.
        /// </summary>
        String urlping;
        /// <summary>
        /// Kept as a field so the output handler can kill the process once the line limit is
        /// reached.
        /// </summary>
        Process processping;
        Process processTraceRt;

        public frmMain()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Standard designer dispose: releases the container's components only when called from
        /// Dispose(), then lets the base form clean up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds a fixed-size window: a one-column table whose first row fills with the tab
        /// control and whose second row is 30 pixels high and holds the two buttons. It also wires
        /// the button Click, FormClosed and Load events.
        /// </summary>
        private void InitializeComponent()
        {
            this.richTextBox1 = new System.Windows.Forms.RichTextBox();
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabPage1 = new System.Windows.Forms.TabPage();
            this.tabPage2 = new System.Windows.Forms.TabPage();
            this.richTextBox2 = new System.Windows.Forms.RichTextBox();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnHostEntry = new System.Windows.Forms.Button();
            this.btnWriteToFile = new System.Windows.Forms.Button();
            this.tabControl1.SuspendLayout();
            this.tabPage1.SuspendLayout();
            this.tabPage2.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // richTextBox1
            // 
            this.richTextBox1.BackColor = System.Drawing.Color.Black;
            this.richTextBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.richTextBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.richTextBox1.ForeColor = System.Drawing.Color.White;
            this.richTextBox1.Location = new System.Drawing.Point(3, 3);
            this.richTextBox1.Name = "richTextBox1";
            this.richTextBox1.ReadOnly = true;
            this.richTextBox1.Size = new System.Drawing.Size(548, 378);
            this.richTextBox1.TabIndex = 0;
            this.richTextBox1.Text = "";
            // 
            // tabControl1
            // 
            this.tabControl1.Controls.Add(this.tabPage1);
            this.tabControl1.Controls.Add(this.tabPage2);
            this.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl1.Location = new System.Drawing.Point(3, 3);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(562, 410);
            this.tabControl1.TabIndex = 1;
            // 
            // tabPage1
            // 
            this.tabPage1.Controls.Add(this.richTextBox1);
            this.tabPage1.Location = new System.Drawing.Point(4, 22);
            this.tabPage1.Name = "tabPage1";
            this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage1.Size = new System.Drawing.Size(554, 384);
            this.tabPage1.TabIndex = 0;
            this.tabPage1.Text = "Result";
            this.tabPage1.UseVisualStyleBackColor = true;
            // 
            // tabPage2
            // 
            this.tabPage2.Controls.Add(this.richTextBox2);
            this.tabPage2.Location = new System.Drawing.Point(4, 22);
            this.tabPage2.Name = "tabPage2";
            this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
            this.tabPage2.Size = new System.Drawing.Size(554, 384);
            this.tabPage2.TabIndex = 1;
            this.tabPage2.Text = "Review";
            this.tabPage2.UseVisualStyleBackColor = true;
            // 
            // richTextBox2
            // 
            this.richTextBox2.BackColor = System.Drawing.Color.Black;
            this.richTextBox2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.richTextBox2.ForeColor = System.Drawing.Color.White;
            this.richTextBox2.Location = new System.Drawing.Point(3, 3);
            this.richTextBox2.Name = "richTextBox2";
            this.richTextBox2.ReadOnly = true;
            this.richTextBox2.Size = new System.Drawing.Size(548, 378);
            this.richTextBox2.TabIndex = 0;
            this.richTextBox2.Text = "";
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.SystemColors.ActiveCaption;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.tabControl1, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(568, 446);
            this.tableLayoutPanel1.TabIndex = 2;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnHostEntry);
            this.panel1.Controls.Add(this.btnWriteToFile);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 419);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(562, 24);
            this.panel1.TabIndex = 2;
            // 
            // btnHostEntry
            // 
            this.btnHostEntry.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnHostEntry.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnHostEntry.Location = new System.Drawing.Point(96, 0);
            this.btnHostEntry.Name = "btnHostEntry";
            this.btnHostEntry.Size = new System.Drawing.Size(117, 24);
            this.btnHostEntry.TabIndex = 4;
            this.btnHostEntry.Text = "Make Host Entry";
            this.btnHostEntry.UseVisualStyleBackColor = true;
            this.btnHostEntry.Click += new System.EventHandler(this.btnHostEntry_Click);
            // 
            // btnWriteToFile
            // 
            this.btnWriteToFile.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnWriteToFile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnWriteToFile.Location = new System.Drawing.Point(0, 0);
            this.btnWriteToFile.Name = "btnWriteToFile";
            this.btnWriteToFile.Size = new System.Drawing.Size(96, 24);
            this.btnWriteToFile.TabIndex = 3;
            this.btnWriteToFile.Text = "Write To File";
            this.btnWriteToFile.UseVisualStyleBackColor = true;
            this.btnWriteToFile.Click += new System.EventHandler(this.btnWriteToFile_Click);
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(568, 446);
            this.Controls.Add(this.tableLayoutPanel1);
            this.MaximizeBox = false;
            this.MaximumSize = new System.Drawing.Size(584, 484);
            this.MinimumSize = new System.Drawing.Size(584, 484);
            this.Name = "frmMain";
            this.Text = "Network Check Utility";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmMain_FormClosed);
            this.Load += new System.EventHandler(this.Form1_Load);
            this.tabControl1.ResumeLayout(false);
            this.tabPage1.ResumeLayout(false);
            this.tabPage2.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Static, so their values are shared by every instance of the form; SetCredentials assigns
        /// the server, secure flag and ports.
        /// </summary>
        public static string mstrUserName { get; set; }
        public static string mstrpassword { get; set; }
        public static string mstrDomain { get; set; }
        public static string mstrServer { get; set; }
        /// <summary>
        /// mintport1 is read from the SERVER value, mintport2 from BROADCASTSERVERIP and mintport3
        /// from INTERACTIVEIP; any port that is not found keeps its previous value, 0 at first.
        /// </summary>
        public static int mintport1 { get; set; }
        public static int mintport2 { get; set; }
        public static int mintport3 { get; set; }
        public static bool mblnIsSecure { get; set; }

        #region --- Event ---

        /// <summary>
        /// Entry point of the whole test run. It shows the local IP, picks the settings pair named
        /// by the first line of CurrentConnSettings.txt, loads it, and then starts the ping that
        /// sets the rest of the chain going.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
            String host = System.Net.Dns.GetHostName();
            System.Console.WriteLine(host);
            string IPaddress;
            // Takes the first address the resolver returns for this machine's name, so which
            // address family appears depends on the list order.
            IPaddress = Dns.GetHostByName(host).AddressList[0].ToString();
            richTextBox1.AppendText("Client's IP Address  :" + IPaddress + "\n");

            string strpath;
            // ReadAllLines throws if this file is absent; the "does not exist" message below is
            // reached only when the file exists but is empty.
            strpath = AppDomain.CurrentDomain.BaseDirectory + "/" + "CurrentConnSettings.txt";
            string[] saCurrentSetting = System.IO.File.ReadAllLines(strpath);
            if (saCurrentSetting.Length > 0)
            {
                // Comparison is trimmed and upper-cased, so " lan " selects the LAN files as well.
                if (saCurrentSetting[0].Trim().ToUpper() == "LAN")
                {
                    if (System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/" + "Settings.txt"))
                    {
                        string[] saCredentials = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "Settings.txt");
                        string[] saCredentialsport = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "ports.txt");
                        SetCredentials(saCredentials, saCredentialsport);
                    }
                    else
                    {
                        MessageBox.Show("LAN Setting file does not exists", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
                else if (saCurrentSetting[0].Trim().ToUpper() == "INTERNET")
                {
                    if (System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/" + "ISettings.txt"))
                    {
                        string[] saCredentials = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "ISettings.txt");
                        string[] saCredentialsport = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "Iports.txt");
                        SetCredentials(saCredentials, saCredentialsport);
                    }
                    else
                    {
                        MessageBox.Show("INTERNET Setting file does not exists", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
                else if (saCurrentSetting[0].Trim().ToUpper() == "DR")
                {
                    if (System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/" + "DRSettings.txt"))
                    {
                        string[] saCredentials = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "DRSettings.txt");
                        string[] saCredentialsport = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "DRports.txt");
                        SetCredentials(saCredentials, saCredentialsport);
                    }
                    else
                    {
                        MessageBox.Show("DR Setting file does not exists", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
                else
                {
                    // Any other first line, including a blank one, falls back to the
                    // LSettings.txt/Lports.txt pair.
                    if (System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory + "/" + "LSettings.txt"))
                    {
                        string[] saCredentials = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "LSettings.txt");
                        string[] saCredentialsport = System.IO.File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory + "/" + "Lports.txt");
                        SetCredentials(saCredentials, saCredentialsport);
                    }
                    else
                    {
                        MessageBox.Show("LEASED Line file does not exists", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
            }
            else
            {
                MessageBox.Show("Setting file does not exists", AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
                Application.Exit();
            }
            // Runs whether or not a settings pair was loaded; Ping reads mstrServer, so it needs a
            // SERVER value from an earlier SetCredentials call.
            Ping();
            richTextBox1.AppendText(" " + "\n");

        }
        private void Ping()
        {
            if (Information.IsNumeric(mstrServer.Substring(0, 2)))
            {
                urlping = mstrServer.Substring(0, mstrServer.IndexOf(":"));
            }
            else
            {
                urlping = mstrServer.Substring(0, mstrServer.IndexOf("/"));
            }
            cmdpingtest(urlping);
        }
        /// <summary>
        /// Last step of the chain, reached from tracert's completion line. It runs three blocking
        /// TCP connects, then saves the output and appends instructions for the user.
        /// </summary>
        private void telneturl()
        {
            // A numeric server connects to the address parsed from mstrServer. A named server
            // connects to pingIp, because ping's output for a numeric target has no bracketed IP
            // and pingIp stays empty.
            if (Information.IsNumeric((mstrServer.Substring(0, 2))))
            {
                string valueurl;
                valueurl = mstrServer.Substring(0, mstrServer.IndexOf(":"));

                richTextBox1.AppendText("\n");
                richTextBox1.AppendText("Start Telnet For " + valueurl + " " + mintport1 + "\n");
                TelnetTCp(valueurl, mintport1);

                richTextBox1.AppendText("\n");
                richTextBox1.AppendText("Start Telnet For " + valueurl + " " + mintport2 + "\n");
                TelnetTCp(valueurl, mintport2);

                richTextBox1.AppendText("\n");
                richTextBox1.AppendText("Start Telnet For " + valueurl + " " + mintport3 + "\n");
                TelnetTCp(valueurl, mintport3);
            }
            else
            {
                string valueurl;
                // For a named server the first probe uses port 443 when USESECUREHTTP was Y,
                // otherwise mintport1.
                if (mblnIsSecure)
                {
                    valueurl = "https://" + "www." + mstrServer.Substring(0, mstrServer.IndexOf("/"));
                    richTextBox1.AppendText("Start Telnet For " + pingIp + " " + 443 + "\n");
                    TelnetTCp(pingIp, 443);
                }
                else
                {
                    valueurl = "http://" + "www." + mstrServer.Substring(0, mstrServer.IndexOf("/"));
                    richTextBox1.AppendText("Start Telnet For " + pingIp + " " + mintport1 + "\n");
                    TelnetTCp(pingIp, mintport1);
                }

                richTextBox1.AppendText("Start Telnet For " + pingIp + " " + mintport2 + "\n");
                TelnetTCp(pingIp, mintport2);

                richTextBox1.AppendText("Start Telnet For " + pingIp + " " + mintport3 + "\n");
                TelnetTCp(pingIp, mintport3);
            }
            richTextBox1.AppendText("\n");
            richTextBox1.AppendText("\n");
            // Called directly with null arguments; the handler ignores them, saves the text
            // gathered so far and shows its message box.
            btnWriteToFile_Click(null, null);
            richTextBox1.AppendText("\n");
            richTextBox1.AppendText("Please Close the Utility to automaticaly send the statactics to our support team. \n");
            richTextBox1.AppendText("If you were not loggedin into Trading Workstation then you are supposed to mail the generated file(NetworkStatus.txt) to our support team. At support@tradedesk.example \n");
            richTextBox1.AppendText("And also Provide Your Login Deatails and Contact Deatils in the same.\n");
            richTextBox1.AppendText("\n");
            richTextBox1.AppendText("\n");
            richTextBox1.AppendText("\n");

        }
        #endregion
        /// <summary>
        /// Parses KEY=VALUE lines. Prefix matching on a key means a later matching line overwrites
        /// an earlier one. Any exception, such as a missing SERVER line or a non-numeric port,
        /// stops parsing at that point and is only logged to the Review pane.
        /// </summary>
        private void SetCredentials(string[] pstrCredential, string[] lstrCredentialport)
        {
          
            try
            {
                for (int i = 0; i < pstrCredential.Length; i++)
                {
                    // The value is everything after the first '=', without trimming.
                    if (pstrCredential[i].StartsWith("SERVER"))
                    {
                        mstrServer = pstrCredential[i].Substring(pstrCredential[i].ToString().IndexOf("=") + 1);
                    }
                    if (pstrCredential[i].StartsWith("USESECUREHTTP"))
                    {
                        // Only "Y" in either case, with nothing after it, sets secure mode; any
                        // other value clears it.
                        if (pstrCredential[i].Substring(pstrCredential[i].ToString().IndexOf("=") + 1).ToUpper() == "Y")
                        {
                            mblnIsSecure = true;
                        }
                        else
                        {
                            mblnIsSecure = false;
                        }

                    }
                }

                if (Information.IsNumeric(mstrServer.Substring(0, 2)))
                {
                    mintport1 = Convert.ToInt32(mstrServer.Substring(mstrServer.IndexOf(":") + 1, 4));
                }
                for (int i = 0; i < lstrCredentialport.Length; i++)
                {
                    if (lstrCredentialport[i].StartsWith("BROADCASTSERVERIP"))
                    {
                        mintport2 = Convert.ToInt32(lstrCredentialport[i].Substring(lstrCredentialport[i].IndexOf(":") + 1, 4));
                    }
                    if (lstrCredentialport[i].StartsWith("INTERACTIVEIP"))
                    {
                        mintport3 = Convert.ToInt32(lstrCredentialport[i].Substring(lstrCredentialport[i].IndexOf(":") + 1, 4));
                    }
                }
            }
            catch (Exception ex)
            {
                richTextBox2.AppendText("Set Credential" + ex.Message + "\n");
            }
        }

        /// <summary>
        /// Starts ping asynchronously and returns at once. With -t ping never ends by itself, so
        /// the line limit in process_OutputDataReceived is what stops it and moves on to tracert.
        /// </summary>
        public void cmdpingtest(string url)
        {

            try
            {

                processping = new Process();
                processping.StartInfo.UseShellExecute = false;
                processping.StartInfo.FileName = "ping.exe";
                processping.StartInfo.RedirectStandardOutput = true;
                processping.StartInfo.RedirectStandardError = true;
                // Removes any double quotes from the host, then wraps it in quotes so it is passed
                // as one argument.
                processping.StartInfo.Arguments = "\"" + (url ?? string.Empty).Replace("\"", string.Empty) + "\" -t";
                processping.StartInfo.WindowStyle = ProcessWindowStyle.Minimized;
                processping.OutputDataReceived += new DataReceivedEventHandler(process_OutputDataReceived);
                processping.ErrorDataReceived += new DataReceivedEventHandler(process_ErrorDataReceived);
                processping.Start();

                // Output events fire only after these asynchronous reads begin, which must follow
                // Start.
                processping.BeginOutputReadLine();
                processping.BeginErrorReadLine();

            }
            catch (Exception ex)
            {
                richTextBox2.AppendText("cmdping test OP" + ex.Message + "\n");
                // Where ping.exe cannot be started (Mono), the chain goes on to the next test.
                tracert(urlping);
            }
        }

        /// <summary>
        /// Also runs with null Data when the error stream closes, which is why "Ping Completed." is
        /// appended once even if ping wrote nothing to stderr.
        /// </summary>
        private void process_ErrorDataReceived(object sender, DataReceivedEventArgs e)
        {
            if (InvokeRequired)
            {
                // Events arrive on a worker thread. BeginInvoke re-enters this method on the UI
                // thread, where InvokeRequired is false and the body runs.
                BeginInvoke(new Action(() => process_ErrorDataReceived(sender, e)));
                return;
            }
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;

            richTextBox1.AppendText("Ping Completed." + e.Data + "\n");
            richTextBox1.AppendText("\n");

        }

        /// <summary>
        /// Appends each ping line until 25 have been shown. On the next callback it kills ping,
        /// resets the counter and starts tracert, so the switch happens on the 26th line.
        /// </summary>
        private void process_OutputDataReceived(object sender, DataReceivedEventArgs e)
        {
            if (InvokeRequired)
            {
                BeginInvoke(new Action(() => process_OutputDataReceived(sender, e)));
                return;
            }
            if (counterping < 25)
            {
                System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;

                if (e.Data != null && e.Data.Trim().Length > 0 && e.Data.Contains("Pinging") && e.Data.Contains("["))
                {
                    pingIp = e.Data.Substring(e.Data.IndexOf("[") + 1, e.Data.IndexOf("]") - e.Data.IndexOf("[") - 1);
                }
                richTextBox1.AppendText("" + e.Data + "\n");
                counterping = counterping + 1;
            }
            else
            {
                // Events already queued by BeginInvoke can still arrive after this; each of them
                // reaches this branch again.
                processping.Kill();
                counterping = 0;
                tracert(urlping);

            }

        }

        #region --- TRACERT ---
        /// <summary>
        /// Same asynchronous setup as cmdpingtest, but tracert ends by itself; its output handler
        /// starts the port tests.
        /// </summary>
        public void tracert(string url)
        {
            try
            {
                processTraceRt = new Process();
                processTraceRt.StartInfo.UseShellExecute = false;
                processTraceRt.StartInfo.FileName = "tracert.exe";
                processTraceRt.StartInfo.RedirectStandardOutput = true;
                processTraceRt.StartInfo.RedirectStandardError = true;
                processTraceRt.StartInfo.Arguments = "\"" + (url ?? string.Empty).Replace("\"", string.Empty) + "\"";
                processTraceRt.OutputDataReceived += new DataReceivedEventHandler(processTraceRt_OutputDataReceived);
                processTraceRt.ErrorDataReceived += new DataReceivedEventHandler(processTraceRt_ErrorDataReceived);
                processTraceRt.Start();
                processTraceRt.BeginOutputReadLine();
                processTraceRt.BeginErrorReadLine();
            }
            catch (Exception ex)
            {
                richTextBox2.AppendText("cmdping test OP" + ex.Message + "\n");
                // Where tracert.exe cannot be started (Mono), the port tests run at once.
                telneturl();
            }
        }
        private void processTraceRt_ErrorDataReceived(object sender, DataReceivedEventArgs e)
        {
            if (InvokeRequired)
            {
                BeginInvoke(new Action(() => processTraceRt_ErrorDataReceived(sender, e)));
                return;
            }
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;

            richTextBox1.AppendText("Tracert completed." + e.Data + "\n");
            richTextBox1.AppendText("\n");

        }
        /// <summary>
        /// Moves on to telneturl only when a line equals "Trace complete." exactly, ignoring case.
        /// Other non-blank lines are appended; blank lines are dropped.
        /// </summary>
        private void processTraceRt_OutputDataReceived(object sender, DataReceivedEventArgs e)
        {
            if (InvokeRequired)
            {
                BeginInvoke(new Action(() => processTraceRt_OutputDataReceived(sender, e)));
                return;
            }
            try
            {
                if ((e.Data != null && e.Data.ToUpper() == "Trace complete.".ToUpper()))
                {
                    telneturl();
                }
                else
                {
                    if (e.Data != null && e.Data.Trim().Length > 0)
                    {
                        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;

                        richTextBox1.AppendText("" + e.Data + "\n");
                        counterping = counterping + 1;
                    }
                }

            }
            catch (Exception ex)
            {
                richTextBox2.AppendText("tracert OP:" + ex.Message + "\n");
            }
        }
        #endregion


        /// <summary>
        /// Reports whether a TCP connection to ip:port can be opened. A refused or timed-out
        /// connection throws, and the exception message is shown instead of the "Fail" line. The UI
        /// does not respond while Connect waits.
        /// </summary>
        public void TelnetTCp(string ip, int port)
        {

            TcpClient tcp = new TcpClient();
            try
            {
                // Connect blocks until it succeeds or fails. The three tests run one after another
                // on the form's thread.
                tcp.Connect(ip, port);
                if (tcp.Connected)
                {
                    richTextBox1.AppendText("Telnet Done at :" + ip.ToString() + " " + port + System.Environment.NewLine);
                }
                else
                {
                    richTextBox1.AppendText("Telnet Fail at :" + ip.ToString() + " " + port + System.Environment.NewLine);
                }
                tcp.Close();
            }
            catch (Exception e)
            {
                // Text += rewrites the whole box rather than appending.
                richTextBox1.Text += System.Environment.NewLine + e.Message;
                if (tcp.Connected) tcp.Close();
            }
            
        }

        /// <summary>
        /// Overwrites NetworkStatus.txt in the current working directory, not the application
        /// folder used for the settings files. It sets the process exit code to 20 after a
        /// successful write and to 21 on failure.
        /// </summary>
        private void btnWriteToFile_Click(object sender, EventArgs e)
        {
            Cursor = Cursors.WaitCursor;
            try
            {
                if (File.Exists("NetworkStatus.txt"))
                {
                    File.Delete("NetworkStatus.txt");
                }
                // WriteAllText would overwrite the file anyway, so the delete above only matters
                // if the file cannot be replaced.
                File.WriteAllText("NetworkStatus.txt", richTextBox1.Text);
                richTextBox1.AppendText("File Generated SucessFully" + "\n");
                MessageBox.Show("File(NetworkStatus) Created SucessFully.");
                Environment.ExitCode = 20;
            }
            catch (Exception ex)
            {
                richTextBox2.AppendText("Write File : " + ex.Message);
                Environment.ExitCode = 21;
            }
            Cursor = Cursors.Default;
        }

        private void btnHostEntry_Click(object sender, EventArgs e)
        {
            HostEntry();
        }

        /// <summary>
        /// Reads IP= and URL= values from HostIP.txt, where the last matching line of each wins. It
        /// then replaces the first hosts-file line that contains the URL, or appends a new "ip url"
        /// line if none does.
        /// </summary>
        public void HostEntry()
        {
            try
            {
                System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
                string sCacheip = string.Empty;
                string sCacheurl = string.Empty;
                if (System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory + "/" + "HostIP.txt"))
                {
                    string[] saCacheip = System.IO.File.ReadAllLines(System.AppDomain.CurrentDomain.BaseDirectory + "/" + "HostIP.txt");
                    for (int i = 0; i < saCacheip.Length; i++)
                    {
                        if (saCacheip[i].StartsWith("URL"))
                        {
                            sCacheurl = saCacheip[i].Substring(saCacheip[i].IndexOf("=") + 1).Trim();
                        }
                        if (saCacheip[i].StartsWith("IP"))
                        {
                            sCacheip = saCacheip[i].Substring(saCacheip[i].IndexOf("=") + 1).Trim();
                        }
                    }
                }
                else
                {
                    MessageBox.Show("HostIP.txt Does not exist in App Folder.");
                }


                // Also reached when HostIP.txt is missing, so the user then sees a second message
                // before the method returns.
                if (String.IsNullOrWhiteSpace(sCacheip) || String.IsNullOrWhiteSpace(sCacheurl))
                {
                    MessageBox.Show("HostIP.txt not in proper format.");
                    return;
                }

                // Builds the hosts path from the System folder, for example System32 plus
                // drivers/etc/hosts; reading and writing it need the matching file rights, and
                // failures end up in the catch.
                var fileLines = System.IO.File.ReadAllLines(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "drivers/etc/hosts"));
                bool blnflag = false;
                //Walk through all the lines to make sure the mapping is present
                for (int i = 0; i < fileLines.Length; i++)
                {
                    // Substring match: a commented-out line or a longer name containing the URL is
                    // also replaced, and only the first such line changes.
                    if (fileLines[i].Contains(sCacheurl))
                    {
                        string strip;
                        strip = fileLines[i];

                        // The whole line is replaced, so any comment or extra names on that line
                        // are lost when the file is written back.
                        fileLines[i] = sCacheip + " " + sCacheurl;
                        System.IO.File.WriteAllLines(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "drivers/etc/hosts"), fileLines);

                        richTextBox1.AppendText("Host Entry replace From : " + strip + "to" + sCacheip + " " + sCacheurl + "\n");
                        blnflag = true;
                        break;
                    }
                }

                if (!blnflag)
                {

                    using (StreamWriter w = File.AppendText(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), "drivers/etc/hosts")))
                    {
                        w.WriteLine(sCacheip + " " + sCacheurl);
                        richTextBox1.AppendText("Host Entry Done For : " + sCacheip + " " + sCacheurl + "\n");
                    }
                }

            }
            catch (Exception ex)
            {
                // Errors, including access denied on the hosts file, are listed on the Review pane
                // and that pane gets focus.
                richTextBox2.AppendText("Host Entry : " + ex.Message + "\n");
                richTextBox2.Focus();
            }
        }
        private void frmMain_FormClosed(object sender, FormClosedEventArgs e)
        {
        }



        public static string outputString { get; set; }
    }
}
