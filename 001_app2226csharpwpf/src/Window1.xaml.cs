/*
 * Drives one capture board through the S2226 SDK from a WPF window. The constructor enumerates
 * boards, opens board 0, fills the resolution, snapshot and input lists, and starts a status
 * timer. Once the window has a handle, OnSourceInitialized registers it for the device messages
 * that WndProc handles. Button handlers start and stop recording, decoding and UDP streaming, and
 * each passes the new mode to UpdateControlState, which enables or disables control groups and
 * stores the mode in m_state for the timer, the input handler and the move handler. The board
 * handle m_hdev is replaced only in setup and cmbBoard_SelectionChanged, and both close the
 * previous handle first.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using System.IO;
using System.Diagnostics;
using System.Windows.Threading;
using System.Windows.Interop;
using System.Drawing;
using Sensoray;
using static Sensoray.S2226;
using IPAddressControlLib;
using app_2226_vbdemo;

namespace app_2226_csharpwpf
{
    /// <summary>
    /// Interaction logic for Window1.xaml
    /// </summary>
    public partial class Window1 : Window
    {
        /// <summary>
        /// Used only when the board is removed, to tear down the window whose handle arrives in the
        /// hook.
        /// </summary>
        [DllImport("user32.dll", CharSet = CharSet.Auto)]
        static extern bool DestroyWindow(IntPtr hWnd);
        
        /// <summary>
        /// setup runs here, before the window has a native handle, so the board is already open by
        /// the time OnSourceInitialized registers notifications with m_hdev.
        /// </summary>
        public Window1()
        {
            InitializeComponent();
            setup();
        }

        /// <summary>
        /// The native window handle first exists at this point, which is why the SDK notifications
        /// and the message hook are attached here and not in the constructor.
        /// </summary>
        protected override void OnSourceInitialized(EventArgs e)
        {
            IntPtr hwnd = new WindowInteropHelper(this).Handle;
            GC.KeepAlive(hwnd);

            base.OnSourceInitialized(e);

            // Both message ids go to the same window, and WndProc tells them apart by msg.
            S2226.SetNotify(hwnd,WM_DEVICEEVENT, m_hdev);
            S2226.SetNotify(hwnd, WM_DEVICEERROR, m_hdev);
            HwndSource source = PresentationSource.FromVisual(this) as HwndSource;
            // The hook sees each message of the window before WPF handles it; WndProc never sets
            // handled, so every message still reaches normal processing afterwards.
            source.AddHook(new HwndSourceHook(WndProc));
        }


        /// <summary>
        /// Acts only on the two SDK message ids and returns zero for them; any other message passes
        /// through untouched.
        /// </summary>
        private IntPtr WndProc(IntPtr hwnd, int msg, IntPtr wParam, IntPtr lParam,
             ref bool handled)
        {
            // Check for iDEX events
            if (msg == WM_DEVICEEVENT)
            {
                // One WM_DEVICEEVENT can report several things, so each condition is tested on its
                // own rather than as an else chain, but nothing more once the board is removed.
                if (S2226.TestDeviceRemoval(m_hdev) == 1)
                {
                    MessageBox.Show("2226 Removed");

                    // StopStream may throw once the device is gone, so its exception is swallowed;
                    // CloseBoard still runs, releasing the handle before the window is destroyed.
                    try { S2226.StopStream(m_hdev); } catch (Exception) { }
                    S2226.CloseBoard(m_hdev);

                    // Destroy Window
                    DestroyWindow(hwnd);
                    return IntPtr.Zero;
                }
                // A finished decode stops the stream and returns the controls to idle, the same
                // two steps that btnStopPlayBack_Click takes.
                if(S2226.TestDecodeDone(m_hdev) == 1)
                {
                    S2226.StopStream(m_hdev);
                    UpdateControlState(STATE_IDLE);
                }
            }
            else if (msg == WM_DEVICEERROR)
            {
                // Check for iDEX Errors
                MID2226_ERRORS error = (MID2226_ERRORS)(int)wParam;
                // Only the general error reads the registers; any other error code arrives and is
                // dropped without a message.
                if (error == MID2226_ERRORS.MID2226_ERROR_GENERAL)
                {
                    UInt16[] regs = new UInt16[6];
                    S2226.GetErrorRegisters(6, regs, m_hdev);

                    string error_string;
                    // The last two registers are printed only when either is nonzero: registers
                    // 1,2,3,4,0,0 give four values formatted as 0x0001 and so on, while
                    // 1,2,3,4,0,5 give all six.
                    if ((regs[4] == 0) && (regs[5] == 0))
                        error_string = string.Format("Error 0x{0:X4}, 0x{1:X4}, 0x{2:X4}, 0x{3:X4}\n", regs[0], regs[1], regs[2], regs[3]);
                    else
                        error_string = string.Format("Error 0x{0:X4}, 0x{1:X4}, 0x{2:X4}, 0x{3:X4}, 0x{4:X4}, 0x{5:X4}\n", regs[0], regs[1], regs[2], regs[3], regs[4], regs[5]);

                    MessageBox.Show(error_string);
                }
            }
            return IntPtr.Zero;
        }

        /// <summary>
        /// Runs once from the constructor: finds the boards, opens board 0, fills the lists and
        /// sliders, builds the 24-entry input table and starts the status timer. A failed
        /// enumeration or a failed open returns early and leaves everything after that point
        /// undone.
        /// </summary>
        private void setup()
        {
            int hr;
            int dev_cnt = -1;
            int dev_used = 0;

            // enumerate boards with nulled struct
            dev_cnt = 0;
            S2226_DEVICE_INFO[] board_info = new S2226_DEVICE_INFO[1];

            dev_cnt = 1;
            // The first call uses a one-element array only to learn the count: dev_cnt goes in as
            // 1 to match the array, and the value it comes back with sizes the array for the
            // second call.
            hr = S2226.Enumerate(ref dev_cnt, board_info);

            // A negative result or zero boards ends the program before any board is opened, so no
            // later handler runs against a device.
            if ((hr < 0) || (dev_cnt == 0))
            {
                MessageBox.Show("No Devices Found");
                Application.Current.Shutdown();
                return;
            }

            // The second enumeration fills one entry per board; the board list is filled only if
            // it returns zero, each item formatted as boardNum:serial.
            board_info = new S2226_DEVICE_INFO[dev_cnt];
            hr = S2226.Enumerate(ref dev_cnt, board_info);
            if (hr == 0)
            {
                for (dev_used = 0; dev_used < dev_cnt; dev_used++)
                {
                    cmbBoard.Items.Add(string.Format("{0}:{1}", board_info[dev_used].boardNum, board_info[dev_used].serialNumber.serial_number));
                }
            }
            cmbBoard.SelectedIndex = 0;
            


            try
            {
                m_devid = 0;
                // Board 0 is always opened first, whatever board the list shows. The selection
                // above has already opened it, so that handle is closed first.
                S2226.CloseBoard(m_hdev);
                m_hdev = S2226.OpenBoard(m_devid);
            }
            catch (System.Exception ex)
            {
                // An open failure only reports and returns, so the lists, sliders, input table and
                // timer below are never set up.
                MessageBox.Show(string.Format("The SDK failed to open with the following error:\n\n{0}", ex.ToString()));
                return;
            }

            // set to preview mode.
            S2226.SetOutput(1, m_hdev);


            // PlayBack Resolution
            cmbPlayBack.Items.Add("480i");
            cmbPlayBack.Items.Add("576i");
            cmbPlayBack.Items.Add("720p 50Hz");
            cmbPlayBack.Items.Add("720p 59.94Hz");
            cmbPlayBack.Items.Add("720p 60Hz");
            cmbPlayBack.Items.Add("1080i 50Hz");
            cmbPlayBack.Items.Add("1080i 59.94Hz");
            cmbPlayBack.Items.Add("1080i 60Hz");
            // The index of these eight entries is the decode type: btnStartPlayBack_Click casts
            // SelectedIndex straight to MID2226_DECODE_TYPE, and btnStartRec_Click picks indexes 0
            // to 7 by input, so the entries must not be reordered or have new ones inserted.
            cmbPlayBack.SelectedIndex = 0;

            // As with the playback list, the index of these four entries is cast to
            // MID2226_FIELDALG when a snapshot is saved, so their order carries meaning.
            cmbSnapshot.Items.Add("None");
            cmbSnapshot.Items.Add("Duplicate");
            cmbSnapshot.Items.Add("Merge");
            cmbSnapshot.Items.Add("Interpolate");
            cmbSnapshot.SelectedIndex = 0;

            // default locations for files
            tbRecordFileName.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\tmp.mpg";
            // All three paths start out equal, so the first recording finds the record and
            // playback names matching and picks the playback resolution from the current input.
            tbPlayBackFileName.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\tmp.mpg";
            tbMediaFileName.Text = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\tmp.mpg";

            // slider initialization
            sldBrightness.Minimum = 0.0f; sldBrightness.Maximum = 255.0f;
            // These ranges bound what the ValueChanged handlers send; their casts to int truncate,
            // so a hue slider at -3.7 sends -3 and one at 12.6 sends 12.
            sldHue.Minimum = -50.0f; sldHue.Maximum = 50.0f;
            sldSaturation.Minimum = 0.0f; sldSaturation.Maximum = 127.0f;
            sldContrast.Minimum = 8.0f; sldContrast.Maximum = 127.0f;
            sldBitrate.Minimum = 1000.0f; sldBitrate.Maximum = 17000.0f;
            // These overlay position maxima apply only until the first input change, when
            // cmbInput_SelectionChanged resets them for that input's format.
            sldOvlyX.Minimum = 0; sldOvlyX.Maximum = 670;
            sldOvlyY.Minimum = 0; sldOvlyY.Maximum = 430;
            sldBitmapX.Minimum = 0; sldBitmapX.Maximum = 670;
            sldBitmapY.Minimum = 0; sldBitmapY.Maximum = 430;
            // Defaults match the ones in btnDefaultLevels_Click, and they are set after the board
            // is opened, so if they raise ValueChanged the SetLevels and SetBitrate calls reach an
            // open handle.
            sldContrast.Value = 68.0f;
            sldSaturation.Value = 64.0f;
            sldBrightness.Value = 128.0f;
            sldHue.Value = 0.0f;
            sldOvlyX.Value = 10;
            sldOvlyY.Value = 30;
            sldBitmapX.Value = 100;
            sldBitmapY.Value = 100;
            sldBitrate.Value = 2500;

            // Shows the bitrate with the same unit text that sldBitrate_ValueChanged writes on
            // later changes; 2500 shows as 2500 kpps.
            lblBitrate.Content = string.Format("{0} kpps", sldBitrate.Value);

            // Starting checked pairs with cb2226TA being disabled below, the same pairing that
            // cb2226S_Click keeps.
            cb2226S.IsChecked = true;

            // Fills the table in a fixed order: each id equals its index, and the last entry lands
            // at 23, the final slot of the LOCAL_INPUTS array, so a new entry needs LOCAL_INPUTS
            // raised. The flags decide which checkbox shows an entry in populate_inputs, while
            // input, bPAL and bReducedClock are what selecting it sends to the device.
            int index = 0;
            app_inputs[index].desc = "Composite0(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_COMPOSITE_0;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "Composite0(PAL)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_COMPOSITE_0;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SVideo0(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SVIDEO_0;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SVideo0(pal)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SVIDEO_0;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "Composite1(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_COMPOSITE_1;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "Composite1(PAL)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_COMPOSITE_1;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SVideo1(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SVIDEO_1;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SVideo1(pal)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SVIDEO_1;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = true;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            // Colorbar entries are marked bTest and appear only while cbColorbars is checked,
            // whatever the other two checkboxes show.
            app_inputs[index].desc = "SD Colorbars(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SD_COLORBARS;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SD Colorbars(PAL)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SD_COLORBARS;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "720P Colorbars(60Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "720P Colorbars(59.94Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            app_inputs[index].bPAL = false;
            // The 59.94 variants differ from the 60 ones only by bReducedClock, which selecting
            // them passes to SetReducedClock.
            app_inputs[index].bReducedClock = true;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "720P Colorbars(50Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "1080I Colorbars(60Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "1080I Colorbars(59.94Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = true;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "1080I Colorbars(50Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = true;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = false;
            app_inputs[index].id = index;
            index++;
            // SDI entries, like the first two composite ones, are neither test nor adapter
            // entries, so they fall under the cb2226S rule in populate_inputs.
            app_inputs[index].desc = "SDI SD(NTSC)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_SD;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI SD(PAL)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_SD;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 720P(60Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 720P(59.94Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = true;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 720P(50Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 1080I(60Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 1080I(59.94Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL = false;
            app_inputs[index].bReducedClock = true;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;
            index++;
            app_inputs[index].desc = "SDI 1080I(50Hs)";
            app_inputs[index].input = MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL = true;
            app_inputs[index].bReducedClock = false;
            app_inputs[index].bTest = false;
            app_inputs[index].bAdapter = false;
            app_inputs[index].b2226S = true;
            app_inputs[index].id = index;

            // The table must be complete before populate_inputs runs, since it walks all
            // LOCAL_INPUTS slots.
            populate_inputs();
            // picPreview is a Windows Forms control, so its painting goes through its own Paint
            // event and not through WPF rendering.
            picPreview.Paint += new System.Windows.Forms.PaintEventHandler(picPreview_Paint);

            cmbInput.SelectedIndex = 0;
            cb2226TA.IsEnabled = false;
            // Set directly without UpdateControlState, so control enablement stays as the window
            // defines it at startup.
            m_state = STATE_IDLE;

            // set timer for status updates
            var timer = new DispatcherTimer();
            // The 900 ms tick both refreshes the status text and drives the blink, so a red label
            // flips its visibility once per tick.
            timer.Interval = TimeSpan.FromMilliseconds(900);
            timer.Tick += new System.EventHandler(OnTimerTick);

            timer.Start();

        }

        /// <summary>
        /// Polls the device status and picks the label from it: recording takes precedence over
        /// playing, and playing is split by m_state into decoding or streaming.
        /// </summary>
        private void OnTimerTick(object source, EventArgs e)
        {
            MID2226STATUS status;
            bool bBlink = false;
            int hr = S2226.GetStatus(out status,m_hdev);

            if (status.bIsRecording)
            {
                // iFileSize is shown as a plain number with the unit text, so 12 gives [12 Mb
                // recorded].
                lblStatus.Content = "Recording to file " + status.szFilePath + string.Format(" [{0} Mb recorded]", status.iFileSize);
                lblStatus.Foreground = System.Windows.Media.Brushes.DarkRed;
                bBlink = true;
            }
            else if (status.bIsPlaying)
            {
                // If the device reports playing while m_state is idle or record, neither branch
                // matches and the label keeps the text from the last tick.
                if (m_state == STATE_DECODE)
                {
                    lblStatus.Content = "Decoding";
                    lblStatus.Foreground = System.Windows.Media.Brushes.DarkRed;
                    bBlink = true;
                }
                else if (m_state == STATE_STREAMING)
                {
                    lblStatus.Content = "Streaming";
                    lblStatus.Foreground = System.Windows.Media.Brushes.DarkRed;
                    bBlink = true;
                }
            }
            else
            {
                lblStatus.Content = "Stopped";
                lblStatus.Foreground = System.Windows.Media.Brushes.Black;
                bBlink = false;
                // Forcing visibility here keeps the label from staying hidden when a blinking mode
                // ends on a hidden tick.
                lblStatus.Visibility = Visibility.Visible;
            }

            // blink red status regions
            if (bBlink == true)
            {
                // Toggling on each tick shows the label every other tick, a full cycle of about
                // 1.8 seconds at 900 ms.
                if (lblStatus.IsVisible)
                {
                    lblStatus.Visibility = Visibility.Hidden;
                }
                else
                {
                    lblStatus.Visibility = Visibility.Visible;
                }
            }
        }

        /// <summary>
        /// Returns true for version 6.1 and above: 6.0 gives false, while 6.1 and 10.0 give true.
        /// btnLaunch_Click and the decoded preview choice depend on it.
        /// </summary>
        private bool IsWindows7()
        {
            // architecture independent (OperatingSystem excludes 7 if X64 is not set
            // in manifest). Not sure if this will work on later operating systems
            // or Server 2008R2
            OperatingSystem os = Environment.OSVersion;

            if ((os.Version.Major > 6) ||
                ((os.Version.Major == 6) && (os.Version.Minor >= 1)))
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Folds a nullable checkbox state or dialog result into a bool, with null counting as
        /// false.
        /// </summary>
        public bool evalNullableBool(bool? value)
        {
            if ((value.HasValue) && (value.Value == true))
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Idle enables every control listed; the other modes only disable a subset, so moving
        /// between two non-idle modes without passing through idle keeps whatever the first one
        /// disabled. The stop button of the running mode stays enabled, and m_state is stored last
        /// for the timer, the input handler and the move handler to read.
        /// </summary>
        private void UpdateControlState(int state)
        {
            if (state == STATE_IDLE)
            {
                cmbPlayBack.IsEnabled = true;
                tbPlayBackFileName.IsEnabled = true;
                btnSelectPlayBackFile.IsEnabled = true;
                grpInput.IsEnabled = true;
                grpRecord.IsEnabled = true;
                grpPlayBack.IsEnabled = true;
                grpStreaming.IsEnabled = true;
                grpOverlay.IsEnabled = true;
                btnStartRec.IsEnabled = true;
                btnStopRec.IsEnabled = true;
                btnStartPlayBack.IsEnabled = true;
                btnStopPlayBack.IsEnabled = true;
                sldBitrate.IsEnabled = true;
                cmbInput.IsEnabled = true;
                btnStartStream.IsEnabled = true;
                btnStopStream.IsEnabled = true;
                btnUpdate.IsEnabled = true;
                // ipAddress exposes Enabled, not IsEnabled like the WPF controls.
                ipAddress.Enabled = true;
                txtPort.IsEnabled = true;
                cmbPreview.IsEnabled = true;

            }
            else if (state == STATE_RECORD)
            {
                // Recording locks the input, playback and streaming groups, the bitrate and the
                // preview choice, while the record stop button and the overlays stay usable.
                grpInput.IsEnabled = false;
                btnStartRec.IsEnabled = false;
                grpStreaming.IsEnabled = false;
                sldBitrate.IsEnabled = false;
                grpPlayBack.IsEnabled = false;
                cmbPreview.IsEnabled = false;
            }
            else if (state == STATE_DECODE)
            {
                // Decoding locks the playback settings and the input, record, streaming and
                // overlay groups, but leaves btnStopPlayBack enabled.
                cmbPlayBack.IsEnabled = false;
                btnSelectPlayBackFile.IsEnabled = false;
                tbPlayBackFileName.IsEnabled = false;
                grpInput.IsEnabled = false;
                btnStartPlayBack.IsEnabled = false;
                grpRecord.IsEnabled = false;
                grpStreaming.IsEnabled = false;
                grpOverlay.IsEnabled = false;
                sldBitrate.IsEnabled = false;
            }
            else if (state == STATE_STREAMING)
            {
                // Streaming locks the input, record and playback groups, the address, port and
                // bitrate, while overlays and the stream stop button stay usable.
                grpInput.IsEnabled = false;
                grpRecord.IsEnabled = false;
                btnStartStream.IsEnabled = false;
                grpPlayBack.IsEnabled = false;
                ipAddress.Enabled = false;
                txtPort.IsEnabled = false;
                sldBitrate.IsEnabled = false;
            }

            m_state = state;
        }

        /// <summary>
        /// Rebuilds the input list from app_inputs under the three checkboxes and keeps the
        /// previous selection by its description when it is still listed. For example, with cb2226S
        /// checked and the other two unchecked, only the composite 0 and SDI entries are listed,
        /// ten in all.
        /// </summary>
        private void populate_inputs()
        {
            int i;
            int add_index = -1;
            int index = cmbInput.SelectedIndex;
            // The text is captured before Clear, since clearing drops the selection that the text
            // comes from.
            string curText = cmbInput.Text;
            int new_selection = -1;

            cmbInput.Items.Clear();
            for (i = 0; i < LOCAL_INPUTS; i++)
            {
                // bTest is tested before bAdapter, so an entry marked with both would follow only
                // the colorbars checkbox.
                if (app_inputs[i].bTest)
                {
                    if (evalNullableBool(cbColorbars.IsChecked) == true)
                    {
                        add_index = cmbInput.Items.Add(app_inputs[i].desc);
                        if (curText.Equals(app_inputs[i].desc))
                        {
                            new_selection = add_index;
                        }
                    }
                }
                else if (app_inputs[i].bAdapter)
                {
                    if (evalNullableBool(cb2226TA.IsChecked) == true)
                    {
                        add_index = cmbInput.Items.Add(app_inputs[i].desc);
                        if (curText.Equals(app_inputs[i].desc))
                        {
                            new_selection = add_index;
                        }
                    }
                }
                else
                {
                    // Other entries show whenever cb2226S is unchecked; while it is checked, only
                    // those marked b2226S remain.
                    if ((evalNullableBool(cb2226S.IsChecked) == false) || ((app_inputs[i].b2226S == true) && (evalNullableBool(cb2226S.IsChecked) == true)))
                    {
                        add_index = cmbInput.Items.Add(app_inputs[i].desc);
                        if (curText.Equals(app_inputs[i].desc))
                        {
                            new_selection = add_index;
                        }
                    }
                }
            }

            if (new_selection >= 0)
            {
                cmbInput.SelectedIndex = new_selection;
            }
            else
            {
                // When the old text is no longer listed, the first entry is selected instead.
                cmbInput.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Stops any stream before closing the board; a StopStream exception is shown but does not
        /// keep CloseBoard from running.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try { S2226.StopStream(m_hdev); }
            catch (System.Exception ex) { MessageBox.Show(ex.ToString()); }
            S2226.CloseBoard(m_hdev);
        }

        /// <summary>
        /// CheckFileExists is off so a new file name can be typed; the choice only updates the text
        /// box, and a cancelled dialog changes nothing.
        /// </summary>
        private void btnSelectRecordFile_Click(object sender, RoutedEventArgs e)
        {
            // Create OpenFileDialog
            OpenFileDialog dlg = new OpenFileDialog();

            // Set filter for file extension and default file extension
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            dlg.FileName = "tmp";
            dlg.DefaultExt = ".mpg";
            dlg.Filter = "MPEG files (.mpg)|*.mpg";
            dlg.CheckFileExists = false;

            // Show open file dialog box
            bool? result = dlg.ShowDialog();
            // Process open file dialog box results 
            if ((evalNullableBool(result) == true))
            {
                // Open document
                tbRecordFileName.Text = dlg.FileName;
            }
        }

        /// <summary>
        /// Confirms an overwrite, checks that the file can be opened for writing, then starts
        /// recording with or without preview depending on the preview choice. Failures show a
        /// message chosen by the return code and hide the preview.
        /// </summary>
        private void btnStartRec_Click(object sender, RoutedEventArgs e)
        {
            int hr;

            // check if file exists. if it does double check with user
            if (File.Exists(tbRecordFileName.Text))
            {
                MessageBoxResult result = MessageBox.Show("File already exists, replace file?", "Overwrite", MessageBoxButton.YesNo);
                if (result == MessageBoxResult.Yes)
                {
                    // verify permissions
                    try
                    {
                        // The write-open is only a test: the stream is closed at once, and any
                        // exception, such as a lock or a permission error, ends the click with a
                        // message.
                        FileStream fs = File.OpenWrite(tbRecordFileName.Text);
                        fs.Close();
                    }
                    catch
                    {
                        MessageBox.Show("File open in another program.  Close file and try again");
                        return;
                    }
                }
                else
                {
                    return;
                }
            }

            // The text None records without a preview; any other preview text shows picPreview and
            // passes its window handle.
            if (cmbPreview.Text == "None")
            {
                hr = S2226.StartRecord(tbRecordFileName.Text, m_hdev);
            }
            else
            {
                // get picBox handle
                IntPtr picWin = picPreview.Handle;
                picPreview.Show();

                hr = S2226.StartPreviewAndRecord(picWin, tbRecordFileName.Text, m_hdev);
            }
            // A nonzero hr means no recording started; -1, -12 and -13 have their own messages,
            // and any other code is appended to the general one.
            if (hr != 0)
            {
                if (hr == -1)
                {
                    MessageBox.Show("could not start 2226. make sure no other programs accessing device");
                }
                else if (hr == -12)
                {
                    MessageBox.Show("Failed to start.  If using RAW preview, make sure driver is up to date.");
                }
                else if (hr == -13)
                {
                    MessageBox.Show("Raw preview not available with scaled output setting. Turn off scaled output");
                }
                else
                {
                    MessageBox.Show("Failed to start. Make sure selected input is connected and turned on "+hr.ToString());
                }

                // in the event of a failure hide the window
                picPreview.Hide();
                return;
            }
            // for cross reference convenience automatically set playback file name to
            // the same.  Also for 480i and 720p50 and 1080i50 the defaults don't
            // match so use default settings here as well
            if (string.Compare(tbRecordFileName.Text, tbPlayBackFileName.Text) == 0)
            {
                // The comparison above is case-sensitive. The input groups here match those in
                // cmbInput_SelectionChanged: SD inputs pick index 0 or 1, 720p inputs 2 to 4, and
                // 1080i inputs 5 to 7. For example, SDI 720P at 59.94 is NTSC with reduced clock,
                // so index 3, 720p 59.94Hz, is chosen.
                if ((m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_0) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_1) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_0) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_1) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SD_COLORBARS) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SDI_SD))
                {
                    if (m_vidsys == MID2226_VIDSYS.MID2226_VIDSYS_PAL)
                    {
                        cmbPlayBack.SelectedIndex = 1;
                    }
                    else
                    {
                        cmbPlayBack.SelectedIndex = 0;
                    }
                }
                if ((m_input == MID2226_INPUT.MID2226_INPUT_720P_COLORBARS) ||
                    (m_input == MID2226_INPUT.MID2226_INPUT_SDI_720P))
                {
                    if (m_vidsys == MID2226_VIDSYS.MID2226_VIDSYS_PAL)
                    {
                        cmbPlayBack.SelectedIndex = 2;
                    }
                    else
                    {
                        if (m_bReducedClock == true)
                        {
                            cmbPlayBack.SelectedIndex = 3;
                        }
                        else
                        {
                            cmbPlayBack.SelectedIndex = 4;
                        }
                    }
                }
                if ((m_input == MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS) ||
                    (m_input == MID2226_INPUT.MID2226_INPUT_SDI_1080I))
                {
                    if (m_vidsys == MID2226_VIDSYS.MID2226_VIDSYS_PAL)
                    {
                        cmbPlayBack.SelectedIndex = 5;
                    }
                    else
                    {
                        if (m_bReducedClock == true)
                        {
                            cmbPlayBack.SelectedIndex = 6;
                        }
                        else
                        {
                            cmbPlayBack.SelectedIndex = 7;
                        }
                    }
                }
            }

            // The mode switches only after a successful start, so every failure above leaves
            // m_state unchanged.
            UpdateControlState(STATE_RECORD);
        }

        /// <summary>
        /// Stops whatever stream runs on the handle, hides the preview and returns the controls to
        /// idle.
        /// </summary>
        private void btnStopRec_Click(object sender, RoutedEventArgs e)
        {
            // stop capture
            S2226.StopStream(m_hdev);

            // hide video seems to lock or slow down usb communication if not done
            picPreview.Hide();
            UpdateControlState(STATE_IDLE);
        }


        /// <summary>
        /// The port text goes through Convert.ToInt32, so non-numeric text throws before
        /// UDPModule.open is reached; a nonzero result shows a message and leaves m_state
        /// unchanged.
        /// </summary>
        private void btnStartStream_Click(object sender, RoutedEventArgs e)
        {
            int hr = UDPModule.open(ipAddress.Text, Convert.ToInt32(txtPort.Text),m_hdev);

            if (hr != 0)
            {
                if (hr == -1)
                {
                    MessageBox.Show("could not start 2226. make sure no other programs accessing device");
                }
                else
                {
                    MessageBox.Show("Failed to start. Make sure selected input is connected and turned on");
                }
                return;
            }
            
            UpdateControlState(STATE_STREAMING);

        }


        /// <summary>
        /// Unlike the other stop buttons, this one closes through UDPModule and not StopStream,
        /// then returns the controls to idle.
        /// </summary>
        private void btnStopStream_Click(object sender, RoutedEventArgs e)
        {
            UDPModule.close();

            UpdateControlState(STATE_IDLE);
        }

        /// <summary>
        /// Resets the four sliders to the defaults set in setup and sends each level explicitly, so
        /// the board gets them even when a slider already held its default and raised no change.
        /// </summary>
        private void btnDefaultLevels_Click(object sender, RoutedEventArgs e)
        {
            sldContrast.Value = 68.0f;
            sldSaturation.Value = 64.0f;
            sldBrightness.Value = 128.0f;
            sldHue.Value = 0.0f;
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_BRIGHTNESS, (int)sldBrightness.Value,m_hdev);
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_CONTRAST, (int)sldContrast.Value,m_hdev);
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_HUE, (int)sldHue.Value,m_hdev);
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_SATURATION, (int)sldSaturation.Value,m_hdev);
        }

        /// <summary>
        /// Each level handler sends the slider value truncated to int on every change, so hue 12.6
        /// sends 12, and a drag sends each intermediate value.
        /// </summary>
        private void sldHue_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_HUE, (int)sldHue.Value,m_hdev);
        }

        private void sldSaturation_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_SATURATION, (int)sldSaturation.Value,m_hdev);
        }

        private void sldContrast_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_CONTRAST, (int)sldContrast.Value,m_hdev);
        }

        private void sldBrightness_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_BRIGHTNESS, (int)sldBrightness.Value,m_hdev);
        }

        /// <summary>
        /// The slider minimum of 1000 keeps the uint cast away from negative values; the label
        /// shows the same truncated value that is sent.
        /// </summary>
        private void sldBitrate_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            S2226.SetBitrate((uint)sldBitrate.Value,m_hdev);
            lblBitrate.Content = string.Format("{0} kpps", (int)sldBitrate.Value);
        }

        /// <summary>
        /// cb2226S and cb2226TA lock each other: after the input list is rebuilt, checking one
        /// disables the other and unchecking it enables the other again.
        /// </summary>
        private void cb2226S_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
            if (evalNullableBool(cb2226S.IsChecked) == true)
            {
                cb2226TA.IsEnabled = false;
            }
            else
            {
                cb2226TA.IsEnabled = true;
            }
        }

        private void cb2226TA_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
            if (evalNullableBool(cb2226TA.IsChecked) == true)
            {
                cb2226S.IsEnabled = false;
            }
            else
            {
                cb2226S.IsEnabled = true;
            }
        }

        /// <summary>
        /// Only rebuilds the list; colorbar entries appear or vanish, and the selection falls back
        /// to the first entry if its own entry is gone.
        /// </summary>
        private void cbColorbars_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
        }

        /// <summary>
        /// Finds the selected text in app_inputs, stores its input, video system and reduced clock
        /// in the fields that btnStartRec_Click reads, sends them to the board, and sets the
        /// overlay slider limits for that format. Each SDK failure is reported on its own and does
        /// not stop the later steps.
        /// </summary>
        private void cmbInput_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            int hr;
            input_type next_input = app_inputs[0];
            bool valid_input = false;
            int i;

            // Covers the moments when the list is empty or has no text, such as while
            // populate_inputs rebuilds it.
            if ((cmbInput.Text == "") ||
                (cmbInput.Items.Count == 0))
            {
                return;
            }
            // Matching uses the exact description text; next_input starts as entry 0 only as a
            // placeholder, and valid_input records whether a match was found.
            string strSelection = cmbInput.Items[cmbInput.SelectedIndex].ToString();
            for (i = 0; i < LOCAL_INPUTS; i++)
            {
                if (strSelection.Equals(app_inputs[i].desc))
                {
                    next_input = app_inputs[i];
                    valid_input = true;
                    break;
                }
            }

            if (valid_input == false)
            {
                MessageBox.Show("Invalid Source Selection");
                return;
            }
            m_input = next_input.input;
            if (next_input.bPAL)
            {
                m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL;
            }
            else
            {
                m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_NTSC;
            }
            // m_vidsys and m_bReducedClock are read again by btnStartRec_Click to pick the
            // playback resolution.
            m_bReducedClock = next_input.bReducedClock;

            // applies to next capture only, does not change current output of the device
            hr = S2226.SetVidSys(m_vidsys,m_hdev);
            if (hr < 0)
            {
                MessageBox.Show("ERROR: Failed to set video system");
            }
            hr = S2226.SetReducedClock(m_bReducedClock,m_hdev);
            if (hr < 0)
            {
                MessageBox.Show("ERROR: Failed to set reduced clock");
            }

            // apply input change
            if (m_state == STATE_IDLE)
            {
                // The device must be capturing in order for the system to detect current video standard
                hr = S2226.SetInput(m_input, true,m_hdev);
            }
            else
            {
                // Outside idle the flag is false, so changing the source while recording, decoding
                // or streaming passes the other setting to SetInput.
                hr = S2226.SetInput(m_input, false,m_hdev);
            }
            if (hr < 0)
            {
                MessageBox.Show("Error: Failed to change input");
            }
            
            // max limit on up/down sliders for entering text-based overlays and graphical overlays
            // depends on clocking frequency and composite or component input
            if ((m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_0) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_1) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_0) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_1) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SD_COLORBARS) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SDI_SD))

            {
                // Example: Composite1(PAL) sets X to 670 and Y to 551, and its NTSC entry gives
                // 455. When a maximum drops below a slider's current value, WPF coerces the value
                // down to the new maximum.
                sldOvlyX.Maximum = 670;
                sldBitmapX.Maximum = 670;
                if (m_vidsys == MID2226_VIDSYS.MID2226_VIDSYS_PAL)
                {
                    sldOvlyY.Maximum = 551;
                    sldBitmapY.Maximum = 551;
                }
                else
                {
                    sldOvlyY.Maximum = 455;
                    sldBitmapY.Maximum = 455;
                }
            }
            else if ((m_input == MID2226_INPUT.MID2226_INPUT_720P_COLORBARS) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SDI_720P))
            {
                // 720p inputs ignore PAL or NTSC for these limits; 50 Hz and 60 Hz both get 1230
                // by 695.
                sldOvlyY.Maximum = 695;
                sldBitmapY.Maximum = 695;
                sldOvlyX.Maximum = 1230;
                sldBitmapX.Maximum = 1230;
            }
            else if ((m_input == MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS) ||
                (m_input == MID2226_INPUT.MID2226_INPUT_SDI_1080I))
            {
                sldOvlyX.Maximum = 1870;
                sldBitmapX.Maximum = 1870;
                sldOvlyY.Maximum = 1055;
                sldBitmapY.Maximum = 1055;
            }
        }

        /// <summary>
        /// Edits overlay slot 0, the logo bitmap, and slot 1, the text, from their checkboxes, and
        /// an unchecked box deletes its slot. One UpdateOverlay call at the end then applies both,
        /// and both edits use the same region mask.
        /// </summary>
        private void btnUpdate_Click(object sender, RoutedEventArgs e)
        {
            // Update Overlays
            int regionmask = 7;

            // BITMAP
            if (evalNullableBool(cbLogo.IsChecked) == true)
            {
                string strFile;

                // The image effect applied to STILL overlays is opposite that of motion. That is its the inverse.
                // e.g. the menu effect overlay is called MID2226_IMAGE_EFFECT_BOTTOM because it shows the image
                // on the top but moves it to the bottom. Here we're doing the opposite effect for static images
                strFile = "Logo.bmp";

                // Note when specify index the list is only edited not the actual video output
                S2226.OverlayImageIdx(0, (int)sldBitmapX.Value, (int)sldBitmapY.Value, strFile, regionmask,m_hdev);
            }
            else
            {
                // will reset all edits and make consistent with actual video
                S2226.OverlayDel(0,m_hdev);
            }
            // TEXT
            if (evalNullableBool(cbTextOvly.IsChecked) == true)
            {
                // Every field of the struct is assigned before it is passed by ref, as C# requires
                // for a local struct.
                OVERLAY_TEXT_T text_ovly;
                string path;

                if (evalNullableBool(cbTransparent.IsChecked) == true)
                {
                    text_ovly.backcolor = 0;
                    text_ovly.txtcolor = 0x040404;
                }
                else
                {
                    text_ovly.backcolor = 0x000001;
                    text_ovly.txtcolor = 0xFFFFFF;
                }
                text_ovly.fontsize = 30;
                text_ovly.reserved = 0.ToString();
                text_ovly.text = txtOverlay.Text;
                // The font path is built from windir, so C:\Windows gives
                // C:\Windows\fonts\arial.ttf.
                path = Environment.GetEnvironmentVariable("windir");
                text_ovly.fontfile = path + "\\fonts\\arial.ttf";

                // X and Y are truncated slider values, capped by the maxima that
                // cmbInput_SelectionChanged set for the current input.
                S2226.OverlayTextIdx(1, (int)sldOvlyX.Value, (int)sldOvlyY.Value, ref text_ovly,regionmask,m_hdev);
            }
            else
            {
                S2226.OverlayDel(1,m_hdev);
            }

            // updates the actual picture encode/preview to match the list
            S2226.UpdateOverlay(m_hdev);
        }

        private void picPreview_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            // the system automatically draws the preview image in a windows overlay surface in
            // certain cases (specifically if ddraw is present but direct2D is not). A nice way
            // of doing this is to have a control that paints and pass the paint event calls to the
            // 2226 SDK so that the SDK can request the window to repaint and it will. This happens
            // perhaps when the overlays have been cut off. Calling this function when not needed
            // is harmless, but it will restore the surface when needed.
            Graphics g = picPreview.CreateGraphics();
            // The HDC must be released before the Graphics object is disposed; each paint creates
            // and frees its own.
            IntPtr hdc = g.GetHdc();
            S2226.Repaint(ref hdc,m_hdev);
            g.ReleaseHdc();
            g.Dispose();
        }

        /// <summary>
        /// The playback list index is cast straight to the decode type, so the list order decides
        /// what StartDecode is asked to decode. On any nonzero result the controls are set back to
        /// idle.
        /// </summary>
        private void btnStartPlayBack_Click(object sender, RoutedEventArgs e)
        {
            int hr;
            MID2226_DECODE_TYPE type = (MID2226_DECODE_TYPE)cmbPlayBack.SelectedIndex;

            // select the resolution the playback file was encoded in
            hr = S2226.StartDecode(tbPlayBackFileName.Text, type, m_hdev);
            if (hr != 0)
            {
                MessageBox.Show("could not start 2226. make sure no other programs accessing device");
                UpdateControlState(STATE_IDLE);
                return;
            }
                 
            UpdateControlState(STATE_DECODE);
        }

        /// <summary>
        /// Uses the same StopStream as stopping a recording; the decode-done message in WndProc
        /// takes the same steps when a file finishes on its own.
        /// </summary>
        private void btnStopPlayBack_Click(object sender, RoutedEventArgs e)
        {
            // stop encoder,decoder, and proxy
            S2226.StopStream(m_hdev);

            UpdateControlState(STATE_IDLE);
        }

        /// <summary>
        /// Same dialog settings as the record file chooser; only tbPlayBackFileName changes, and a
        /// cancelled dialog leaves it alone.
        /// </summary>
        private void btnSelectPlayBackFile_Click(object sender, RoutedEventArgs e)
        {
            // Create OpenFileDialog
            OpenFileDialog dlg = new OpenFileDialog();

            // Set filter for file extension and default file extension
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            dlg.FileName = "tmp";
            dlg.DefaultExt = ".mpg";
            dlg.Filter = "MPEG files (.mpg)|*.mpg";
            dlg.CheckFileExists = false;

            // Show open file dialog box
            bool? result = dlg.ShowDialog();

            // Process open file dialog box results 
            if (evalNullableBool(result) == true)
            {
                // Open document 
                tbPlayBackFileName.Text = dlg.FileName;
            }
        }

        /// <summary>
        /// Sets the field method from the snapshot list index before saving, so the chosen method
        /// applies to this snapshot; a cancelled dialog saves nothing.
        /// </summary>
        private void btnSnapshot_Click(object sender, RoutedEventArgs e)
        {
            // Create SaveFileDialog
            SaveFileDialog dlg = new SaveFileDialog();

            // Set filter for file extension and default file extension
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            dlg.Filter = "(*.*) |*.*||";

            // Show save file dialog box
            bool? result = dlg.ShowDialog();
            if (evalNullableBool(result) == true)
            {
                // snapshot current live video to *.bmp
                S2226.SetMergeMethod((MID2226_FIELDALG)cmbSnapshot.SelectedIndex, 0,m_hdev);
                S2226.SnapshotToFile(dlg.FileName, 3, 0, 0, 100,0,m_hdev);
            }
        }

        /// <summary>
        /// Gathers firmware, SDK and serial values for the About box; a nonzero GetSN result shows
        /// unknown for the serial number.
        /// </summary>
        private void btnAbout_Click(object sender, RoutedEventArgs e)
        {
            AboutBox1 aboutBox = new AboutBox1();
            uint fpga_vers, usb_vers, dll_vers, board_id;
            SN2226 serial_number;
            int ret;

            uint[] sdk_vers = new uint[3];
            S2226.GetFirmwareVersions(out fpga_vers, out usb_vers, out dll_vers, out board_id,m_hdev);
            S2226.GetSDKVersions(3, sdk_vers,m_hdev);
            ret = S2226.GetSN(out serial_number,m_hdev);
            if (ret == 0)
            {
                aboutBox.SerialNumber = serial_number.serial_number.ToString();
            }
            else
            {
                aboutBox.SerialNumber = string.Format("unknown");
            }
            // Firmware values print as lowercase hex, so 4096 gives 0x1000.
            aboutBox.FPGAFirmware = string.Format("0x{0:x}", fpga_vers);
            aboutBox.CpuFirmware = string.Format("0x{0:x}", dll_vers);
            aboutBox.UsbFirmware = string.Format("0x{0:x}", usb_vers);
            aboutBox.BoardID = string.Format("0x{0:x}", board_id);
            // Each SDK version packs four bytes with the high byte first, so 0x01020304 gives
            // 1.2.3.4.
            aboutBox.DriverVersion = string.Format("{0}.{1}.{2}.{3}", (sdk_vers[0] >> 24) & 0xFF, (sdk_vers[0] >> 16) & 0xFF, (sdk_vers[0] >> 8) & 0xFF, (sdk_vers[0] & 0xFF));
            aboutBox.ProxyVersion = string.Format("{0}.{1}.{2}.{3}", (sdk_vers[1] >> 24) & 0xFF, (sdk_vers[1] >> 16) & 0xFF, (sdk_vers[1] >> 8) & 0xFF, (sdk_vers[1] & 0xFF));
            aboutBox.DllVersion = string.Format("{0}.{1}.{2}.{3}", (sdk_vers[2] >> 24) & 0xFF, (sdk_vers[2] >> 16) & 0xFF, (sdk_vers[2] >> 8) & 0xFF, (sdk_vers[2] & 0xFF));

            aboutBox.ShowDialog();
        }

        private void btnExit_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void btnSelectMedia_Click(object sender, RoutedEventArgs e)
        {
            // Create OpenFileDialog
            OpenFileDialog dlg = new OpenFileDialog();

            // Set filter for file extension and default file extension
            dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            dlg.FileName = "tmp";
            dlg.DefaultExt = ".mpg";
            dlg.Filter = "MPEG files (.mpg)|*.mpg";
            dlg.CheckFileExists = true;

            // Show open file dialog box
            bool? result = dlg.ShowDialog();

            // Process open file dialog box results 
            if (evalNullableBool(result) == true)
            {
                // Open document 
                tbMediaFileName.Text = dlg.FileName;
            }
        }

        /// <summary>
        /// On 6.1 or later the media file is handed to the shell to open with its associated
        /// program; otherwise a fixed VLC path is tried, and if that file is absent only a message
        /// is shown.
        /// </summary>
        private void btnLaunch_Click(object sender, RoutedEventArgs e)
        {
            if (IsWindows7())
            {
                Process.Start(tbMediaFileName.Text,"");
            }
            else if (File.Exists("C:\\Program Files\\VideoLan\\VLC\\vlc.exe"))
            {
                Process.Start("C:\\Program Files\\VideoLan\\VLC\\vlc.exe",tbMediaFileName.Text);
            }
            else
            {
                MessageBox.Show("WMP does not support H264 by default on Windows older than Win7. Install VideoLan or other player.");
            }
        }

        /// <summary>
        /// The dialog works on the same board handle and is modal to this window.
        /// </summary>
        private void btnAudioSettings_Click(object sender, RoutedEventArgs e)
        {
            AudioSettings dlg = new AudioSettings();
            dlg.m_hdev = m_hdev;
            dlg.Owner = this;
            dlg.ShowDialog();
        }

        /// <summary>
        /// Runs only while a mode is active with a preview chosen, and clamps each axis to the
        /// display holding most of the window. On a display 0 to 1920 wide with an 800-wide window,
        /// max_x is 1120, so Left 1500 becomes 1120 and a message follows.
        /// </summary>
        private void Window_LocationChanged(object sender, EventArgs e)
        {
            // prevent window from being moved off-screen while preview is active
            // otherwise performance/stability implications
            if ((m_state != STATE_IDLE) && (cmbPreview.Text != "None"))
            {
                Rectangle screen;
                int max_x = 0;
                int max_y = 0;

                screen = Rectangle.FromLTRB((int)this.Left, (int)this.Top, (int)this.Left + (int)this.Width, (int)this.Top + (int)this.Height);
                screen = System.Windows.Forms.Screen.GetBounds(screen);
                max_x = screen.Right - (int)this.Width;
                max_y = screen.Bottom - (int)this.Height;

                if ((this.Top > max_y) || (this.Top < screen.Top) ||
                    (this.Left > max_x) || (this.Left < screen.Left))
                {
                    // out of bounds reset
                    if (this.Top > max_y)
                    {
                        this.Top = max_y;
                    }
                    else if (this.Top < screen.Top)
                    {
                        this.Top = screen.Top;
                    }
                    if (this.Left > max_x)
                    {
                        this.Left = max_x;
                    }
                    else if (this.Left < screen.Left)
                    {
                        this.Left = screen.Left;
                    }
                    MessageBox.Show("Window cannot be moved off screen while preview is running.");
                }
            }
        }

        /// <summary>
        /// Closes the current handle and opens the board at the list index, which follows
        /// enumeration order; it also runs at startup when setup selects entry 0.
        /// </summary>
        private void cmbBoard_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            S2226.CloseBoard(m_hdev);
            m_hdev = S2226.OpenBoard(cmbBoard.SelectedIndex);
        }

        /// <summary>
        /// Sends 1 while checked and 0 otherwise; setup already sent 1 at startup, whatever the
        /// checkbox shows.
        /// </summary>
        private void chkSCO_Click(object sender, RoutedEventArgs e)
        {
            int enable = 0;
            if (evalNullableBool(chkSCO.IsChecked) == true)
            {
                enable = 1;
            }
            S2226.SetOutput(enable, m_hdev);
        }

        /// <summary>
        /// For Raw, a result of -11 means the firmware lacks that preview, and Decoded is refused
        /// below version 6.1. Any other item text makes no SDK call, and btnStartRec_Click treats
        /// the text None as recording without a preview.
        /// </summary>
        private void cmbPreview_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            int hr;
            // Items are cast to ComboBoxItem, so the list must hold ComboBoxItem objects and not
            // plain strings.
            ComboBoxItem cbi = (ComboBoxItem)cmbPreview.Items[cmbPreview.SelectedIndex];
            string type = cbi.Content.ToString();
            if (type == "Raw")
            {
                hr = S2226.SetPreviewType(MID2226_PREVIEWTYPE.MID2226_PREVIEWTYPE_RAW, m_hdev);
                if (hr == -11)
                {
                    MessageBox.Show("Firmware version does not support RAW preview.  Upgrade firmware for RAW preview support.");
                    return;
                }
            }
            else if(type =="Decoded")
            {
                if(!IsWindows7())
                {
                    MessageBox.Show("Decoded Preview only available on Windows 7");
                    return;
                }
                MessageBox.Show("Decoded Video Preview requires a fast CPU to decode the H264 stream");
                S2226.SetPreviewType(MID2226_PREVIEWTYPE.MID2226_PREVIEWTYPE_DECODED, m_hdev);
            }
        }

        /// <summary>
        /// Starts a preview alone into picPreview, without recording, and leaves m_state unchanged.
        /// </summary>
        private void button1_Click(object sender, RoutedEventArgs e)
        {
            S2226.StartPreview(picPreview.Handle, m_hdev);
        }

        /// <summary>
        /// Takes a raw snapshot into a 2,000,000-byte buffer and shows the returned count and the
        /// first 3000 bytes as hex in 20 rows of 150. It then does the same after copying each
        /// plane, from image.f0 and image.f1, into that buffer.
        /// </summary>
        private void button2_Click(object sender, RoutedEventArgs e)
        {
            byte[] image_data = new byte[2000000];
            string strBytes = "";

            int bytes_ret;
            image_raw_t image;
            bytes_ret = S2226.SnapshotRaw(image_data, 2000000, out image, 10, 1, m_hdev);
            strBytes = strBytes + bytes_ret.ToString() + "\n";
            // i steps by row start and j across the row, so i+j runs from 0 to 2999; the byte
            // format has no padding, so 5 shows as 5 and 171 as ab.
            for (int i = 0; i < 3000; i += 150)
            {
                for (int j = 0; j < 150; j++)
                {
                    if ((i + j) > 2999)
                    {
                        break;
                    }
                    strBytes += string.Format("{0:x} ", image_data[i + j]);
                }
                strBytes += "\n";
            }
            MessageBox.Show(strBytes);


            // Marshal.Copy below throws if either size exceeds the 2,000,000-byte buffer, and a
            // plane shorter than 3000 bytes leaves earlier bytes in the tail of its dump.
            MessageBox.Show("size0: " + image.size0.ToString() + " size1: " + image.size1.ToString());

            // test copy marshalling
            System.Runtime.InteropServices.Marshal.Copy(image.f0, image_data, 0, image.size0);
            strBytes = "";
            for (int i = 0; i < 3000; i += 150)
            {
                for (int j = 0; j < 150; j++)
                {
                    if ((i + j) > 2999)
                    {
                        break;
                    }
                    strBytes += string.Format("{0:x} ", image_data[i + j]);
                }
                strBytes += "\n";
            }
            MessageBox.Show(strBytes);

            // The second plane overwrites the same buffer from offset 0.
            System.Runtime.InteropServices.Marshal.Copy(image.f1, image_data, 0, image.size1);
            strBytes = "";
            for (int i = 0; i < 3000; i += 150)
            {
                for (int j = 0; j < 150; j++)
                {
                    if ((i + j) > 2999)
                    {
                        break;
                    }
                    strBytes += string.Format("{0:x} ", image_data[i + j]);
                }
                strBytes += "\n";
            }
            MessageBox.Show(strBytes);
        }

    }
}
