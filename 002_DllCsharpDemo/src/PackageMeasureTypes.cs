/*
 * Declares the managed side of the camera library's interface: enum values for block kinds and for
 * property, command and mode ids; sequential structs that Marshal copies out of native memory;
 * delegates that carry results toward the UI; and the P/Invoke entry points with their callback
 * types. Field order, field types and array sizes in the structs fix their byte layout. Changing
 * any of them shifts every later field the marshaler reads.
 */
using System;
using System.Runtime.InteropServices;

namespace DllCsharpDemo
{
    // The camera library's data types, ids and entry points as this program uses them. The
    // layouts are mirrored by the library's header (stubs/camera/PercipioPackageMeasure.h).

    public enum DATA_TYPE
    {
        IMAGE_TYPE_DEPTH = 0x01,
        IMAGE_TYPE_COLOR = 0x02,
        IMAGE_TYPE_RAW_XYZ = 0x03,
        IMAGE_TYPE_SETUPPER = 0x04,
        IMAGE_TYPE_PACKAGE = 0x10,
    }

    public enum BLOCK_FORMAT
    {
        MAT_FORMAT_GRAY = 0,
        MAT_FORMAT_UINT8 = 1,
        MAT_FORMAT_INT16 = 2,
        MAT_FORMAT_YUV422 = 3,
    }

    public enum BLOCK_PIXEL_TYPE
    {
        BLOCK_PIXEL_XYZ = 3,
    }

    public enum EVENT_TARGET
    {
        EVENT_TARGET_RESET_BG_IMAGE = 1,
    }

    public enum CMD_ID
    {
        I_CMD_RESET_BG_IMAGE = 1,
    }

    public enum WORK_MODE
    {
        SINGLE_MT = 1,
        CONTINUE_FAST = 2,
    }

    /// <summary>
    /// Flags lets the values combine: DETECT_PACKAGE | DETECT_PERSON is 0x3.
    /// </summary>
    [Flags]
    public enum DETECT_TYPE
    {
        DETECT_PACKAGE = 0x1,
        DETECT_PERSON = 0x2,
    }

    public enum PROP_ID
    {
        I_PROPERTY_bool_GRAB_DEPTH = 0x10000101,
        I_PROPERTY_bool_GRAB_COLOR = 0x10000102,
        I_PROPERTY_bool_GRAB_PM = 0x10000103,
        I_PROPERTY_bool_GRAB_P3D = 0x10000104,
        I_PROPERTY_bool_GRAB_SETUPPER = 0x10000105,
        I_PROPERTY_enum_WORK_MODE = 0x20000102,
        I_PROPERTY_bool_TRIGGER_MODE = 0x20010108,
        I_PROPERTY_bool_RGBD_REGISTER = 0x2001010B,
        I_PROPERTY_uint32_DETECT_TYPE = 0x30040101,
        I_PROPERTY_int32_BGG_NUM = 0x30040102,
        I_PROPERTY_uint32_PM_HEIGHT_UPDATE_MODE = 0x30040103,
        I_PROPERTY_bool_EXTRACT_BG = 0x30040104,
        I_PROPERTY_int2_BGG_ANCHOR = 0x30040106,
        I_PROPERTY_arry_POINT_CLOUD_ROI = 0x30040107,
        I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI = 0x30040108,
    }

    public enum PmPropertyId
    {
        PM_IMAGE_COLOR_RESOLUTION = 0x20010201,
        PM_IMAGE_REG_RESOLUTION = 0x20010202,
        PM_RECT_Y_MIN = 0x30040109,
        PM_RECT_Y_MAX = 0x3004010B,
        /// <summary>
        /// These three members reuse PROP_ID values, so PM_POINTCLOUD_VALID_POINT and
        /// I_PROPERTY_int2_BGG_ANCHOR both name 0x30040106 and reach the same property.
        /// </summary>
        PM_POINTCLOUD_VALID_POINT = PROP_ID.I_PROPERTY_int2_BGG_ANCHOR,
        PM_ROI_RECT = PROP_ID.I_PROPERTY_arry_POINT_CLOUD_ROI,
        PM_ROI_RECT_SAFE_ZONE = PROP_ID.I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI,
        PM_ROI_RECT_BG_AREA = 0x3004010C,
    }

    /// <summary>
    /// ImageHeader and PackageInfo both begin with this struct, so a pointer to either block can
    /// first be read as a BlockHeader to learn its dataType.
    /// </summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct BlockHeader
    {
        public int dataType;
    }

    /// <summary>The head of an image block; size bytes of the encoded image follow it.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct ImageHeader
    {
        public BlockHeader blk;
        public int width;
        public int height;
        public int size;
        /// <summary>
        /// Two bytes after four ints make 18 bytes, which int alignment pads to 20, so
        /// Marshal.SizeOf gives 20 for ImageHeader.
        /// </summary>
        public byte format;
        public byte pixelType;
    }

