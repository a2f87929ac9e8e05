// Stand-in for the board's C# binding (Sensoray.S2226), which is not served: the enums, structs,
// callback and native entry points of "mid2226_x64.dll" that 001, 002 and AudioSettings call, with
// the values and layouts of 003's BoardNative.vb. Here the library is the stand-in in
// stubs/mid2226. uyvy_to_rgb and save_rgb are managed helpers for 002's frame callback.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Sensoray
{
    public static class S2226
    {
        private const string Dll = "mid2226_x64.dll";

        public enum MID2226_INPUT
        {
            MID2226_INPUT_COMPOSITE_0,
            MID2226_INPUT_SVIDEO_0,
            MID2226_INPUT_COMPOSITE_1,
            MID2226_INPUT_SVIDEO_1,
            MID2226_INPUT_SD_COLORBARS,
            MID2226_INPUT_720P_COLORBARS,
            MID2226_INPUT_1080I_COLORBARS,
            MID2226_INPUT_SDI_SD,
            MID2226_INPUT_SDI_720P,
            MID2226_INPUT_SDI_1080I,
            MID2226_INPUT_1080P30_COLORBARS,
            MID2226_INPUT_1080P24_COLORBARS,
            MID2226_INPUT_720P24_COLORBARS,
            MID2226_INPUT_SDI_1080P30,
            MID2226_INPUT_SDI_1080P24,
            MID2226_INPUT_SDI_720P24
        }

        public enum MID2226_VIDSYS
        {
            MID2226_VIDSYS_PAL = 1,
            MID2226_VIDSYS_NTSC = 2
        }

        public enum MID2226_DECODE_TYPE
        {
            MID2226_DECODE_480I = 0,
            MID2226_DECODE_576I = 1,
            MID2226_DECODE_720P_50 = 2,
            MID2226_DECODE_720P_5994 = 3,
            MID2226_DECODE_720P_60 = 4,
            MID2226_DECODE_1080I_50 = 5,
            MID2226_DECODE_1080I_5994 = 6,
            MID2226_DECODE_1080I_60 = 7
        }

        public enum MID2226_FIELDALG
        {
            MID2226_FIELDALG_NONE,
            MID2226_FIELDALG_DUP,
            MID2226_FIELDALG_MERGE,
            MID2226_FIELDALG_INTER
        }

        public enum MID2226_PREVIEWTYPE
        {
            MID2226_PREVIEWTYPE_DECODED = 0,
            MID2226_PREVIEWTYPE_RAW = 1
        }

        public enum MID2226_PREVIEWSIZE
        {
            MID2226_RAWPREVIEW_640_480 = 0,
            MID2226_RAWPREVIEW_1280_720 = 1,
            MID2226_RAWPREVIEW_1920_1080 = 2
        }

        public enum MID2226_COLOR_COMPONENT
        {
            MID2226_COLOR_CONTRAST = 1,
            MID2226_COLOR_BRIGHTNESS = 2,
            MID2226_COLOR_SATURATION = 4,
            MID2226_COLOR_HUE = 8
        }

        public enum MID2226_ERRORS
        {
            MID2226_ERROR_GENERAL = 0x5141
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct SN2226
        {
            public uint serial_number;
            public byte month;
            public byte day;
            public byte year;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct S2226_DEVICE_INFO
        {
            public int boardNum;
            public SN2226 serialNumber;
        }

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        public struct MID2226STATUS
        {
            public int iFileSize;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)]
            public string szFilePath;
            public bool bIsRecording;
            public bool bIsPlaying;
        }

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
        public struct OVERLAY_TEXT_T
        {
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
            public string text;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 256)]
            public string fontfile;
            public int fontsize;
            public int txtcolor;
            public int backcolor;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 10)]
            public string reserved;
        }

        [StructLayout(LayoutKind.Sequential)]
        public struct image_raw_t
        {
            public IntPtr f0;
            public int size0;
            public IntPtr f1;
            public int size1;
        }

        public delegate int DataCallback(IntPtr data, int size, int devid);

        [DllImport(Dll, EntryPoint = "S2226_Enumerate")]
        public static extern int Enumerate(ref int pCount, [Out] S2226_DEVICE_INFO[] devinfo);
        [DllImport(Dll, EntryPoint = "S2226_OpenBoard")]
        public static extern int OpenBoard(int board);
        [DllImport(Dll, EntryPoint = "S2226_CloseBoard")]
        public static extern int CloseBoard(int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetOutput")]
        public static extern int SetOutput(int type, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetNotify")]
        public static extern int SetNotify(IntPtr hNotifyApp, int mMessage, int devid);
        [DllImport(Dll, EntryPoint = "S2226_TestDeviceRemoval")]
        public static extern int TestDeviceRemoval(int devid);
        [DllImport(Dll, EntryPoint = "S2226_TestDecodeDone")]
        public static extern int TestDecodeDone(int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetErrorRegisters")]
        public static extern int GetErrorRegisters(int num, [Out] ushort[] reg, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StopStream")]
        public static extern int StopStream(int devid);

        [DllImport(Dll, EntryPoint = "S2226_SetLevels")]
        public static extern int SetLevels(MID2226_COLOR_COMPONENT param, int value, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetBitrate")]
        public static extern int SetBitrate(uint bitrate, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetVidSys")]
        public static extern int SetVidSys(MID2226_VIDSYS vidsys, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetReducedClock")]
        public static extern int SetReducedClock(bool bReduced, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetInput")]
        public static extern int SetInput(MID2226_INPUT input, bool bUpdateNow, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetStatus")]
        public static extern int GetStatus(out MID2226STATUS status, int devid);

        [DllImport(Dll, EntryPoint = "S2226_StartRecord")]
        public static extern int StartRecord(string filename, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StartPreviewAndRecord")]
        public static extern int StartPreviewAndRecord(IntPtr hwnd, string filename, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StartPreview")]
        public static extern int StartPreview(IntPtr hwnd, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetPreviewType")]
        public static extern int SetPreviewType(MID2226_PREVIEWTYPE type, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StartDecode")]
        public static extern int StartDecode(string filename, MID2226_DECODE_TYPE dt, int devid);
        [DllImport(Dll, EntryPoint = "S2226_RegisterCallback")]
        public static extern int RegisterCallback(DataCallback cb, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StartCallback")]
        public static extern int StartCallback(int devid);
        [DllImport(Dll, EntryPoint = "S2226_RegisterCallbackRaw")]
        public static extern int RegisterCallbackRaw(DataCallback cb, int devid);
        [DllImport(Dll, EntryPoint = "S2226_StartCallbackRaw")]
        public static extern int StartCallbackRaw(int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetRawPreviewSize")]
        public static extern int SetRawPreviewSize(MID2226_PREVIEWSIZE size, int devid);

        [DllImport(Dll, EntryPoint = "S2226_OverlayTextIdx")]
        public static extern int OverlayTextIdx(int AtIndex, int m_iX, int m_iY, ref OVERLAY_TEXT_T overlay, int regionmask, int devid);
        [DllImport(Dll, EntryPoint = "S2226_OverlayImageIdx")]
        public static extern int OverlayImageIdx(int AtIndex, int m_iX, int m_iY, string imageFile, int regionmask, int devid);
        [DllImport(Dll, EntryPoint = "S2226_OverlayDel")]
        public static extern int OverlayDel(int AtIndex, int devid);
        [DllImport(Dll, EntryPoint = "S2226_UpdateOverlay")]
        public static extern int UpdateOverlay(int devid);
        [DllImport(Dll, EntryPoint = "S2226_Repaint")]
        public static extern int Repaint(ref IntPtr hdc, int devid);

        [DllImport(Dll, EntryPoint = "S2226_SetMergeMethod")]
        public static extern int SetMergeMethod(MID2226_FIELDALG merge, int unused_zero, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SnapshotToFile")]
        public static extern int SnapshotToFile(string filename, int filetype, int freezetime, int wait, int qual, int unused_zero, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SnapshotRaw")]
        public static extern int SnapshotRaw(byte[] image, int size, out image_raw_t raw_image, int freezetime, int wait, int devid);

        [DllImport(Dll, EntryPoint = "S2226_GetFirmwareVersions")]
        public static extern int GetFirmwareVersions(out uint fpga, out uint usb, out uint cpu, out uint boardid, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetSDKVersions")]
        public static extern int GetSDKVersions(int num, [Out] uint[] vers, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetSN")]
        public static extern int GetSN(out SN2226 sn, int devid);

        [DllImport(Dll, EntryPoint = "S2226_SetAudioGain")]
        public static extern int SetAudioGain(int gainL, int gainR, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioGain")]
        public static extern int GetAudioGain(ref int gainL, ref int gainR, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioAgc")]
        public static extern int SetAudioAgc(bool bOnL, bool bOnR, int gainL, int gainR, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioAgc")]
        public static extern int GetAudioAgc(ref bool bOnL, ref bool bOnR, ref int gainL, ref int gainR, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioBalanced")]
        public static extern int SetAudioBalanced(bool bBalanced, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioBalanced")]
        public static extern int GetAudioBalanced(ref bool bBalanced, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioOutputVol")]
        public static extern int SetAudioOutputVol(int val, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioOutputVol")]
        public static extern int GetAudioOutputVol(ref int val, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioRoute")]
        public static extern int SetAudioRoute(int route, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioRoute")]
        public static extern int GetAudioRoute(ref int route, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioOutputMono")]
        public static extern int SetAudioOutputMono(int extra_gain, bool bMute, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioOutputMono")]
        public static extern int GetAudioOutputMono(ref int extra_gain, ref bool bMute, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioOutputStereo")]
        public static extern int SetAudioOutputStereo(int extra_gain, bool bMute, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioOutputStereo")]
        public static extern int GetAudioOutputStereo(ref int extra_gain, ref bool bMute, int devid);
        [DllImport(Dll, EntryPoint = "S2226_SetAudioOutputHp")]
        public static extern int SetAudioOutputHP(int extra_gain, bool bMute, int devid);
        [DllImport(Dll, EntryPoint = "S2226_GetAudioOutputHp")]
        public static extern int GetAudioOutputHp(ref int extra_gain, ref bool bMute, int devid);

        /// <summary>
        /// Converts a UYVY (4:2:2) frame to 24-bit RGB, three bytes a pixel in R, G, B order,
        /// with the BT.601 equations.
        /// </summary>
        public static void uyvy_to_rgb(byte[] yuv, byte[] rgb, int width, int height)
        {
            for (int p = 0; p < width * height; p += 2)
            {
                int u = yuv[p * 2] - 128, y0 = yuv[p * 2 + 1], v = yuv[p * 2 + 2] - 128, y1 = yuv[p * 2 + 3];
                put_rgb(rgb, p * 3, y0, u, v);
                put_rgb(rgb, p * 3 + 3, y1, u, v);
            }
        }

        private static void put_rgb(byte[] rgb, int at, int y, int u, int v)
        {
            double c = 1.164 * (y - 16);
            rgb[at] = clamp(c + 1.596 * v);
            rgb[at + 1] = clamp(c - 0.392 * u - 0.813 * v);
            rgb[at + 2] = clamp(c + 2.017 * u);
        }

        private static byte clamp(double x)
        {
            return (byte)(x < 0 ? 0 : x > 255 ? 255 : Math.Round(x));
        }

        /// <summary>
        /// Writes an R, G, B frame as a 24-bit .bmp file (bottom-up rows of B, G, R, padded to four
        /// bytes).
        /// </summary>
        public static void save_rgb(string file, byte[] rgb, int width, int height)
        {
            int stride = (width * 3 + 3) & ~3;
            using (BinaryWriter w = new BinaryWriter(File.Create(file)))
            {
                w.Write((byte)'B'); w.Write((byte)'M');
                w.Write(54 + stride * height); w.Write(0); w.Write(54);
                w.Write(40); w.Write(width); w.Write(height); w.Write((short)1); w.Write((short)24);
                w.Write(0); w.Write(stride * height); w.Write(2835); w.Write(2835); w.Write(0); w.Write(0);
                byte[] row = new byte[stride];
                for (int y = height - 1; y >= 0; y--)
                {
                    for (int x = 0; x < width; x++)
                    {
                        int at = (y * width + x) * 3;
                        row[x * 3] = rgb[at + 2];
                        row[x * 3 + 1] = rgb[at + 1];
                        row[x * 3 + 2] = rgb[at];
                    }
                    w.Write(row);
                }
            }
        }
    }
}
