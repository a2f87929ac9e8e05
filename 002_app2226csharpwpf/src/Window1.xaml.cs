/*
 * Runs a capture-board control window on top of the Sensoray.S2226 SDK. setup() enumerates and
 * opens a board, fills the table of selectable sources and starts a status timer, and
 * OnSourceInitialized then registers the window's native handle for device notifications that
 * WndProc handles. Each SDK call goes through the shared handle m_hdev. Picking an input sets the
 * video system, clock, input, overlay ranges and raw frame size, and stores that size in
 * G_width/G_height. After Start, the static callback cb copies each raw frame, converts it to RGB
 * and saves it as a numbered BMP in G_folder, while a fast timer shows the last saved file name.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Media;
using System.Windows.Controls;
using System.Windows.Threading;
using System.Windows.Interop;


using static Sensoray.S2226;    
using app_2226_vbdemo;


namespace app_2226_csharpwpf
{
    /// <summary>
    /// Interaction logic for Window1.xaml
    /// </summary>

    public  partial class Window1 : Window
    {
        
        /// <summary>
        /// A 1920x1080 UYVY frame at 2 bytes per pixel is 4,147,200 bytes, which fits under this
        /// 6,220,800-byte limit. The RGB24 result at 3 bytes per pixel fills it exactly.
        /// </summary>
        public static int bufsize = 1920*1080*3; // enough room for one 1080p RGB24 frame
		/// <summary>
		/// yuv holds the raw frame that cb copies in, and rgb holds its converted image. Both are
		/// static so the static callback can reach them, and each frame overwrites the previous
		/// one.
		/// </summary>
		public static byte [] yuv = new byte[bufsize];
        public static byte[] rgb = new byte[bufsize];
        /// <summary>
        /// This is the frame size cb assumes when it converts and saves. cmbInput_SelectionChanged
        /// sets it to 640x480, 1280x720 or 1920x1080, together with the matching SetRawPreviewSize
        /// value. The default matches the 640_480 size that the constructor requests.
        /// </summary>
        public  static int G_width = 640, G_height = 480;
  //
// CONSTANTS
//

        public const int WM_APP = 0x8000;
        /// <summary>
        /// These are private message ids above WM_APP (0x8001 and 0x8003), passed to SetNotify.
        /// WndProc compares incoming messages with them.
        /// </summary>
        public const int WM_DEVICEEVENT = WM_APP+1;
        public const int WM_DEVICEERROR = WM_APP+3;


 /// <summary>
 /// Each entry describes one selectable source. desc is both the combo box text and the lookup key.
 /// bTest, bAdapter and b2226S drive the filtering in populate_inputs, and bPAL and bReducedClock
 /// feed SetVidSys and SetReducedClock.
 /// </summary>
 private struct input_type
 {
 public string desc;
 public MID2226_INPUT input;
 public bool  bPAL;
 public bool bReducedClock;
 public bool bTest;
 public bool bAdapter;
 public bool b2226S;
 public int  id;
 };

   /// <summary>
   /// setup fills all 36 slots, indices 0 to 35. populate_inputs and the selection lookup walk
   /// LOCAL_INPUTS entries, so adding a source means raising LOCAL_INPUTS, or the writes go past
   /// the end of the array.
   /// </summary>
   input_type[] app_inputs = new input_type[LOCAL_INPUTS]; // Available inputs

    /// <summary>
    /// This timer refreshes the last-saved label while streaming. btnStartStream_Click starts it
    /// and btnStopStream_Click stops it. It is separate from the 900 ms status timer built in
    /// setup.
    /// </summary>
    DispatcherTimer dispatcherTimer = new DispatcherTimer();
        public const int MAX_DEVICES = 32;
  // some constants
        public const int LOCAL_INPUTS = 36;

        /// <summary>
        /// m_state holds one of these values and is set only through UpdateControlState.
        /// OnTimerTick uses DECODE and STREAMING to pick the status text, and
        /// cmbInput_SelectionChanged checks for IDLE.
        /// </summary>
        private const int STATE_IDLE      = 0;
        private const int STATE_RECORD    = 1;
        private const int STATE_DECODE    = 2;
        private const int STATE_STREAMING = 3;


        /// <summary>
        /// On device removal, DestroyWindow tears down the native window directly.
        /// </summary>
        [DllImport("user32.dll")]
        private static extern bool DestroyWindow(IntPtr hWnd);
       

        /// <summary>
        /// Copies the file name that cb last wrote into G_lastsaved onto the label, so the UI
        /// thread shows progress without cb touching controls.
        /// </summary>
        void dispatcherTimer_Tick(object sender, EventArgs e)
        {
            tbLastSaved.Text = "Last Saved File: " + G_lastsaved;
        }//end dispatcherTimer_Tick()


        /// <summary>
        /// m_devid is the index setup passes to OpenBoard.
        /// </summary>
        int m_devid;
        /// <summary>
        /// m_hdev is the handle that OpenBoard returns, and every SDK call receives it. It is 0
        /// until a board is opened, so the first CloseBoard is given 0.
        /// </summary>
        int m_hdev;

        /// <summary>
        /// m_input, m_vidsys and m_bReducedClock are copied from the chosen input_type entry in
        /// cmbInput_SelectionChanged. m_input is also what the last SetInput call in setup applies.
        /// </summary>
        MID2226_INPUT m_input;
        MID2226_VIDSYS m_vidsys;
        bool m_bReducedClock;
        int m_state;


        /// <summary>
        /// A delegate handed to native code must stay reachable, or the garbage collector can
        /// reclaim it while the SDK still calls it. Holding it in a static field keeps it alive for
        /// the life of the process.
        /// </summary>
        private static DataCallback m_handler = new DataCallback(cb);

        /// <summary>
        /// G_count numbers the saved files. btnStartStream_Click resets it to 0, and cb increments
        /// it after each save.
        /// </summary>
        public static int G_count = 0;
        /// <summary>
        /// G_folder is the destination folder, copied from txtFolder so the static callback does
        /// not read a control. G_lastsaved is the full path cb last wrote.
        /// </summary>
        public static string G_folder;
        public static string G_lastsaved;

        /// <summary>
        /// The SDK calls this with a pointer to one raw frame and its byte count. It copies size
        /// bytes into yuv, converts the frame to RGB at the current G_width x G_height, writes a
        /// BMP and advances the counter. For example, with G_count 3 it writes capture_3.bmp in
        /// G_folder. It always returns 0.
        /// </summary>
        public static int cb(IntPtr image, int size, int board){
            // Marshal.Copy throws if size exceeds yuv's 6,220,800 bytes. A 640x480 UYVY frame is
            // 614,400 bytes.
            Marshal.Copy(image, yuv, 0, size);
            
            // decode to RGB
           Sensoray.S2226.uyvy_to_rgb(yuv, rgb, Window1.G_width, Window1.G_height);
           // Because G_count restarts at 0 on each Start, a new session writes over capture_0.bmp,
           // capture_1.bmp and so on from an earlier session in the same folder.
           string fileName = string.Format("{0}\\capture_{1}.bmp", G_folder, G_count);
           G_lastsaved = fileName;
           Sensoray.S2226.save_rgb(fileName, rgb, Window1.G_width, Window1.G_height);
		   GC.KeepAlive(m_handler);
            G_count++;
          

 return 0;

          }//end cb()

        //
        public  Window1()
        {
            // InitializeComponent must run first, because txtFolder and every other named control
            // is created by it.
            InitializeComponent();

            //  Set the default file location for snapshots
            txtFolder.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal);
            G_folder = txtFolder.Text;

            // setup must run before the next line, because SetRawPreviewSize uses the m_hdev that
            // setup opens.
            setup();

            // RAW streaming settings
            Sensoray.S2226.SetRawPreviewSize(MID2226_PREVIEWSIZE.MID2226_RAWPREVIEW_640_480, m_hdev);
       }//end constructor

        /// <summary>
        /// The native window handle only exists from this point on; WindowInteropHelper.Handle is
        /// IntPtr.Zero earlier. That is why notification registration and the message hook are done
        /// here and not in the constructor.
        /// </summary>
        protected override void OnSourceInitialized(EventArgs e)
        {
            IntPtr hwnd = new WindowInteropHelper(this).Handle;
			GC.KeepAlive(hwnd);
            base.OnSourceInitialized(e);

            // Two registrations are made with the same window, one for each message id that
            // WndProc compares against. Both use the handle open at this moment.
            Sensoray.S2226.SetNotify(hwnd,WM_DEVICEEVENT, m_hdev);
            Sensoray.S2226.SetNotify(hwnd,WM_DEVICEERROR, m_hdev);


            // WPF raises no event for custom WM_APP messages, so a raw HwndSource hook is the only
            // way to see the SDK's notifications.
            HwndSource source = PresentationSource.FromVisual(this) as HwndSource;
            source.AddHook(new HwndSourceHook(WndProc));
        }//end OnSourceInitialized()
        /// <summary>
        /// Returns IntPtr.Zero and never sets handled, so WPF still processes every message,
        /// including these, normally.
        /// </summary>
        private IntPtr WndProc(IntPtr hwnd, int msg, IntPtr wParam, IntPtr lParam, ref bool handled)
        {
            if (msg == WM_DEVICEEVENT)
            {
                // On a device event, removal is checked first. After the board is closed on
                // removal, nothing more is asked of the closed handle.
                int state = Sensoray.S2226.TestDeviceRemoval(m_hdev);
                // A result of 1 is taken as removal. The board is then stopped and closed, the
                // window destroyed, and the method returns before TestDecodeDone could touch the
                // closed handle.
                if (state==1)
                {
                    MessageBox.Show("2226 Removed");
                    try{
                        // The empty catch ignores any StopStream failure, so CloseBoard still runs
                        // on a board that has vanished.
                        Sensoray.S2226.StopStream(m_hdev);
                    } catch(Exception){};
                    Sensoray.S2226.CloseBoard(m_hdev);
                    DestroyWindow(hwnd);
					GC.Collect();
                    return IntPtr.Zero;
                }//end if
                // A result of 1 means decoding finished. The stream is stopped and the controls
                // return to idle.
                state = Sensoray.S2226.TestDecodeDone(m_hdev);
                if (state == 1)
                {
                    Sensoray.S2226.StopStream(m_hdev);
                    UpdateControlState(STATE_IDLE);
                }//end if
            }//end if 
            else if (msg == WM_DEVICEERROR )
            {
              // Only general errors are decoded into a message; other error codes are ignored.
              if((MID2226_ERRORS)(int)wParam == MID2226_ERRORS.MID2226_ERROR_GENERAL) {
                // Six error registers are read. The last two are printed only when either is
                // nonzero, so registers {1,2,3,4,0,0} give "Error 0x0001, 0x0002, 0x0003, 0x0004".
                ushort[] regs = new ushort[6];
                string errstr;

                Sensoray.S2226.GetErrorRegisters(6,regs, m_hdev);
              
                if((regs[4] != 0) || (regs[5] !=0)){
                    errstr = String.Format("Error 0x{0:X4}, 0x{1:X4}, 0x{2:X4}, 0x{3:X4}, 0x{4:X4}, 0x{5:X4}\n", regs[0], regs[1], regs[2], regs[3], regs[4], regs[5]);
                }//end if
                else {
                    errstr = String.Format("Error 0x{0:X4}, 0x{1:X4}, 0x{2:X4}, 0x{3:X4}\n", regs[0], regs[1], regs[2], regs[3]);
                }//end else
                MessageBox.Show(errstr);
              }//end if 
			} //end else-if
            return IntPtr.Zero;
        }//end WndProc()

        //
        void setup()
        {
            // setup enumerates boards, lists them and opens board 0. It then sets the slider
            // ranges and defaults, builds the source table, fills the input list, starts the
            // status timer and applies the input.
            int result;
			int dev_cnt = -1;    


  // This is two-pass enumeration. The first call, with room for one entry, returns the device
  // count in dev_cnt; the array is then resized to dev_cnt and the call repeated to fill in
  // every entry. A negative result or a count of 0 ends the program.
  S2226_DEVICE_INFO[] devinfo = new S2226_DEVICE_INFO[1];
         dev_cnt = 1;
  result = Sensoray.S2226.Enumerate(ref dev_cnt, devinfo);
// Shutdown only asks the application to exit. The return stops setup here, so no board is opened
// and none of the later initialisation in setup runs.
if((result < 0) || (dev_cnt == 0)) { 
       
     MessageBox.Show("No Devices Found");
     Application.Current.Shutdown();
    return;
  }//end if

  devinfo = new S2226_DEVICE_INFO[dev_cnt];

  // return attributed information on devices 

  result = Sensoray.S2226.Enumerate( ref dev_cnt, devinfo);

   // Boards are listed only when the second call returns 0, each as "boardNum:serial". The combo
   // box position equals the enumeration index that cmbBoard_SelectionChanged passes to OpenBoard.
   if(result == 0) { 
      int j = 0; 
     for( j=0; j < dev_cnt; j++){
       cmbBoard.Items.Add( string.Format("{0}:{1}", devinfo[j].boardNum, devinfo[j].serialNumber.serial_number));
   }//end for( )
   }//end if(result)
   // Choosing the first entry goes through the board selection handler, which is how a board gets
   // opened before the explicit reopen below.
   cmbBoard.SelectedIndex = 0;

            //
            // Open Device
            //
            try
            {
                m_devid = 0;
                // Board 0 is always opened first, whatever board list order enumeration returned.
                // The selection above has already opened it, so that handle is closed first.
                Sensoray.S2226.CloseBoard(m_hdev);
                m_hdev = Sensoray.S2226.OpenBoard(m_devid);
            }
            catch (Exception e)
            {
                // If opening fails, setup returns before the sliders, input table and status timer
                // are set up.
                MessageBox.Show(string.Format("The SDK failed to open with the following error:\n\n{0}", e.ToString()));
                return;
            }

            // set the audio output to the SCO
            Sensoray.S2226.SetOutput(1, m_hdev);

            //
            // Initialize Sliders/Controls
            //

            sldBrightness.Minimum = 0;
            // These are the ranges accepted for the four colour levels. Hue is the only signed
            // one, -50 to 50. The overlay X/Y limits set here are replaced with input-specific
            // ones when a source is selected.
            sldBrightness.Maximum = 255;
            sldHue.Minimum = -50;
            sldHue.Maximum = 50;
            sldSaturation.Minimum = 0;
            sldSaturation.Maximum = 127;
            sldContrast.Minimum = 8;
            sldContrast.Maximum = 127;
            sldOvlyX.Minimum = 0;
            sldOvlyX.Maximum = 670;
            sldOvlyY.Minimum = 0;
            sldOvlyY.Maximum = 430;
            sldBitmapX.Minimum = 0;
            sldBitmapX.Maximum = 670;
            sldBitmapY.Minimum = 0;
            sldBitmapY.Maximum = 430;
            
            // btnDefaultLevels_Click uses the same four default values, so change both places
            // together.
            sldContrast.Value   = 68;
            sldSaturation.Value = 64;
            sldBrightness.Value = 128;
            sldHue.Value        = 0;
            
            sldOvlyX.Value = 10;
            sldOvlyY.Value = 30;
            sldBitmapX.Value = 100;
            sldBitmapY.Value = 100;

            // This is checked before populate_inputs runs, so the first list limits ordinary
            // (non-test, non-adapter) sources to entries whose b2226S flag is set.
            cb2226S.IsChecked = true; 

            //
            // Populate the list of available inputs
            //

            int index = 0; 
            // COMPOSITE0
            app_inputs[index].desc="Composite0(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_COMPOSITE_0;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            // index is bumped before every block and ends at 35, so the table exactly fills
            // app_inputs. Each desc must be unique, because the selection lookup returns the first
            // entry whose text matches.
            index++; 
            app_inputs[index].desc="Composite0(PAL)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_COMPOSITE_0;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            // SVIDEO0
            index++; 
            // Adapter entries (bAdapter true) are listed only when cb2226TA is checked. setup
            // disables that box, and only unchecking cb2226S re-enables it.
            app_inputs[index].desc="SVideo0(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SVIDEO_0;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;


            index++;
            app_inputs[index].desc="SVideo0(pal)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SVIDEO_0;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++;
            app_inputs[index].desc="Composite1(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_COMPOSITE_1;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;


            index++; 
            app_inputs[index].desc="Composite1(PAL)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_COMPOSITE_1;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            // SVIDEO1
            index++; 
            app_inputs[index].desc="SVideo1(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SVIDEO_1;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SVideo1(pal)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SVIDEO_1;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=true;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            // Test Inputs
            //      SD_COLORBAR 
            index++; 
            // bTest is checked first in populate_inputs, so colour-bar entries depend only on
            // cbColorbars. Their b2226S and bAdapter values don't affect visibility.
            app_inputs[index].desc="SD Colorbars(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SD_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SD Colorbars(PAL)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SD_COLORBARS;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            // Other Colorbars
            index++; 
            app_inputs[index].desc="720P Colorbars(60Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="720P Colorbars(59.94Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            app_inputs[index].bPAL= false;
            // The 60 Hz and 59.94 Hz entries share one MID2226 input value and differ only in
            // bReducedClock. That flag is passed to SetReducedClock on selection.
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=true;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="720P Colorbars(50Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_720P_COLORBARS;
            // For HD sources, bPAL makes selection call SetVidSys with PAL, which is how the 50 Hz
            // variants are chosen.
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="720P(24Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_720P24_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="720P(23.98Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_720P24_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080I Colorbars(60Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080I Colorbars(59.94Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=true;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080I Colorbars(50Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=false;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080P(30Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080P30_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080P(29.97Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080P30_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080P(24Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080P24_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="1080P(23.98Hz) Colorbars" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_1080P24_COLORBARS;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=true; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;


            // 
            // Dual standard (SD/HD) SDI Input
            // NOTE: that "SDI" is available only on 2226S. 
            index++;
            // SDI entries are neither test nor adapter, and b2226S is true. So they are listed
            // whether cb2226S is checked or not.
            app_inputs[index].desc="SDI SD(NTSC)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_SD;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++;
            app_inputs[index].desc="SDI SD(PAL)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_SD;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 720P(60Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 720P(59.94Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 720P(50Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_720P;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080I(60Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080I(59.94Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=false;
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080I(50Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080I;
            app_inputs[index].bPAL= true;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080P(30Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080P30;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080P(29.97Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080P30;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080P(24Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080P24;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 1080P(23.98Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_1080P24;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 720P(24Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_720P24;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=false ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            index++; 
            app_inputs[index].desc="SDI 720P(23.98Hz)" ;
            app_inputs[index].input=MID2226_INPUT.MID2226_INPUT_SDI_720P24;
            app_inputs[index].bPAL= false;
            app_inputs[index].bReducedClock=true ;
            app_inputs[index].bTest=false; 
            app_inputs[index].bAdapter=false;
            app_inputs[index].b2226S=true;
            app_inputs[index].id=index;

            // The list is built only once the whole table is filled, because populate_inputs reads
            // all LOCAL_INPUTS entries.
            populate_inputs();

            // select the first input in the "cmbInput" control
            cmbInput.SelectedIndex = 0;

            // used for S2226Classic only (transcoder adapter)...disable it for now
            cb2226TA.IsEnabled=false;

            // Starting idle makes input changes call SetInput with true.
            m_state = STATE_IDLE;

            //    Status timer to drive the status display
            //
            //
            DispatcherTimer timer = new DispatcherTimer();
            // The status is polled every 900 ms. While something is active, each tick toggles the
            // label's visibility, giving a blink of about 1.8 s per cycle.
            timer.Interval = TimeSpan.FromMilliseconds(900);
            timer.Tick += new EventHandler(OnTimerTick);
            timer.Start();

            // Applies m_input, as left by the initial selection, to the open board.
            result = Sensoray.S2226.SetInput(m_input, true, m_hdev);
        }//end setup()
 
        /// <summary>
        /// Polls the board status on each tick. Recording takes priority over playing, and playing
        /// shows "Decoding" or "Streaming" according to m_state. If playing while m_state is IDLE
        /// or RECORD, the label is left as it was and does not blink. When stopped, the label is
        /// forced visible and black.
        /// </summary>
        void  OnTimerTick(Object source, EventArgs e)
        {
            MID2226STATUS status;
            bool updateStatus = false;

            Sensoray.S2226.GetStatus(out status, m_hdev);

            if (status.bIsRecording)
            {
                lblStatus.Content = "Recording to file " + status.szFilePath + string.Format(" [{0} Mb recorded]", status.iFileSize);
                lblStatus.Foreground = Brushes.DarkRed;
                updateStatus = true;
            }
            else if (status.bIsPlaying)
            {
                if (m_state == STATE_DECODE)
                {
                    lblStatus.Content = "Decoding";
                    lblStatus.Foreground = Brushes.DarkRed;
                    updateStatus = true;
                }
                else if (m_state == STATE_STREAMING)
                {
                    lblStatus.Content = "Streaming";
                    lblStatus.Foreground = Brushes.DarkRed;
                    updateStatus = true;
                }
            }
            else
            {
                lblStatus.Content = "Stopped";
                lblStatus.Foreground = Brushes.Black;
                updateStatus = false;
                lblStatus.Visibility = Visibility.Visible;
            }

            if (updateStatus)
            {
                // Hidden and collapsed both leave IsVisible false, so this alternates between
                // visible and hidden on each active tick.
                if (lblStatus.IsVisible) lblStatus.Visibility = Visibility.Hidden;
                else lblStatus.Visibility = Visibility.Visible;
            }
        }//end OnTimerTick()

        /// <summary>
        /// Returns true for version 6.1 and any later version. For example, 6.2 gives true and 6.0
        /// gives false.
        /// </summary>
        bool IsWindows7()
        {
            OperatingSystem os = System.Environment.OSVersion;

            // Version Major   Minor
            // ------------------------
            //   6       0       Vista
            //   6       1       7
            //   6       2       8
            if (os.Version.Major > 6 || (os.Version.Major == 6 && os.Version.Minor >= 1))
            {
                return true;
            }
            return false;
        }//end isWindows7()

        /// <summary>
        /// A null value, as from a three-state checkbox, counts as false.
        /// </summary>
        public bool evalNullableBool(Nullable<bool> value)
        {
            return (value.HasValue && value.Value);
        }//end evalNullableBool


        /// <summary>
        /// Only IDLE re-enables everything. RECORD and DECODE disable the input and streaming
        /// groups, and DECODE also disables the overlay group. STREAMING disables the input group,
        /// Start and the folder controls while leaving Stop enabled. The state is stored last.
        /// </summary>
        void UpdateControlState(int state)
        {

            if (state == STATE_IDLE)
            {
                txtFolder.IsEnabled = true;
                grpInput.IsEnabled = true;
                grpOverlay.IsEnabled = true;
                grpStreaming.IsEnabled = true;
                cmbInput.IsEnabled = true;
                btnChoose.IsEnabled = true;
                btnStartStream.IsEnabled = true;
                btnStopStream.IsEnabled = true;
                btnUpdate.IsEnabled = true;
            }
            else if (state == STATE_RECORD || state == STATE_DECODE )
            {
                grpInput.IsEnabled = false;
                grpStreaming.IsEnabled = false;
                if(state == STATE_DECODE ) grpOverlay.IsEnabled=false;
          
            }
            else if (state == STATE_STREAMING)
            {
                grpInput.IsEnabled = false;
                btnStartStream.IsEnabled = false;
                txtFolder.IsEnabled = false;
                btnChoose.IsEnabled = false;

            }
            m_state = state;
        }//end UpdateControlState()

       

        //
        // Populate the "Input Source" combo box with the available video 
        // input sources.
        //
        void populate_inputs()
        {
            int i, j;
            // The current text is captured before the list is cleared, so the same source stays
            // selected if it is still listed after refiltering.
            string previous_selection = cmbInput.Text;
            int selected_val = -1;

            cmbInput.Items.Clear();
            for (i = 0; i < LOCAL_INPUTS; i++)
            {
                // Branches are tried in this order: a test entry depends only on cbColorbars and
                // an adapter entry only on cb2226TA. Any other entry falls through to the 2226S
                // filter below.
                if (app_inputs[i].bTest)
                {
                    if (evalNullableBool(cbColorbars.IsChecked))
                    {
                        j = cmbInput.Items.Add(app_inputs[i].desc);
                        if (previous_selection.Equals(app_inputs[i].desc))
                        {
                            selected_val = j;
                        }//end if
                    }//end if
                }
                else if (app_inputs[i].bAdapter)
                {
                    if (evalNullableBool(cb2226TA.IsChecked))
                    {
                        j = cmbInput.Items.Add(app_inputs[i].desc);
                        if (previous_selection.Equals(app_inputs[i].desc))
                        {
                            selected_val = j;
                        }//end if

                    }//end if
                }
                else if (!evalNullableBool(cb2226S.IsChecked) || ( app_inputs[i].b2226S && evalNullableBool(cb2226S.IsChecked))) {
                    j = cmbInput.Items.Add(app_inputs[i].desc);
                    if (previous_selection.Equals(app_inputs[i].desc))
                    {
                        selected_val = j;
                    }//end if
                }//end else
            }//end for(i)
            // If the earlier text is no longer listed, the first item is selected instead.
            if (selected_val >= 0) cmbInput.SelectedIndex = selected_val;
            else cmbInput.SelectedIndex = 0;
        }//end populate_inputs()

        /// <summary>
        /// StopStream failures are shown, not thrown, so CloseBoard still runs as the window
        /// closes.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            try{
            Sensoray.S2226.StopStream(m_hdev);
            } catch(Exception er) {
              MessageBox.Show(er.ToString());
            }
            Sensoray.S2226.CloseBoard(m_hdev);
			GC.Collect();
        }//end Window_Closing()

        /// <summary>
        /// The raw callback is registered before either start call, so the first frame already
        /// reaches cb. The file counter restarts at 0, and controls move to the streaming state at
        /// the end.
        /// </summary>
        private void btnStartStream_Click(object sender, RoutedEventArgs e)
        {
            Sensoray.S2226.RegisterCallbackRaw(m_handler, m_hdev);
			GC.KeepAlive(m_handler);
            G_count = 0;
            Sensoray.S2226.SetPreviewType(MID2226_PREVIEWTYPE.MID2226_PREVIEWTYPE_RAW, m_hdev);
            // A checked preview starts a live preview with a zero window handle. Otherwise frames
            // go only to the callback.
            if (evalNullableBool(chkPreview.IsChecked))
            {
                // Live preview
                // handle == 0, uses the grayscale window...just for splash screen
                Sensoray.S2226.StartPreview(System.IntPtr.Zero, m_hdev);
            }
            else
            {
                //Callback Only (no display)
                Sensoray.S2226.StartCallbackRaw(m_hdev);
            }//end else

            // start timer that shows the last saved file
            dispatcherTimer.Tick += new EventHandler(dispatcherTimer_Tick);
            // The label is refreshed about every 10 ms, so it keeps up with each file cb writes.
            dispatcherTimer.Interval = new TimeSpan(0, 0, 0, 0, 10); // will tick every 10 millis
            dispatcherTimer.Start();


            UpdateControlState(STATE_STREAMING);
        }//end btnStartStream_Click()

        private void btnStopStream_Click(object sender, RoutedEventArgs e)
        {
            // The stream is stopped before the label timer, and the controls then return to idle.
            Sensoray.S2226.StopStream(m_hdev);
            dispatcherTimer.Stop();
            UpdateControlState(STATE_IDLE);
        }//end btnStopStream_Click()

        /// <summary>
        /// The sliders are reset and every level is then sent explicitly. ValueChanged does not
        /// fire for a slider already at its default, so the board would otherwise keep a stale
        /// value.
        /// </summary>
        private void btnDefaultLevels_Click(object sender, RoutedEventArgs e)
        {
            sldContrast.Value = 68;
            sldSaturation.Value = 64;
            sldBrightness.Value = 128;
            sldHue.Value = 0;
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_BRIGHTNESS, (int)sldBrightness.Value, m_hdev);
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_CONTRAST, (int)sldContrast.Value, m_hdev);
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_HUE, (int)sldHue.Value, m_hdev);
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_SATURATION, (int)sldSaturation.Value, m_hdev);
        }//end btnDefaultLevels()

        /// <summary>
        /// Each slider change is sent straight to the board. The double is truncated by the cast,
        /// so 63.7 becomes 63.
        /// </summary>
        private void sldHue_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_HUE, (int)sldHue.Value, m_hdev);
        }//end sldHue_ValueChanged

        private void sldSaturation_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_SATURATION, (int)sldSaturation.Value, m_hdev);
        }//end sldSaturation_ValueChanged

        private void sldContrast_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_CONTRAST, (int)sldContrast.Value, m_hdev);
        }//end sldContrast_ValueChanged

        private void sldBrightness_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            Sensoray.S2226.SetLevels(MID2226_COLOR_COMPONENT.MID2226_COLOR_BRIGHTNESS, (int)sldBrightness.Value, m_hdev);
        }//end sldBrightness_ValueChanged

        /// <summary>
        /// Rebuilds the input list for the new filter. Checking 2226S disables the adapter box, and
        /// cb2226TA_Click does the reverse, so at most one of the two can be turned on from the UI.
        /// </summary>
        private void cb2226S_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
            if (evalNullableBool(cb2226S.IsChecked))
            {
                cb2226TA.IsEnabled = false;
            }
            else
            {
                cb2226TA.IsEnabled = true;
            }//end else
        }//end cb2226S_click()

        private void cb2226TA_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
            if (evalNullableBool(cb2226TA.IsChecked))
            {
                cb2226S.IsEnabled = false;

            }
            else
            {
                cb2226S.IsEnabled = true;
            }//end else
        } //end cb2226TA_Click()

        /// <summary>
        /// Colour bars only change which test entries are listed, so the list is simply rebuilt.
        /// </summary>
        private void cbColorbars_Click(object sender, RoutedEventArgs e)
        {
            populate_inputs();
        }

        /// <summary>
        /// Looks up the chosen text in the table, then applies video system, reduced clock and
        /// input in that order. It finishes by resizing the overlay slider limits and the raw frame
        /// size (and G_width/G_height) for the source's resolution.
        /// </summary>
        private void cmbInput_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            int i;
            
            input_type input = app_inputs[0];
            bool valid = false;
            int result;

            // The method returns early when the list is empty or has no text, as can happen while
            // populate_inputs clears and refills it.
            if (cmbInput.Text == "" || cmbInput.Items.Count==0) return;
            // Reads the item at the selected index instead of Text, which gives the newly chosen
            // entry.
            string sel = cmbInput.Items[cmbInput.SelectedIndex].ToString();

            // find the input to select
            for (i = 0; i < LOCAL_INPUTS; i++)
            {
                if (sel.Equals(app_inputs[i].desc))
                {
                    input = app_inputs[i];
                    valid = true;
                    break;
                }//end if
            }//end for(i)

            // A chosen text not in the table stops the method here, so no SDK setting changes.
            if (!valid)
            {
                MessageBox.Show("Invalid Source Selection");
                return;
            }//end if(!valid)

            m_input = input.input;

            if (input.bPAL)
            {
                m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL;
            }
            else
            {
                m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_NTSC;
            }//end else
            m_bReducedClock = input.bReducedClock;


            // select the video format for a 720P or 1080I input signal
            result = Sensoray.S2226.SetVidSys(m_vidsys, m_hdev);
            // A failed call is reported, but the method carries on and still applies the remaining
            // settings.
            if (result < 0)
            {
                MessageBox.Show("ERROR: Failed to set video system");
            }//end if


            // change 720p60/50 to inv=0 (59.9400/50) and 720p60/59Hz to inv=1 (60Hz)
            result = Sensoray.S2226.SetReducedClock(m_bReducedClock, m_hdev);
            if (result < 0)
            {
                MessageBox.Show("ERROR: Failed to set reduced clock");
            }//end if


            // select the input source
            if (m_state == STATE_IDLE)
            {
                // SetInput's flag is true only while idle. During streaming, recording or decoding
                // it is passed false.
                result = Sensoray.S2226.SetInput(m_input, true, m_hdev);
            }
			else {
                        result = Sensoray.S2226.SetInput(m_input, false, m_hdev);
					}//end else  

            if (result < 0)
            {
                MessageBox.Show("Error: Failed to change input");
            }//end if

            //
            // Update the overlay ranges(location) for the following argument combinations:
            //      m_input ==  SD Composite N/C   W,H=670,430/670,552   
            //      m_input ==  SD S-Vid Y/N/C     W,H=670,430/670,552 
            //      m_input ==  720p60,59,50,24,23  W,H= 1230, 695    
            //      m_input ==  1080I/P60,59,50,24,23  W,H= 1870, 1055   
            //

            if (m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_0 ||
                m_input == MID2226_INPUT.MID2226_INPUT_COMPOSITE_1 ||
                m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_0 ||
                m_input == MID2226_INPUT.MID2226_INPUT_SVIDEO_1 ||
                m_input == MID2226_INPUT.MID2226_INPUT_SD_COLORBARS ||
                m_input == MID2226_INPUT.MID2226_INPUT_SDI_SD)
            {
                // SD sources get an X limit of 670 and a Y limit of 551 for PAL or 455 for NTSC,
                // with raw frames at 640x480 in both systems.
                sldOvlyX.Maximum = 670;
                sldBitmapX.Maximum = 670;
                if( m_vidsys == MID2226_VIDSYS.MID2226_VIDSYS_PAL ) 
                {
                    sldOvlyY.Maximum = 551;
                    sldBitmapY.Maximum = 551;
                }
                else
                {
                    sldOvlyY.Maximum = 455;
                    sldBitmapY.Maximum = 455;
                }//end else
                G_width=640;
                G_height=480;

                Sensoray.S2226.SetRawPreviewSize(MID2226_PREVIEWSIZE.MID2226_RAWPREVIEW_640_480, m_hdev);

            }//end if
            else if (
               m_input == MID2226_INPUT.MID2226_INPUT_720P_COLORBARS ||
               m_input == MID2226_INPUT.MID2226_INPUT_720P24_COLORBARS ||
               m_input == MID2226_INPUT.MID2226_INPUT_SDI_720P ||
               m_input == MID2226_INPUT.MID2226_INPUT_SDI_720P24)
            {

                // 720p sources allow overlay positions up to 1230x695, and raw frames become
                // 1280x720.
                sldOvlyY.Maximum = 695;
                sldBitmapY.Maximum = 695;
                sldOvlyX.Maximum = 1230;
                sldBitmapX.Maximum = 1230;
                Sensoray.S2226.SetRawPreviewSize(MID2226_PREVIEWSIZE.MID2226_RAWPREVIEW_1280_720, m_hdev);
            G_width=1280;
                G_height=720;

            }//end else if
            else if (
               m_input == MID2226_INPUT.MID2226_INPUT_1080I_COLORBARS ||
               m_input == MID2226_INPUT.MID2226_INPUT_1080P30_COLORBARS ||
               m_input == MID2226_INPUT.MID2226_INPUT_1080P24_COLORBARS ||
               m_input == MID2226_INPUT.MID2226_INPUT_SDI_1080I ||
               m_input == MID2226_INPUT.MID2226_INPUT_SDI_1080P30 ||
               m_input == MID2226_INPUT.MID2226_INPUT_SDI_1080P24)
            {
                // 1080i/p sources allow positions up to 1870x1055, and raw frames become
                // 1920x1080, the size bufsize is built for.
                sldOvlyX.Maximum = 1870;
                sldBitmapX.Maximum = 1870;
                sldOvlyY.Maximum = 1055;
                sldBitmapY.Maximum = 1055;
                Sensoray.S2226.SetRawPreviewSize(MID2226_PREVIEWSIZE.MID2226_RAWPREVIEW_1920_1080, m_hdev);
            G_width=1920;
                G_height=1080;

            }//end else if
        }//end cmbInput_selectionChanged()

        /// <summary>
        /// Each overlay slot is added or deleted to match its checkbox: slot 0 for the logo bitmap,
        /// slot 1 for the text. UpdateOverlay is called once at the end to apply both changes.
        /// </summary>
        private void btnUpdate_Click(object sender, RoutedEventArgs e)
        {

            OVERLAY_TEXT_T text;
            // Both overlays go to the same regions (mask 7). Index 0 holds the logo and index 1
            // holds the text; OverlayDel uses the same numbers.
            int regionmask = 7;
            if (evalNullableBool(cbLogo.IsChecked))
            {
                // This is a bare relative file name with no folder.
                String fileBmp = "Logo.bmp";
                Sensoray.S2226.OverlayImageIdx(0, (int)sldBitmapX.Value, (int)sldBitmapY.Value, fileBmp, regionmask, m_hdev);
            }
            else
            {
                Sensoray.S2226.OverlayDel(0, m_hdev);
            }//end else
            if (evalNullableBool(cbTextOvly.IsChecked))
            {
                // Transparent and opaque text differ only in the backcolor and txtcolor pair set
                // here. Size, font and text are the same either way.
                if (evalNullableBool(cbTransparent.IsChecked))
                {
                    text.backcolor = 0;
                    text.txtcolor = 0x040404;
                }//end if
                else
                {
                    text.backcolor = 1;
                    text.txtcolor = 0x00ffffff;
                }//end else
                text.fontsize = 30;
                text.reserved = "0";
                text.text = txtOverlay.Text;
                String windir = Environment.GetEnvironmentVariable("windir");
                // Arial is taken from the fonts folder under the windir environment variable.
                text.fontfile = windir + "\\fonts\\arial.ttf";
                Sensoray.S2226.OverlayTextIdx(1, (int)sldOvlyX.Value, (int)sldOvlyY.Value, ref text, regionmask, m_hdev);
            }
            else
            {
                Sensoray.S2226.OverlayDel(1, m_hdev);
            }//end else
            Sensoray.S2226.UpdateOverlay(m_hdev);
        }//end btnUpdate_Click()

        /// <summary>
        /// Gathers firmware, SDK versions and the serial number from the open board and shows them
        /// in a modal About box.
        /// </summary>
        private void btnAbout_Click(object sender, RoutedEventArgs e)
        {
            AboutBox1 aboutBox = new AboutBox1();
            UInt32 fpgaFirmware,
                   usbFirmware,
                   cpuFirmware,
                   boardId;
            SN2226 sn;
            int status;
            UInt32[] version = new UInt32[3];

            Sensoray.S2226.GetFirmwareVersions(out fpgaFirmware, out usbFirmware, out cpuFirmware, out boardId, m_hdev);

            Sensoray.S2226.GetSDKVersions(3, version, m_hdev);
 
            status = Sensoray.S2226.GetSN(out sn, m_hdev);
            // A GetSN result of 0 is treated as success. Any other result shows "unknown".
            if (status == 0)
            {
                aboutBox.SerialNumber = sn.serial_number.ToString();
            }
            else
            {
                aboutBox.SerialNumber = string.Format("unknown");
            }//end else            
            // Firmware and board id appear as lowercase hex, so 255 becomes "0xff".
            aboutBox.FPGAFirmware = string.Format("0x{0:x}", fpgaFirmware);
            aboutBox.CpuFirmware = string.Format("0x{0:x}", cpuFirmware);
            aboutBox.UsbFirmware = string.Format("0x{0:x}", usbFirmware);
            aboutBox.BoardID = string.Format("0x{0:x}", boardId);
            aboutBox.DriverVersion = string.Format("{0}.{1}.{2}.{3}",
                (version[0] >> 24) & 0xff,
                (version[0] >> 16) & 0xff,
                (version[0] >> 8) & 0xff,
                (version[0] >> 0) & 0xff);
            aboutBox.ProxyVersion = string.Format("{0}.{1}.{2}.{3}",
                (version[1] >> 24) & 0xff,
                (version[1] >> 16) & 0xff,
                (version[1] >> 8) & 0xff,
                (version[1] >> 0) & 0xff);
            aboutBox.DllVersion = string.Format("{0}.{1}.{2}.{3}",
                (version[2] >> 24) & 0xff,
                (version[2] >> 16) & 0xff,
                (version[2] >> 8) & 0xff,
                (version[2] >> 0) & 0xff);

            aboutBox.ShowDialog();

        }//end btnAbout_Click()

        private void btnExit_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }//end btnExit_Click()

        private void btnAudioSettings_Click(object sender, RoutedEventArgs e)
        {
            AudioSettings audioSettings = new AudioSettings();
            // The dialog works on the same board through the shared handle. Owner ties it to this
            // window, and ShowDialog blocks until it closes.
            audioSettings.m_hdev = m_hdev;
            audioSettings.Owner = this;
            audioSettings.ShowDialog();
        }

        private void Window_LocationChanged(object sender, EventArgs e)
        {

        }

        private void cmbBoard_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
           // Closes the current handle before opening the newly chosen board, and replaces m_hdev
           // so every later call goes to that board.
           Sensoray.S2226.CloseBoard(m_hdev);
            m_hdev = Sensoray.S2226.OpenBoard(cmbBoard.SelectedIndex);

        }

        private void chkSCO_Click(object sender, RoutedEventArgs e)
        {
            // Sends 1 when the box is checked and 0 otherwise. setup also starts with 1.
            int audio_mode = 0;
            if (evalNullableBool(chkSCO.IsChecked))
            {
                audio_mode = 1;  //SCO only
             }//end if
            Sensoray.S2226.SetOutput(audio_mode, m_hdev);


        }

        private void button1_Click(object sender, RoutedEventArgs e)
        {
            // Uses the WinForms folder browser, since WPF has no folder picker of its own.
            System.Windows.Forms.FolderBrowserDialog fb = new System.Windows.Forms.FolderBrowserDialog();
            System.Windows.Forms.DialogResult res = fb.ShowDialog();

            if (res == System.Windows.Forms.DialogResult.OK)
            {
                txtFolder.Text = fb.SelectedPath;
                // G_folder is updated with the text, so the next frame cb saves goes to the new
                // folder.
                G_folder = txtFolder.Text;

            }//end if

        }
    }//end class
}//end namespace