    /// <summary>A package result: size in mm, corners in image pixels, distances to the safe zone.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct PackageInfo
    {
        public BlockHeader blk;
        public int type;
        public float sizeX;
        public float sizeY;
        public float sizeZ;
        /// <summary>
        /// Eight floats are copied inline; with the other fields, PackageInfo takes 4 + 4 + 12 + 32
        /// + 32 + 16 = 100 bytes.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
        public float[] pixelPoints;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 8)]
        public float[] pixelPointsRGB;
        public float distanceLeft;
        public float distanceTop;
        public float distanceRight;
        public float distanceBottom;
    }

    /// <summary>The head of an event; error_id not 0 makes the payload an error text.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct XData
    {
        public int error_id;
        public int action_id;
        public int target_id;
        public int uid;
        public int length;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct CvRect
    {
        public int x;
        public int y;
        public int w;
        public int h;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct CvAnchor
    {
        public int xAnchor;
        public int yAnchor;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct CvResolution
    {
        public int hResolution;
        public int vResolution;
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct FixedSizeComp
    {
        public float xDirection;
        public float yDirection;
        public float zDirection;
    }

    /// <summary>
    /// A C# struct with no StructLayout attribute is still laid out sequentially, so pmPoint and
    /// BoxSize marshal field by field in declared order inside AllData.
    /// </summary>
    public struct pmPoint
    {
        public int x;
        public int y;
    }

    public struct BoxSize
    {
        public int sizeX;
        public int sizeY;
        public int sizeZ;
    }

    /// <summary>What the loader keeps of the stream: the last frames, the last box and the flags.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct AllData
    {
        /// <summary>
        /// A bool field in a marshaled struct defaults to a 4-byte Win32 BOOL, so each of these
        /// five flags takes four bytes.
        /// </summary>
        public bool running;
        public bool newData;
        public bool newDepth;
        public bool newColor;
        public bool newP3D;
        public BoxSize boxSize;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public pmPoint[] bounding;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 4)]
        public pmPoint[] boundingRGB;
        public int depth_width;
        public int depth_height;
        /// <summary>
        /// SizeConst = 1 makes the marshaler copy exactly one byte into each of these arrays,
        /// whatever the width and height fields say.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
        public byte[] depth_data;
        public int color_width;
        public int color_height;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
        public byte[] color_data;
        public int p3d_width;
        public int p3d_height;
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
        public byte[] p3d_data;
    }

    public delegate void UpdateDepthDelegate(byte[] depthBytes);
    public delegate void UpdateColorDelegate(byte[] colorBytes);
    public delegate void UpdatePMDelegate(AllData pmResults);
    public delegate void UpdateStatusMessageDelegate(string msg);
    public delegate void ShowPopupMessageDelegate(string msg);
    public delegate void HidePopupMessageDelegate();
    public delegate void ResetBgImageOverDelegate(int left);

    public class PercipioPackageMeasure_Base
    {
        /// <summary>
        /// Cdecl tells the marshaler that the native caller uses the C calling convention. The
        /// default for such delegates on Windows is StdCall, and on x86 the two clean up the stack
        /// differently.
        /// </summary>
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void TYAppData_CallBack(IntPtr head, IntPtr data, IntPtr user_data);
        [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
        public delegate void TYAppEvent_CallBack(IntPtr head, IntPtr data, IntPtr user_data);

        // Kept here so the collector leaves the delegates alive while the library holds them.
        public static TYAppData_CallBack AppDataFunc;
        public static TYAppEvent_CallBack AppEventFunc;
    }

    /// <summary>
    /// The template of the library's entry points; TyPMLoader binds copies of these to the
    /// library that App.config names.
    /// </summary>
    public class PercipioPackageMeasure_Singlemt
    {
        /// <summary>
        /// The library file name that DllImport loads on the first call into any of these methods.
        /// </summary>
        const string Library = "PercipioPackageMeasure-Singlemt.dll";

        /// <summary>
        /// argv is passed as an array of raw pointers, so each entry must point to native memory
        /// that stays valid through the call.
        /// </summary>
        [DllImport(Library)] public static extern Int32 TYAppInit(Int32 argc, IntPtr[] argv);
        [DllImport(Library)] public static extern Int32 TYAppDeinit();
        [DllImport(Library)] public static extern Int32 TYAppSetDataCallback(PercipioPackageMeasure_Base.TYAppData_CallBack callback, IntPtr user_data);
        [DllImport(Library)] public static extern Int32 TYAppSetEventCallback(PercipioPackageMeasure_Base.TYAppEvent_CallBack callback, IntPtr user_data);
        [DllImport(Library)] public static extern Int32 TYAppStart();
        [DllImport(Library)] public static extern Int32 TYAppStop();
        [DllImport(Library)] public static extern Int32 TYAppCalcOnce();
        /// <summary>
        /// buff and pfilled are raw pointers: the caller supplies native memory of at least buflen
        /// bytes and a slot for pfilled, and frees both afterwards.
        /// </summary>
        [DllImport(Library)] public static extern Int32 TYAppReadProperty(Int32 prop_id, IntPtr buff, Int32 buflen, IntPtr pfilled);
        [DllImport(Library)] public static extern Int32 TYAppWriteProperty(Int32 prop_id, IntPtr buff, Int32 buflen);
        [DllImport(Library)] public static extern Int32 TYAppWriteCmd(Int32 cmd_id);
        /// <summary>
        /// Returns nothing; its results are written through pStatus and into the size-byte buffer
        /// at pMsg.
        /// </summary>
        [DllImport(Library)] public static extern void TYAppLastError(IntPtr pStatus, IntPtr pMsg, Int32 size);
    }
}
