/*
 * Declares the state shared by Window1's partial parts: the message ids for device notices, the
 * app modes, the open board's handle with its current input settings, and the record type for each
 * selectable source and its display flags.
 */
using System.Windows;
using Sensoray;
using static Sensoray.S2226;

namespace app_2226_csharpwpf {
    public partial class Window1
    {
#region constant variables
        #region device state constants
        public const int WM_APP = 0x8000;
        /// <summary>
        /// Both ids are passed to SetNotify and compared in WndProc, so they must stay distinct
        /// from each other.
        /// </summary>
        public const int WM_DEVICEEVENT = WM_APP + 1;
        public const int WM_DEVICEERROR = WM_APP + 3;
        public const int MAX_DEVICES = 32;
        public const int LOCAL_INPUTS = 24;

        private const int STATE_IDLE = 0;
        private const int STATE_RECORD = 1;
        private const int STATE_DECODE = 2;
        private const int STATE_STREAMING = 3;
        #endregion
#endregion

#region member variables
        #region device member variables
        private int m_devid;
        private int m_hdev;
        private MID2226_INPUT m_input;
        private MID2226_VIDSYS m_vidsys;
        private bool m_bReducedClock;
#endregion

        private int m_state;            // state of app


        // Input lists (with optional adapter)
        private input_type[] app_inputs = new input_type[LOCAL_INPUTS];

#endregion

#region structure definitions
#region input type structures

        /// <summary>
        /// Entries are found by their desc text, so every description must stay unique.
        /// </summary>
        private struct input_type
        {
            public string desc;
            public MID2226_INPUT input;
            public bool bPAL;
            public bool bReducedClock;
            public bool bTest;
            public bool bAdapter;
            public bool b2226S;
            public int id;
        }

    #endregion
#endregion
    }
}
