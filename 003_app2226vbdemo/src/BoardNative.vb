''' <summary>
''' Declares the managed bindings to the board's native library: enums, bit constants and structures
''' whose layout must match what the native side reads and writes, plus one Declare per exported
''' function. Nearly every function takes a devid and returns an Integer status. Results come back
''' through ByRef parameters, through arrays the caller allocates, or through structures filled in
''' place, not through the return value. The Declare statements name no charset, so every String
''' parameter goes out as a null-terminated ANSI copy, which is the Visual Basic default. A few
''' socket helpers in the same library return a socket value and an address pointer, and later
''' helper calls take both back.
''' </summary>
Module BoardNative

    ''' <summary>
    ''' Upper bound on boards in one enumeration. It is also the element count named in the
    ''' marshaling attribute of S2226_Enumerate, so the array passed there should hold this many
    ''' entries.
    ''' </summary>
    Public Const MAX_DEVICES As Integer = 32

    'enum MID2226_INPUT
    Enum MID2226_INPUT
        ''' <summary>
        ''' Members without explicit values are numbered from 0 in declaration order, so COMPOSITE_0
        ''' is 0 and SDI_720P24 is 15. The native side receives these integers, so inserting or
        ''' reordering a member shifts every later value.
        ''' </summary>
        COMPOSITE_0
        SVIDEO_0
        COMPOSITE_1
        SVIDEO_1
        SD_COLORBARS
        COLORBARS_720P
        COLORBARS_1080I
        SDI_SD
        SDI_720P
        SDI_1080I
        COLORBARS_1080P30
        COLORBARS_1080P24
        COLORBARS_720P24
        SDI_1080P30
        SDI_1080P24
        SDI_720P24
        ''' <summary>
        ''' Takes the next value, 16, which equals the number of members above it. It works as a
        ''' count or loop bound, not as an input to select.
        ''' </summary>
        NUM
    End Enum
    'enum MID2226_DECODE_TYPE
    Enum MID2226_DECODE_TYPE
        ''' <summary>
        ''' The explicit values 0 through 7 are what S2226_StartDecode and S2226_StartDecodeMem
        ''' receive as dt.
        ''' </summary>
        MID2226_DECODE_480I = 0
        MID2226_DECODE_576I = 1
        MID2226_DECODE_720P_50 = 2
        MID2226_DECODE_720P_5994 = 3
        MID2226_DECODE_720P_60 = 4
        MID2226_DECODE_1080I_50 = 5
        MID2226_DECODE_1080I_5994 = 6
        MID2226_DECODE_1080I_60 = 7
    End Enum
    'enum MID2226_VIDSYS
    Enum MID2226_VIDSYS
        ''' <summary>
        ''' Numbering starts at 1, so a variable left at its default of 0 matches no member until
        ''' S2226_GetVidSys writes over it through ByRef.
        ''' </summary>
        MID2226_VIDSYS_PAL = 1
        MID2226_VIDSYS_NTSC = 2
    End Enum
    'enum MID2226_FIELDALG
    Enum MID2226_FIELDALG
        ''' <summary>
        ''' Implicitly numbered 0 to 3 in order. S2226_SetMergeMethod passes the chosen member as an
        ''' Integer.
        ''' </summary>
        MID2226_FIELDALG_NONE
        MID2226_FIELDALG_DUP
        MID2226_FIELDALG_MERGE
        MID2226_FIELDALG_INTER
    End Enum
    'enum MID2226_MUX_MPEG_IN_TYPE
    Enum MID2226_MUX_MPEG_IN_TYPE
        ''' <summary>
        ''' Each audio mux enum has its own numbering, so one source has different values in
        ''' different enums. For example, line in is 0 here, 2 in the line-out enum and 0 in the
        ''' SDI-out enum, while SDI in is 2, 1 and 3. Pass each enum only to its own SetAudioMux
        ''' function.
        ''' </summary>
        AMUX_MPEG_IN_LINE_IN = 0
        AMUX_MPEG_IN_TONE = 1
        AMUX_MPEG_IN_SDI_IN = 2
    End Enum
    'enum MID2226_MUX_LINE_OUT_TYPE
    Enum MID2226_MUX_LINE_OUT_TYPE
        AMUX_LINE_OUT_MPEG_OUT = 0
        AMUX_LINE_OUT_SDI_IN = 1
        AMUX_LINE_OUT_LINE_IN = 2
    End Enum
    'enum MID2226_MUX_SDI_OUT_TYPE
    Enum MID2226_MUX_SDI_OUT_TYPE
        AMUX_SDI_OUT_LINE_IN = 0
        AMUX_SDI_OUT_MPEG_OUT = 1
        AMUX_SDI_OUT_TONE = 2
        AMUX_SDI_OUT_SDI_IN = 3
    End Enum

    'enum MID2226_PREVIEWTYPE
    Enum MID2226_PREVIEWTYPE
        ''' <summary>
        ''' Both values are fixed explicitly, and S2226_SetPreviewType receives them as integers.
        ''' </summary>
        MID2226_PREVIEWTYPE_DECODED = 0
        MID2226_PREVIEWTYPE_RAW = 1
    End Enum


    Declare Function S2226_OpenBoard Lib "mid2226_x64.dll" (ByVal board As Integer) As Integer
    ''' <summary>
    ''' Takes an hdev value, while the other functions in this module identify the board by devid.
    ''' </summary>
    Declare Function S2226_CloseBoard Lib "mid2226_x64.dll" (ByVal hdev As Integer) As Integer

    ''' <summary>
    ''' Sequential layout: a 4-byte unsigned serial followed by three single bytes, padded to 8
    ''' bytes in total. Native code sees this same size both here and nested inside
    ''' S2226_DEVICE_INFO.
    ''' </summary>
    Structure SN2226
        ''DLLEXPORT int S2226_GetSN(SN2226_t* sn, int devid);
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.U4)> _
        Public serial_number As UInteger

        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.U1)> _
        Public month As Byte
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.U1)> _
        Public day As Byte
        ''' <summary>
        ''' A single byte holds only 0 to 255.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.U1)> _
        Public year As Byte

    End Structure

    ''' <summary>
    ''' A 4-byte boardNum followed by the 8-byte SN2226 gives 12 bytes per element. S2226_Enumerate
    ''' writes an array of these, so any change to either structure moves every later entry to a
    ''' wrong offset.
    ''' </summary>
    Structure S2226_DEVICE_INFO
        ''DLLEXPORT int S2226_Enumerate(int * pCount, S2226_DEVICE_INFO * devinfo);
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.I4)> _
        Public boardNum As Integer
        Public serialNumber As SN2226
    End Structure

    ''' <summary>
    ''' The Out attribute makes the marshaler copy native writes back into the managed array after
    ''' the call, and pCount is ByRef so the native side can set it. Allocate with New
    ''' S2226_DEVICE_INFO(MAX_DEVICES - 1) so the array has the 32 elements that SizeConst names.
    ''' </summary>
    Declare Function S2226_Enumerate Lib "mid2226_x64.dll" (ByRef pCount As Integer, <System.Runtime.InteropServices.[Out](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPArray, SizeConst:=MAX_DEVICES)> ByVal devinfo() As S2226_DEVICE_INFO) As Integer

    ''' <summary>
    ''' bUpdateNow is an Integer, not a Boolean, so pass 0 or a nonzero value.
    ''' </summary>
    Declare Function S2226_SetInput Lib "mid2226_x64.dll" (ByVal input As MID2226_INPUT, ByVal bUpdateNow As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_SetBitrate Lib "mid2226_x64.dll" (ByVal bitrate As Integer, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' Get functions write the current setting through the ByRef parameter. The returned Integer is
    ''' the status, not the setting.
    ''' </summary>
    Declare Function S2226_GetInput Lib "mid2226_x64.dll" (ByRef input As MID2226_INPUT, ByVal devid As Integer) As Integer

    Declare Function S2226_SetVidSys Lib "mid2226_x64.dll" (ByVal vidsys As MID2226_VIDSYS, ByVal devid As Integer) As Integer
    Declare Function S2226_GetVidSys Lib "mid2226_x64.dll" (ByRef vidsys As MID2226_VIDSYS, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' A Boolean in a Declare is marshaled as a 4-byte Win32 BOOL by default. The native side
    ''' therefore sees a full int here, and the ByRef Get form reads one back.
    ''' </summary>
    Declare Function S2226_SetReducedClock Lib "mid2226_x64.dll" (ByVal bReduced As Boolean, ByVal devid As Integer) As Integer
    Declare Function S2226_GetReducedClock Lib "mid2226_x64.dll" (ByRef bReduced As Boolean, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Because it holds an inline string and Booleans, the structure is not blittable.
    ''' S2226_GetStatus works on a native copy that the marshaler converts back afterwards.
    ''' </summary>
    Structure MID2226STATUS
        ''DLLEXPORT int S2226_GetStatus (MID2226STATUS * status, int devid);
        Public iFileSize As Integer
        ''' <summary>
        ''' Inline fixed buffer of 260 ANSI characters. The string read back stops at the first
        ''' null, and a longer value assigned here is cut to 259 characters plus the terminator.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> _
            Public szFilePath As String
        ''' <summary>
        ''' Each Boolean field takes 4 bytes in the native layout by default, so two 4-byte flags
        ''' follow the path buffer.
        ''' </summary>
        Public bIsRecording As Boolean
        Public bIsRunning As Boolean

    End Structure
    Declare Function S2226_GetStatus Lib "mid2226_x64.dll" (ByRef status As MID2226STATUS, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' filename goes out as an ANSI copy. Characters outside the current code page are replaced
    ''' during that conversion, so such paths may not reach the native side intact.
    ''' </summary>
    Declare Function S2226_StartRecord Lib "mid2226_x64.dll" (ByVal filename As String, ByVal devid As Integer) As Integer

    Declare Function S2226_SetLevels Lib "mid2226_x64.dll" (ByVal param As Integer, ByVal value As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetLevel Lib "mid2226_x64.dll" (ByVal param As Integer, ByRef value As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' The left and right gains travel as separate Integers, and the Get form fills both through
    ''' ByRef.
    ''' </summary>
    Declare Function S2226_SetAudioGain Lib "mid2226_x64.dll" (ByVal gainL As Integer, ByVal gainR As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioGain Lib "mid2226_x64.dll" (ByRef gainL As Integer, ByRef gainR As Integer, ByVal devid As Integer) As Integer


    ''' <summary>
    ''' Takes per-channel on/off flags as 4-byte BOOLs plus per-channel gains. The Get form returns
    ''' all four through ByRef.
    ''' </summary>
    Declare Function S2226_SetAudioAgc Lib "mid2226_x64.dll" (ByVal bOnL As Boolean, ByVal bOnR As Boolean, ByVal gainL As Integer, ByVal gainR As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioAgc Lib "mid2226_x64.dll" (ByRef bOnL As Boolean, ByRef bOnR As Boolean, ByRef gainL As Integer, ByRef gainR As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioBalanced Lib "mid2226_x64.dll" (ByVal bBalanced As Boolean, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioBalanced Lib "mid2226_x64.dll" (ByRef bBalanced As Boolean, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioOutputVol Lib "mid2226_x64.dll" (ByVal val As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioOutputVol Lib "mid2226_x64.dll" (ByRef val As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioOutputMono Lib "mid2226_x64.dll" (ByVal extra_gain As Integer, ByVal bMute As Boolean, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioOutputMono Lib "mid2226_x64.dll" (ByRef extra_gain As Integer, ByRef bMute As Boolean, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioOutputHp Lib "mid2226_x64.dll" (ByVal extra_gain As Integer, ByVal bMute As Boolean, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioOutputHp Lib "mid2226_x64.dll" (ByRef extra_gain As Integer, ByRef bMute As Boolean, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioOutputStereo Lib "mid2226_x64.dll" (ByVal extra_gain As Integer, ByVal bMute As Boolean, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioOutputStereo Lib "mid2226_x64.dll" (ByRef extra_gain As Integer, ByRef bMute As Boolean, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioRoute Lib "mid2226_x64.dll" (ByVal route As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioRoute Lib "mid2226_x64.dll" (ByRef route As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_StartCallback Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer


    ' typedef int (CALLBACK * DataCallback)(U8 * data, int size, int devid);
    Delegate Function DataCallback(ByVal data As IntPtr, ByVal size As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' The delegate reaches native code as a function pointer. Keep a reference to the instance,
    ''' for example in a field, for as long as the native side may call it, because a collected
    ''' delegate leaves native code calling freed memory. Inside the callback, data is a bare
    ''' pointer to size bytes, copied out with Marshal.Copy.
    ''' </summary>
    Declare Function S2226_RegisterCallback Lib "mid2226_x64.dll" (ByVal cb As DataCallback, ByVal devid As Integer) As Integer

    Declare Function S2226_StartDecode Lib "mid2226_x64.dll" (ByVal filename As String, ByVal dt As MID2226_DECODE_TYPE, ByVal devid As Integer) As Integer
    Declare Function S2226_SetPreviewType Lib "mid2226_x64.dll" (ByVal type As MID2226_PREVIEWTYPE, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' hwnd is a raw window handle, for example a control's Handle property.
    ''' </summary>
    Declare Function S2226_StartPreview Lib "mid2226_x64.dll" (ByVal hwnd As IntPtr, ByVal devid As Integer) As Integer
    Declare Function S2226_StartPreviewAndRecord Lib "mid2226_x64.dll" (ByVal hwnd As IntPtr, ByVal pszFileName As String, ByVal devid As Integer) As Integer

    Declare Function S2226_StopStream Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Inline layout: two 256-character ANSI buffers, three Integers and a 10-character reserved
    ''' buffer. A text or font path longer than 255 characters is truncated, because ByValTStr keeps
    ''' the last slot for the null terminator.
    ''' </summary>
    Structure OVERLAY_TEXT_T
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public text As String
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)> _
        Public fontfile As String

        Public fontsize As Integer
        Public txtcolor As Integer
        Public backcolor As Integer
        <System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=10)> _
        Public reserved As String

    End Structure

    'extern "C" DLLEXPORT int S2226_OverlayText (int m_iX, int m_iY, OVERLAY_TEXT_T & overlay, int regionmask, int devid);
    Declare Function S2226_OverlayText Lib "mid2226_x64.dll" (ByVal m_iX As Integer, ByVal m_iY As Integer, ByRef overlay As OVERLAY_TEXT_T, ByVal regionmask As Integer, ByVal devid As Integer) As Integer
    'extern "C" DLLEXPORT int S2226_OverlayTextIdx (int AtIndex, int m_iX, int m_iY, OVERLAY_TEXT_T & overlay, int regionmask, int devid);
    Declare Function S2226_OverlayTextIdx Lib "mid2226_x64.dll" (ByVal AtIndex As Integer, ByVal m_iX As Integer, ByVal m_iY As Integer, ByRef overlay As OVERLAY_TEXT_T, ByVal regionmask As Integer, ByVal devid As Integer) As Integer

    ''DLLEXPORT int S2226_OverlayImage (int m_iX, int m_iY, char * imageFile, int regionmask, int devid);
    Declare Function S2226_OverlayImage Lib "mid2226_x64.dll" (ByVal m_iX As Integer, ByVal m_iY As Integer, ByVal imageFile As String, ByVal regionmask As Integer, ByVal devid As Integer) As Integer
    ''DLLEXPORT int S2226_OverlayImageIdx(int AtIndex, int m_iX, int m_iY, char * imageFile, int regionmask, int devid);
    Declare Function S2226_OverlayImageIdx Lib "mid2226_x64.dll" (ByVal AtIndex As Integer, ByVal m_iX As Integer, ByVal m_iY As Integer, ByVal imageFile As String, ByVal regionmask As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Returns six values through ByRef. Value comes back as a bare IntPtr, so managed code
    ''' receives no length or type for whatever it points to.
    ''' </summary>
    Declare Function S2226_GetOverlayIdx Lib "mid2226_x64.dll" (ByVal WinIndex As Integer, ByRef Type As Integer, ByRef Region As Integer, ByRef Group As Integer, ByRef Xpos As Integer, ByRef Ypos As Integer, ByRef Value As IntPtr, ByVal devid As Integer) As Integer

    Declare Function S2226_OverlayBackgroundColor Lib "mid2226_x64.dll" (ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_MoveOverlay Lib "mid2226_x64.dll" (ByVal WinIndex As Integer, ByVal xpos As Integer, ByVal ypos As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_OverlayDelXY Lib "mid2226_x64.dll" (ByVal xpos As Integer, ByVal ypos As Integer, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' S2226_OverlayDel removes an overlay by index, while S2226_OverlayDelXY removes one by
    ''' position.
    ''' </summary>
    Declare Function S2226_OverlayDel Lib "mid2226_x64.dll" (ByVal AtIndex As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_UpdateOverlay Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer
    Declare Function S2226_ClearOverlay Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer
    Declare Function S2226_ClearOverlayRegion Lib "mid2226_x64.dll" (ByVal regionmask As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_SetOverlayRegion Lib "mid2226_x64.dll" (ByVal regionmask As Integer, ByVal devid As Integer) As Integer

    ' Interlace/progressive conversion method
    'int S2226_SetMergeMethod(MID2226_FIELDALG merge, int unused_zero, int devid);

    Declare Function S2226_SetMergeMethod Lib "mid2226_x64.dll" (ByVal merge As MID2226_FIELDALG, ByVal unused_zero As Integer, ByVal devid As Integer) As Integer

    ''DLLEXPORT int S2226_SnapshotToFile(const char* filename, int filetype, int freezetime, int wait, int qual, int unused_zero, int devid);

    Declare Function S2226_SnapshotToFile Lib "mid2226_x64.dll" (ByVal filename As String, ByVal filetype As Integer, ByVal freezetime As Integer, ByVal wait As Integer, ByVal qual As Integer, ByVal unused_zero As Integer, ByVal devid As Integer) As Integer

    ' hard-coded to jpeg for now. freezetime==0 for no freeze.
    ''DLLEXPORT int S2226_SnapshotToMem(unsigned char *image, int size, int freezetime, int wait, int devid);

    Declare Function S2226_SnapshotToMem Lib "mid2226_x64.dll" (ByRef image As Byte, ByVal size As Integer, ByVal freezetime As Integer, ByVal wait As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' In a 64-bit process each IntPtr is 8 bytes. Each Integer size is therefore padded to 8 bytes
    ''' so the next pointer stays aligned, and the structure is 32 bytes. The planes are read with
    ''' Marshal.Copy(Plane0Ptr, buffer, 0, size0) and the same call for Plane1Ptr with size1.
    ''' </summary>
    Structure IMAGE_RAW_T
        Public Plane0Ptr As IntPtr ' first field of interleaved image [planar, YCBCR] proto2level YUV422
        Public size0 As Integer
        Public Plane1Ptr As IntPtr ' second field of interleaved image
        Public size1 As Integer

    End Structure

    ' sets both image and raw_image. returns JPEG compressed captured image
    Declare Function S2226_SnapshotRaw Lib "mid2226_x64.dll" (ByRef image As Byte, ByVal size As Integer, ByRef raw_image As IMAGE_RAW_T, ByVal freezetime As Integer, ByVal wait As Integer, ByVal devid As Integer) As Integer

    Public Const FPGAVER_FIX_SCALEDCOMPOSITE As Integer = 45

    ''DLLEXPORT int S2226_GetFirmwareVersions(U32 * fpga, U32 * usb, U32 * cpu, U32 * boardid, int devid);
    ''DLLEXPORT int S2226_GetSDKVersions(U32 num, U32 vers[SDK_VERSION_TYPES], int devid);

    Declare Function S2226_GetFirmwareVersions Lib "mid2226_x64.dll" (ByRef fpga As Integer, ByRef usb As Integer, ByRef cpu As Integer, ByRef boardid As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Distinct single bits 1, 2 and 4, so they can be combined with Or into a value with no
    ''' overlap.
    ''' </summary>
    Public Const MID2226_FILE_JPEG As Integer = &H1
    Public Const MID2226_FILE_BMP As Integer = &H2
    Public Const MID2226_FILE_PPM As Integer = &H4

    ''' <summary>
    ''' Single bits that OR together into a mask. For example, MONITOR Or MPEG is 3, and all three
    ''' together give 7.
    ''' </summary>
    Public Const MID2226_REGION_MONITOR As Integer = &H1
    Public Const MID2226_REGION_MPEG As Integer = &H2
    Public Const MID2226_REGION_STILL As Integer = &H4

    ''' <summary>
    ''' Equals the three index constants 0 to 2 below, one per slot. It is also the SizeConst of the
    ''' vers array in S2226_GetSDKVersions, so allocate that array with New UInt32(MAX_IDX - 1).
    ''' </summary>
    Public Const MAX_IDX As Integer = 3
    Public Const IDX_VERSION_DRIVER_SYS As Integer = &H0
    Public Const IDX_VERSION_DRIVER_PROXY As Integer = &H1
    Public Const IDX_VERSION_DLL As Integer = &H2

    ''' <summary>
    ''' Distinct bits 1, 2, 4 and 8. Any combination ORs to a unique value; for example, CONTRAST Or
    ''' HUE is 9.
    ''' </summary>
    Public Const MID2226_LEVEL_CONTRAST As Integer = &H1
    Public Const MID2226_LEVEL_BRIGHTNESS As Integer = &H2
    Public Const MID2226_LEVEL_SATURATION As Integer = &H4
    Public Const MID2226_LEVEL_HUE As Integer = &H8

    ''' <summary>
    ''' Negative Integers, so they can never be confused with a zero or positive status.
    ''' </summary>
    Public Const MID2226_ERR_FWVERSION As Integer = -11
    Public Const MID2226_ERR_DRIVER As Integer = -12
    Public Const MID2226_ERR_SETOUTPUT As Integer = -13

    ''' <summary>
    ''' The Out attribute copies the UInt32 values back after the call. The array travels as a
    ''' pointer, so num should not exceed vers.Length.
    ''' </summary>
    Declare Function S2226_GetSDKVersions Lib "mid2226_x64.dll" (ByVal num As Integer, <System.Runtime.InteropServices.[Out](), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPArray, SizeConst:=MAX_IDX)> _
                ByVal vers As UInt32(), ByVal devid As Integer) As Integer

    ' DLLEXPORT int S2226_SetNotify (HANDLE hNotifyApp, UINT mMessage, int devid);
    Declare Function S2226_SetNotify Lib "mid2226_x64.dll" (ByVal hNotifyApp As IntPtr, ByVal mMessage As UInt32, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Same parameters as S2226_SetNotify: a window handle and a message number passed as UInt32.
    ''' </summary>
    Declare Function S2226_SetNotifyError Lib "mid2226_x64.dll" (ByVal hNotifyApp As IntPtr, ByVal mMessage As UInt32, ByVal devid As Integer) As Integer

    ' DLLEXPORT int S2226_GetErrorRegisters (int num, unsigned short reg[], int devid);
    Declare Function S2226_GetErrorRegisters Lib "mid2226_x64.dll" (ByVal num As Integer, ByRef reg() As UInt16, ByVal devid As Integer) As Integer

    Declare Function S2226_TestDeviceRemoval Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer
    Declare Function S2226_TestDecodeDone Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer

    Declare Function S2226_Repaint Lib "mid2226_x64.dll" (ByVal hdc As IntPtr, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' The SN2226 passed ByRef is filled in place with the serial and the three date bytes.
    ''' </summary>
    Declare Function S2226_GetSN Lib "mid2226_x64.dll" (ByRef sn As SN2226, ByVal devid As Integer) As Integer

    Declare Function S2226_SetOutput Lib "mid2226_x64.dll" (ByVal type As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_StartDecodeMem Lib "mid2226_x64.dll" (ByVal dt As MID2226_DECODE_TYPE, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' data travels as a bare pointer, so len must not exceed data.Length.
    ''' </summary>
    Declare Function S2226_SendData Lib "mid2226_x64.dll" (ByVal data As Byte(), ByVal len As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_StartRawPreview Lib "mid2226_x64.dll" (ByVal hwnd As IntPtr, ByVal devid As Integer) As Integer
    Declare Function S2226_StopRawPreview Lib "mid2226_x64.dll" (ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioMuxMpegIn Lib "mid2226_x64.dll" (ByVal source As MID2226_MUX_MPEG_IN_TYPE, ByVal devid As Integer) As Integer
    Declare Function S2226_SetAudioMuxLineOut Lib "mid2226_x64.dll" (ByVal source As MID2226_MUX_LINE_OUT_TYPE, ByVal devid As Integer) As Integer
    Declare Function S2226_SetAudioMuxSdiOut Lib "mid2226_x64.dll" (ByVal source As MID2226_MUX_SDI_OUT_TYPE, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioMtrHoldTime Lib "mid2226_x64.dll" (ByVal val As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioMtrHoldTime Lib "mid2226_x64.dll" (ByRef val As Integer, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' The Alias binds this Declare to an export whose name starts with an underscore. Without the
    ''' Alias, the runtime would look up the plain name and throw EntryPointNotFoundException on the
    ''' first call.
    ''' </summary>
    Declare Function S2226_SetAudioMtrHoldRelease Lib "mid2226_x64.dll" Alias "_S2226_SetAudioMtrHoldRelease" (ByVal val As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioMtrHoldRelease Lib "mid2226_x64.dll" Alias "_S2226_GetAudioMtrHoldRelease" (ByRef val As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioMtrTest Lib "mid2226_x64.dll" (ByVal val As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioMtrTest Lib "mid2226_x64.dll" (ByRef val As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_SetAudioMtrChnSel Lib "mid2226_x64.dll" (ByVal val As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_GetAudioMtrChnSel Lib "mid2226_x64.dll" (ByRef val As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' Left and right values come back through the two ByRef parameters.
    ''' </summary>
    Declare Function S2226_GetAudioMtrLevel Lib "mid2226_x64.dll" (ByRef audl As Integer, ByRef audr As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_GetAudioMtr_dB Lib "mid2226_x64.dll" (ByRef db_l As Integer, ByRef db_r As Integer, ByVal devid As Integer) As Integer
    ''' <summary>
    ''' Hold and clip values for both channels come back through four ByRef parameters.
    ''' </summary>
    Declare Function S2226_GetAudioMtrHold Lib "mid2226_x64.dll" (ByRef hld_l As Integer, ByRef hld_r As Integer, ByRef clip_l As Integer, ByRef clip_r As Integer, ByVal devid As Integer) As Integer

    Declare Function S2226_GetDebugStats Lib "mid2226_x64.dll" (ByRef s1 As Integer, ByRef s2 As Integer, ByRef s3 As Integer, ByRef s4 As Integer, ByVal devid As Integer) As Integer
    Declare Function S2226_CheckInput Lib "mid2226_x64.dll" (ByRef ilst As Integer, ByVal devid As Integer) As Integer

    ''' <summary>
    ''' These names follow Winsock's WSAStartup and WSACleanup, which must bracket all socket use.
    ''' Call this before the init helpers, and call the cleanup only after every socket has been
    ''' closed.
    ''' </summary>
    Declare Function vb_helper_WSAStartup Lib "mid2226_x64.dll" () As Integer
    Declare Function vb_helper_WSACleanup Lib "mid2226_x64.dll" () As Integer

    ''' <summary>
    ''' Takes back the s and addr pair that one of the init helpers returned.
    ''' </summary>
    Declare Function vb_helper_closesocket Lib "mid2226_x64.dll" (ByVal s As Integer, ByVal addr As IntPtr) As Integer
    ''' <summary>
    ''' s and addr are ByRef outputs. Keep both, because vb_helper_sendto needs addr and
    ''' vb_helper_closesocket needs the pair.
    ''' </summary>
    Declare Function vb_helper_init_socket_send Lib "mid2226_x64.dll" (ByVal ip As Integer, ByVal port As Integer, ByRef s As Integer, ByRef addr As IntPtr) As Integer
    Declare Function vb_helper_init_socket_recv Lib "mid2226_x64.dll" (ByVal ip As Integer, ByVal port As Integer, ByRef s As Integer, ByRef addr As IntPtr) As Integer

    ''' <summary>
    ''' The array is passed as a bare pointer, so len must not exceed data.Length.
    ''' </summary>
    Declare Function vb_helper_sendto Lib "mid2226_x64.dll" (ByVal s As Integer, ByVal data As Byte(), ByVal len As Integer, ByVal flags As Integer, ByVal addr As IntPtr) As Integer
    ''' <summary>
    ''' Like sendto, this passes data as a bare pointer, so len must not exceed data.Length.
    ''' </summary>
    Declare Function vb_helper_recv Lib "mid2226_x64.dll" (ByVal s As Integer, ByVal data As Byte(), ByVal len As Integer, ByVal flags As Integer) As Integer

End Module
