/*
 * Loads a native measurement library through a P/Invoke type built at run time, binds its exported
 * functions to static delegates and drives a capture session with them. The usual order is initPM
 * (TYAppInit), then loadPM or loadInstall on a worker thread, which registers localDataFun and
 * localEventFun, writes properties, calls TYAppStart and loops while gdata.running is true.
 * localDataFun reads each native block header and hands the block to a handler that copies image,
 * point or package data into the shared static gdata and raises events. unloadPM, destroyPM or
 * unloadInstall clears gdata.running and waits on mPmEvent, which the loop sets when it exits
 * after TYAppStop. The property helpers pass the addresses of stack locals to TYAppReadProperty or
 * TYAppWriteProperty and copy the result out only when the status is zero.
 */
using System;
using System.Configuration;
using System.Runtime.InteropServices;

namespace DllCsharpDemo
{
    /// Demo of TY-PM project (Loader and callback)
    public class TyPMLoader
    {
        /// <summary>
        /// Proxy type emitted by the static constructor; every delegate below is bound to one of
        /// its methods by name.
        /// </summary>
        private static Type _dynamicType = null;
        /// <summary>
        /// Runs once, before the first use of any static member, so the delegates are bound before
        /// initPM or any loader method can call them. If a method name is not found, GetMethod
        /// returns null, CreateDelegate throws, and the type initializer fails; every later use of
        /// the class then throws TypeInitializationException.
        /// </summary>
        static TyPMLoader()
        {
            // The proxy copies the public static methods of the given declaration type, and the
            // base name becomes the prefix of the assembly, module, type and saved file names.
            _dynamicType = CreateDynamicType(typeof(PercipioPackageMeasure_Singlemt), "PercipioPackageMeasure");

            // Guards against a null result; CreateDynamicType otherwise either returns the baked
            // type or throws.
            if (_dynamicType == null)
                throw new System.Exception();

            // CreateDelegate needs each proxy method's signature to match its delegate type
            // exactly. The return type and parameter types come from the declaration type, so the
            // delegate types at the bottom of the class must be changed together with it.
            TYAppInit = Delegate.CreateDelegate(typeof(TYAppInitDelegate), 
                                                _dynamicType.GetMethod("TYAppInit")) as TYAppInitDelegate;
            TYAppDeinit = Delegate.CreateDelegate(typeof(TYAppDeinitDelegate), 
                                                  _dynamicType.GetMethod("TYAppDeinit")) as TYAppDeinitDelegate;
            TYAppSetDataCallback = Delegate.CreateDelegate(typeof(TYAppSetDataCallbackDelegate), 
                                                           _dynamicType.GetMethod("TYAppSetDataCallback")) as TYAppSetDataCallbackDelegate;
            TYAppSetEventCallback = Delegate.CreateDelegate(typeof(TYAppSetEventCallbackDelegate), 
                                                            _dynamicType.GetMethod("TYAppSetEventCallback")) as TYAppSetEventCallbackDelegate;
            TYAppStart = Delegate.CreateDelegate(typeof(TYAppStartDelegate), 
                                                 _dynamicType.GetMethod("TYAppStart")) as TYAppStartDelegate;
            TYAppStop = Delegate.CreateDelegate(typeof(TYAppStopDelegate), 
                                                _dynamicType.GetMethod("TYAppStop")) as TYAppStopDelegate;
            TYAppCalcOnce = Delegate.CreateDelegate(typeof(TYAppCalcOnceDelegate), 
                                                    _dynamicType.GetMethod("TYAppCalcOnce")) as TYAppCalcOnceDelegate;
            TYAppReadProperty = Delegate.CreateDelegate(typeof(TYAppReadPropertyDelegate), 
                                                        _dynamicType.GetMethod("TYAppReadProperty")) as TYAppReadPropertyDelegate;
            TYAppWriteProperty = Delegate.CreateDelegate(typeof(TYAppWritePropertyDelegate), 
                                                         _dynamicType.GetMethod("TYAppWriteProperty")) as TYAppWritePropertyDelegate;
            TYAppWriteCmd = Delegate.CreateDelegate(typeof(TYAppWriteCmdDelegate), 
                                                    _dynamicType.GetMethod("TYAppWriteCmd")) as TYAppWriteCmdDelegate;
            // TYAppLastError is the only binding with a void return; GetLastError reads its status
            // through a pointer argument instead.
            TYAppLastError = Delegate.CreateDelegate(typeof(TYAppLastErrorDelegate), 
                                                    _dynamicType.GetMethod("TYAppLastError")) as TYAppLastErrorDelegate;

        }


        /// Dynamic proxy dll
        private static System.Type CreateDynamicType(System.Type originalType, string dynamicBaseName)
        {
            // For a base name B the code names the assembly "BAssembly", the module "BModule", the
            // saved file "B.dll" and the type "BType", so the static constructor's base name
            // yields names such as "PercipioPackageMeasureAssembly".
            System.Reflection.AssemblyName dynamicAssemblyName = new System.Reflection.AssemblyName();
            dynamicAssemblyName.Name = dynamicBaseName + "Assembly";

            // RunAndSave lets the types be used in this process and also lets the assembly be
            // written to disk by the Save call at the end.
            System.Reflection.Emit.AssemblyBuilder dynamicAssembly = System.AppDomain.CurrentDomain.DefineDynamicAssembly(
                                                                        dynamicAssemblyName,
                                                                        System.Reflection.Emit.AssemblyBuilderAccess.RunAndSave);

            // The second argument is the file name the module is written to when the assembly is
            // saved; it has to match the name passed to Save.
            System.Reflection.Emit.ModuleBuilder dynamicModuleBuilder = dynamicAssembly.DefineDynamicModule(
                                                                            dynamicBaseName + "Module",
                                                                            dynamicBaseName + ".dll");
            // The emitted type is not public; callers reach its methods only through the
            // MethodInfo lookups in the static constructor.
            System.Reflection.Emit.TypeBuilder typeBuilder = dynamicModuleBuilder.DefineType(
                                                                dynamicBaseName + "Type",
                                                                System.Reflection.TypeAttributes.NotPublic);

            // Only public static methods are mirrored, so instance and non-public members of the
            // declaration type get no proxy. Each one found becomes a P/Invoke stub with the same
            // name.
            System.Reflection.MethodInfo[] methods = originalType.GetMethods(
                                                        System.Reflection.BindingFlags.Public
                                                        | System.Reflection.BindingFlags.Static);
            // For each method the parameter types and attributes are copied so the stub can be
            // declared with an identical signature.
            for (int methIndex = 0; methIndex < methods.GetLength(0); methIndex++)
            {
                System.Reflection.MethodInfo method = methods[methIndex];
                System.Reflection.ParameterInfo[] pinfos = method.GetParameters();
                int pLen = pinfos.GetLength(0);
                System.Type[] paraTypes = new System.Type[pLen];
                System.Reflection.ParameterAttributes[] paraAttrs = new System.Reflection.ParameterAttributes[pLen];
                // ParameterAttributes carries flags such as In, Out and Optional, which affect how
                // the marshaler treats each argument, so they are copied along with the types.
                for (int paraIndex = 0; paraIndex < pLen; paraIndex++)
                {
                    paraTypes[paraIndex] = pinfos[paraIndex].ParameterType;
                    paraAttrs[paraIndex] = pinfos[paraIndex].Attributes;
                }

                // The method name doubles as the native entry point name, looked up in the library
                // path from configuration. GetDynamicDllPath runs once per method, so the setting
                // is read once for every stub. The native calling convention is fixed at StdCall
                // and strings use CharSet.Auto, while the managed attributes and calling
                // convention are copied from the source method.
                System.Reflection.Emit.MethodBuilder methodBuilder = typeBuilder.DefinePInvokeMethod(
                                                                         method.Name,
                                                                         GetDynamicDllPath(),
                                                                         method.Attributes,
                                                                         method.CallingConvention,
                                                                         method.ReturnType,
                                                                         paraTypes,
                                                                         System.Runtime.InteropServices.CallingConvention.StdCall,
                                                                         System.Runtime.InteropServices.CharSet.Auto);
                // DefineParameter positions are 1-based because position 0 is the return value, so
                // parameter k of the source method is defined at k+1.
                for (int paraIndex = 0; paraIndex < pLen; paraIndex++)
                    methodBuilder.DefineParameter(paraIndex + 1, paraAttrs[paraIndex], pinfos[paraIndex].Name);
                // Copying the implementation flags keeps settings such as PreserveSig on the stub,
                // which decide whether native return codes come back as values.
                methodBuilder.SetImplementationFlags(method.GetMethodImplementationFlags());
            }

            // CreateType bakes the type; before this call its methods cannot be invoked or looked
            // up for delegate binding.
            System.Type dType = typeBuilder.CreateType();
            // Writes the assembly to the file name given to DefineDynamicModule, so "B.dll" for
            // base name B.
            dynamicAssembly.Save(dynamicBaseName + ".dll");
            return dType;
        }
        /// Get config dll path
        private static string GetDynamicDllPath()
        {
            // The "PackageMeasureDllPath" key must be present in appSettings: a missing key yields
            // null and Trim then throws NullReferenceException, which surfaces through the static
            // constructor.
            string path = ConfigurationManager.AppSettings["PackageMeasureDllPath"].Trim();

            // An empty or whitespace-only setting becomes "" after Trim and selects the built-in
            // default library file name; any other value is used as the library path as written.
            return path.Equals("") ? "PercipioPackageMeasure-Singlemt.dll" : path;
        }
        /// Marshal string to Intptr
        public static IntPtr StringToIntptr(string s)
        {
            // Returns a CoTaskMem block holding a one-byte-per-character, zero-terminated copy of
            // s; the caller frees it with Marshal.FreeCoTaskMem, as initLib does.
            IntPtr intPtr = new IntPtr();

            // One extra byte holds the terminator: "-logL" (5 chars) becomes 6 bytes, the last one
            // 0.
            byte[] byteArray = new byte[s.Length + 1];
            for (int i = 0; i < s.Length; i++)
                byteArray[i] = (byte)s.ToCharArray()[i];

            // Each character is cast to byte, which keeps only its low 8 bits, so the result is
            // plain ASCII only for characters below 256.
            byteArray[s.Length] = 0;
            // An empty string still gets a one-byte block containing just the terminator.
            intPtr = Marshal.AllocCoTaskMem(s.Length + 1);
            Marshal.Copy(byteArray, 0, intPtr, s.Length + 1);
            return intPtr;

        }
        /// Marshal structure into byte array
        public static byte[] StructureToByteArray(object structObj, int size)
        {
            // size must be at least the marshaled size of structObj, because StructureToPtr writes
            // the whole structure into the block; the unmanaged block is freed before returning,
            // so only the managed copy survives.
            byte[] bytes = new byte[size];
            // The temporary block is freed right after the copy, so nothing unmanaged outlives the
            // call.
            IntPtr structPtr = Marshal.AllocHGlobal(size);
            Marshal.StructureToPtr(structObj, structPtr, false);
            Marshal.Copy(structPtr, bytes, 0, size);
            Marshal.FreeHGlobal(structPtr);
            return bytes;
        }

        /// Marshal bytes to struct
        public static object BytesToStruct(byte[] bytes, Type type)
        {
            // Only the first Marshal.SizeOf(type) bytes are used: with a 16-byte structure and a
            // 20-byte array, the last 4 bytes are ignored.
            int size = Marshal.SizeOf(type);
            // A too-short array yields null rather than a partially filled structure, so callers
            // must check for null before casting.
            if (size > bytes.Length)
                return null;
            IntPtr structPtr = Marshal.AllocHGlobal(size);
            Marshal.Copy(bytes, 0, structPtr, size);
            object obj = Marshal.PtrToStructure(structPtr, type);
            Marshal.FreeHGlobal(structPtr);
            return obj;
        }

        /// <summary>
        /// The block at result starts with an ImageHeader, and the pixel bytes follow directly
        /// after it. Only setup images in gray or 8-bit format are stored; other types and formats
        /// are ignored without logging.
        /// </summary>
        public static void CsharpCall_localSetupper_Callback(IntPtr result, int blockSize, IntPtr user_data)
        {
            Object obj = Marshal.PtrToStructure(result, typeof(ImageHeader));
            ImageHeader imgh = (ImageHeader)obj;
            // localDataFun already dispatched on this type, so the check matters only when the
            // method is called directly.
            if (imgh.blk.dataType == (int)DATA_TYPE.IMAGE_TYPE_SETUPPER)
            {
                // Both single-channel formats are accepted and copied byte for byte into
                // depth_data, the same buffer the depth handler fills.
                if (imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_GRAY || imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_UINT8)
                {
                    gdata.depth_width = imgh.width;
                    gdata.depth_height = imgh.height;

                    // The buffer is allocated on the first frame and reallocated only when the
                    // size changes; with an unchanged size the same array is overwritten, so a
                    // subscriber holding an earlier array sees it replaced by the next frame.
                    if (gdata.depth_data == null)
                        gdata.depth_data = new byte[imgh.size];
                    else if (!(gdata.depth_data.Length == imgh.size))
                        Array.Resize(ref gdata.depth_data, imgh.size);

                    // Marshal.SizeOf(imgh) is the marshaled header size, so the pointer now
                    // addresses the first pixel byte; imgh.size bytes are copied from there.
                    result = IntPtr.Add(result, Marshal.SizeOf(imgh));
                    Marshal.Copy(result, gdata.depth_data, 0, imgh.size);
                    // Setup frames are announced through UpdateDepthEvent, so depth subscribers
                    // also receive these images.
                    if (null != UpdateDepthEvent)
                        UpdateDepthEvent(gdata.depth_data);
                    // newDepth tells the package callback to raise UpdateDepthEvent again after a
                    // measurement; CalcOnce and SearchBg clear it.
                    gdata.newDepth = true;
                }
            }

        }
        /// <summary>
        /// Raised with depth_data by both the setup and the depth handlers, and again by the
        /// package handler when newDepth is set.
        /// </summary>
        public static event UpdateDepthDelegate UpdateDepthEvent;

        /// <summary>
        /// Same layout and buffer handling as the setup handler, but accepts depth blocks; both
        /// handlers write depth_width, depth_height and depth_data, so whichever block arrived last
        /// wins.
        /// </summary>
        public static void CsharpCall_localDepth_Callback(IntPtr result, int blockSize, IntPtr user_data)
        {
            Object obj = Marshal.PtrToStructure(result, typeof(ImageHeader));
            ImageHeader imgh = (ImageHeader)obj;
            // A block whose header type does not match returns without touching gdata.
            if (imgh.blk.dataType == (int)DATA_TYPE.IMAGE_TYPE_DEPTH)
            {
                if (imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_GRAY || imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_UINT8)
                {
                    gdata.depth_width = imgh.width;
                    gdata.depth_height = imgh.height;

                    // The resize rule is the same as for setup images: same size reuses the array,
                    // a new size gives a new one.
                    if (gdata.depth_data == null)
                        gdata.depth_data = new byte[imgh.size];
                    else if (!(gdata.depth_data.Length == imgh.size))
                        Array.Resize(ref gdata.depth_data, imgh.size);

                    result = IntPtr.Add(result, Marshal.SizeOf(imgh));
                    Marshal.Copy(result, gdata.depth_data, 0, imgh.size);
                    if (null != UpdateDepthEvent)
                        UpdateDepthEvent(gdata.depth_data);
                    gdata.newDepth = true;
                }
            }
        }
        /// <summary>
        /// Popup show and hide events; the show event is raised by SearchBg and ResetBgImage, the
        /// hide event by localEventFun when the background-reset event arrives.
        /// </summary>
        public static event ShowPopupMessageDelegate ShowPopupMessageEvent;
        public static event HidePopupMessageDelegate HidePopupMessageEvent;
        public static event UpdateColorDelegate UpdateColorEvent;

        /// <summary>
        /// Stores color frames in color_data, but only for YUV422 blocks; other color formats are
        /// skipped without logging.
        /// </summary>
        public static void CsharpCall_localColor_Callback(IntPtr result, int blockSize, IntPtr user_data)
        {
            Object obj = Marshal.PtrToStructure(result, typeof(ImageHeader));
            ImageHeader imgh = (ImageHeader)obj;

            if (imgh.blk.dataType == (int)DATA_TYPE.IMAGE_TYPE_COLOR)
            {
                // imgh.size is taken as the byte count of the YUV422 payload that follows the
                // header.
                if (imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_YUV422)
                {
                    gdata.color_width = imgh.width;
                    gdata.color_height = imgh.height;

                    // Uses its own buffer, color_data, with the same allocate-once and
                    // resize-on-change rule as the depth buffers.
                    if (gdata.color_data == null)
                        gdata.color_data = new byte[imgh.size];
                    else if (!(gdata.color_data.Length == imgh.size))
                        Array.Resize(ref gdata.color_data, imgh.size);

                    result = IntPtr.Add(result, Marshal.SizeOf(imgh));
                    Marshal.Copy(result, gdata.color_data, 0, imgh.size);
                    if (null != UpdateColorEvent)
                        UpdateColorEvent(gdata.color_data);
                    gdata.newColor = true;
                }
            }
        }

        /// <summary>
        /// Stores raw point data only when the format is 16-bit integers and the pixel type is XYZ;
        /// it raises no event and only sets newP3D.
        /// </summary>
        public static void CsharpCall_localP3D_Callback(IntPtr result, int blockSize, IntPtr user_data)
        {
            Object obj = Marshal.PtrToStructure(result, typeof(ImageHeader));
            ImageHeader imgh = (ImageHeader)obj;
            if (imgh.blk.dataType == (int)DATA_TYPE.IMAGE_TYPE_RAW_XYZ)
            {
                // Both conditions must hold; an XYZ block in any other format is ignored.
                if (imgh.format == (byte)BLOCK_FORMAT.MAT_FORMAT_INT16 &&
                    (BLOCK_PIXEL_TYPE)imgh.pixelType == BLOCK_PIXEL_TYPE.BLOCK_PIXEL_XYZ)
                {
                    gdata.p3d_width = imgh.width;
                    gdata.p3d_height = imgh.height;
                    if (gdata.p3d_data == null)
                        gdata.p3d_data = new byte[imgh.size];
                    else if (!(gdata.p3d_data.Length == imgh.size))
                        Array.Resize(ref gdata.p3d_data, imgh.size);

                    result = IntPtr.Add(result, Marshal.SizeOf(imgh));
                    Marshal.Copy(result, gdata.p3d_data, 0, imgh.size);
                    // newP3D is set here and not cleared anywhere else in this class.
                    gdata.newP3D = true;
                }
            }
        }

        /// <summary>
        /// Turns a package measurement into gdata sizes and bounding corners, or, when an enabled
        /// edge reports a negative distance, into a zero-size result plus a new calculation
        /// request.
        /// </summary>
        public static void CsharpCall_localPM_Callback(IntPtr result, int blockSize, IntPtr user_data)
        {
            // The block is read as a PackageInfo, whose blk field repeats the common block header
            // used for dispatch.
            Object obj = Marshal.PtrToStructure(result, typeof(PackageInfo));
            PackageInfo pm = (PackageInfo)obj;

            // Blocks of any other type are logged and dropped before gdata is changed.
            if (pm.blk.dataType != (int)DATA_TYPE.IMAGE_TYPE_PACKAGE)
            {
                Logs.WriteLogs("WARNING", "localPM_Callback data type err!");
                return;
            }

            // Logs each edge distance together with whether its bit is set in
            // PersonStandingPositionMask: 0x1 left, 0x2 top, 0x4 right, 0x8 bottom.
            Logs.WriteLogs("WARNING", "m_resInfo.distanceLeft:" + pm.distanceLeft.ToString()
                + ", " + ((PersonStandingPositionMask & 0x1) != 0).ToString()

                + ",m_resInfo.distanceTop:" + pm.distanceTop.ToString()
                + ", " + ((PersonStandingPositionMask & 0x2) != 0).ToString()

                + ",m_resInfo.distanceRight:" + pm.distanceRight.ToString()
                + ", " + ((PersonStandingPositionMask & 0x4) != 0).ToString()

                + ",m_resInfo.distanceBottom:" + pm.distanceBottom.ToString()
                + ", " + ((PersonStandingPositionMask & 0x8) != 0).ToString());

            // real-time flags detect
            if (((PersonStandingPositionMask & 0x01) != 0 && pm.distanceLeft < 0.0f) ||
                ((PersonStandingPositionMask & 0x02) != 0 && pm.distanceTop < 0.0f) ||
                ((PersonStandingPositionMask & 0x04) != 0 && pm.distanceRight < 0.0f) ||
                ((PersonStandingPositionMask & 0x08) != 0 && pm.distanceBottom < 0.0f))
            {
                // Only the first matching edge in the order left, top, right, bottom is reported:
                // with mask 0x05, distanceLeft 10 and distanceRight -3, left passes because 10 is
                // not negative, and the right-edge message is chosen. A handler must be attached
                // to UpdateStatusEvent, since it is invoked directly here and in the other status
                // paths.
                string msg = "";
                if ((PersonStandingPositionMask & 0x01) != 0 && pm.distanceLeft < 0.0f)
                    msg = "something out of left edge or human body influence...";
                else if ((PersonStandingPositionMask & 0x02) != 0 && pm.distanceTop < 0.0f)
                    msg = "something out of upside edge or human body influence...";
                else if ((PersonStandingPositionMask & 0x04) != 0 && pm.distanceRight < 0.0f)
                    msg = "something out of right edge or human body influence...";
                else if ((PersonStandingPositionMask & 0x08) != 0 && pm.distanceBottom < 0.0f)
                    msg = "something out of downside edge or human body influence...";

                //send updatestatusevent to forum
                UpdateStatusEvent(msg);

                //send updatepmevent to forum set size zero
                gdata.boxSize.sizeX = 0;
                gdata.boxSize.sizeY = 0;
                gdata.boxSize.sizeZ = 0;

                // The sizes were just set to 0, but the arrays are only allocated when missing, so
                // corner points from an earlier valid result stay in them; newData = false marks
                // this result as not usable.
                if (gdata.bounding == null)
                    gdata.bounding = new pmPoint[4];
                if (gdata.boundingRGB == null)
                    gdata.boundingRGB = new pmPoint[4];

                // Subscribers tell a rejected result from a real one by newData: false here, true
                // on the valid path below.
                gdata.newData = false;

                // UpdatePMEvent receives gdata with zero sizes so the display can clear the
                // previous measurement.
                if (null != UpdatePMEvent)
                    UpdatePMEvent(gdata);

                //trigger new pm detect
                TYAppCalcOnce();
                Logs.WriteLogs("WARNING", "Call TYAppCalcOnce ... ");
                return;
            }
            //update pm obj
            Logs.WriteLogs("WARNING", string.Format("######PM: type({0}), size({1},{2},{3})", (int)pm.type, pm.sizeX, pm.sizeY, pm.sizeZ));

            // A valid result: the three sizes are cast to int before being stored in boxSize.
            gdata.boxSize.sizeX = (int)pm.sizeX;
            gdata.boxSize.sizeY = (int)pm.sizeY;
            gdata.boxSize.sizeZ = (int)pm.sizeZ;

            if (gdata.bounding == null)
                gdata.bounding = new pmPoint[4];
            if (gdata.boundingRGB == null)
                gdata.boundingRGB = new pmPoint[4];
            // pixelPoints holds four corners as flat x,y pairs: corner k uses indices 2k and 2k+1,
            // so corner 2 is read from [4] and [5].
            gdata.bounding[0].x = (int)pm.pixelPoints[0];
            gdata.bounding[0].y = (int)pm.pixelPoints[1];

            gdata.bounding[1].x = (int)pm.pixelPoints[2];
            gdata.bounding[1].y = (int)pm.pixelPoints[3];

            gdata.bounding[2].x = (int)pm.pixelPoints[4];
            gdata.bounding[2].y = (int)pm.pixelPoints[5];

            gdata.bounding[3].x = (int)pm.pixelPoints[6];
            gdata.bounding[3].y = (int)pm.pixelPoints[7];

            // pixelPointsRGB uses the same pair layout for the corners on the color side.
            gdata.boundingRGB[0].x = (int)pm.pixelPointsRGB[0];
            gdata.boundingRGB[0].y = (int)pm.pixelPointsRGB[1];

            gdata.boundingRGB[1].x = (int)pm.pixelPointsRGB[2];
            gdata.boundingRGB[1].y = (int)pm.pixelPointsRGB[3];

            gdata.boundingRGB[2].x = (int)pm.pixelPointsRGB[4];
            gdata.boundingRGB[2].y = (int)pm.pixelPointsRGB[5];

            gdata.boundingRGB[3].x = (int)pm.pixelPointsRGB[6];
            gdata.boundingRGB[3].y = (int)pm.pixelPointsRGB[7];

            // Set only after all corners are copied, so a handler that sees newData true also sees
            // the full set of points.
            gdata.newData = true;

            if (null != UpdatePMEvent)
                UpdatePMEvent(gdata);

            // The status is "Detecting Nothing.." only when all three sizes are 0; sizes 0, 0, 5
            // count as a detected object.
            if (gdata.boxSize.sizeX == 0 && gdata.boxSize.sizeY == 0 && gdata.boxSize.sizeZ == 0)
                UpdateStatusEvent("Detecting Nothing..");
            else
                UpdateStatusEvent("Detected an Object..");

            //send updatecolorevent & updatedepthevent to fotum
            Logs.WriteLogs("WARNING", string.Format("!!!!!!!!!!!!!!!!!!!!!!!!!!!!{0}!!!{1}!!!!!!!!!!!!!!\n", gdata.newColor, gdata.newDepth));
            // The color and depth events are raised again after each valid measurement while the
            // flags stay set; this method never clears them, only CalcOnce and SearchBg do.
            if (gdata.newColor)
            {
                if (null != UpdateColorEvent)
                    UpdateColorEvent(gdata.color_data);
            }
            if (gdata.newDepth)
            {
                if (null != UpdateDepthEvent)
                    UpdateDepthEvent(gdata.depth_data);
            }
        }
        /// <summary>
        /// Raised with gdata after every package block, for both rejected and valid results.
        /// </summary>
        public static event UpdatePMDelegate UpdatePMEvent;
        
        /// <summary>
        /// Raised with the number of background images still needed, taken from the
        /// reset-background event.
        /// </summary>
        public static event ResetBgImageOverDelegate ResetBgImageOverEvent;

        /// <summary>
        /// Handles native events: a nonzero error_id means data points to an ANSI, zero-terminated
        /// message, which is logged. Otherwise the event is logged, and for the background-reset
        /// target data points to an int count of images still needed.
        /// </summary>
        public static void localEventFun(IntPtr head, IntPtr data, IntPtr user_data)
        {
            Object obj = Marshal.PtrToStructure(head, typeof(XData));
            XData xdata = (XData)obj;

            // Error events are only logged; they raise no event and change no state.
            if (xdata.error_id != 0)
            {
                // PtrToStringAnsi reads up to the first zero byte, so the native side must
                // terminate the message.
                string msg = Marshal.PtrToStringAnsi(data);
                Logs.WriteLogs("WARNING", "!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!\n");
                Logs.WriteLogs("WARNING", string.Format("####MSG:{0} {1}", xdata.error_id, msg));
                Logs.WriteLogs("WARNING", "!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!\n");
            }
            else
            {
                Logs.WriteLogs("WARNING", string.Format("got event: act({0}) tar({1}) uid({2}) len({3})", xdata.action_id, xdata.target_id, xdata.uid, xdata.length));
                // Other event targets are logged only.
                if (xdata.target_id == (int)EVENT_TARGET.EVENT_TARGET_RESET_BG_IMAGE)
                {
                    // The count is read as a 4-byte int from data.
                    object backobj = Marshal.PtrToStructure(data, typeof(int));
                    int backNum = (int)backobj;
                    Logs.WriteLogs("WARNING", string.Format("Reset bg need {0} images more\n", backNum));

                    if (null != ResetBgImageOverEvent)
                        ResetBgImageOverEvent(backNum);
                    // The popup is hidden on every background-reset event, whatever count it
                    // carries, including counts above zero.
                    if (null != HidePopupMessageEvent)
                        HidePopupMessageEvent();
                }
            }
        }

        /// <summary>
        /// Status text for the UI, raised from the package handler, loadPM, SearchBg, CalcOnce and
        /// ResetBgImage.
        /// </summary>
        public static event UpdateStatusMessageDelegate UpdateStatusEvent;

        /// <summary>
        /// Entry point for native data blocks: it reads only the common BlockHeader to learn the
        /// type and passes the same head pointer on, so every handler re-reads its own larger
        /// header from the start of the block. This relies on each header beginning with the block
        /// header, as the blk fields show.
        /// </summary>
        public static void localDataFun(IntPtr head, IntPtr data, IntPtr user_data)
        {
            // A BlockHeader copy is enough here, since only dataType is needed for dispatch.
            Object obj = Marshal.PtrToStructure(head, typeof(BlockHeader));
            Logs.WriteLogs("INFO", "BlockHeader dataType: " + ((BlockHeader)obj).dataType.ToString());

            // Each handler gets 0 as blockSize. Types without a case are logged above and
            // otherwise ignored.
            switch (((BlockHeader)obj).dataType)
            {
                case (int)DATA_TYPE.IMAGE_TYPE_SETUPPER:
                    CsharpCall_localSetupper_Callback(head, 0, user_data);
                    break;
                case (int)DATA_TYPE.IMAGE_TYPE_DEPTH:
                    CsharpCall_localDepth_Callback(head, 0, user_data);
                    break;
                case (int)DATA_TYPE.IMAGE_TYPE_COLOR:
                    CsharpCall_localColor_Callback(head, 0, user_data);
                    break;
                case (int)DATA_TYPE.IMAGE_TYPE_PACKAGE:
                    CsharpCall_localPM_Callback(head, 0, user_data);
                    break;
                case (int)DATA_TYPE.IMAGE_TYPE_RAW_XYZ:
                    CsharpCall_localP3D_Callback(head, 0, user_data);
                    break;
            }
        }

        /// <summary>
        /// Copies the bytes into a new HGlobal block of exactly bytes.Length and returns it; on
        /// success the caller owns the block.
        /// </summary>
        public static IntPtr BytesToIntptr(byte[] bytes)
        {
            int size = bytes.Length;
            IntPtr structPtr = Marshal.AllocHGlobal(size);
            try
            {

                // This is the only step that can fail after allocation, which is why the catch
                // frees the block before rethrowing.
                Marshal.Copy(bytes, 0, structPtr, size);

                return structPtr;

            }
            catch
            {
                // On success the caller owns the block and frees it with FreeHGlobal.
                Marshal.FreeHGlobal(structPtr);
                throw;
            }
        }

        /// <summary>
        /// Asks the native side for its last error: it passes the address of the local status and a
        /// zeroed 1024-byte buffer, then logs the status and the buffer read as an ANSI string.
        /// </summary>
        public static void GetLastError()
        {
            // The buffer size is sent as the size argument, so the native message must fit in 1024
            // bytes including its terminator.
            int lasterr_size = 1024;

            int status;
            byte[] error = new byte[lasterr_size];

            unsafe
            {
                // status is a stack local and is not moved by the garbage collector, so its
                // address stays valid for the synchronous call; the native side must not keep the
                // pointer after returning.
                int* pInt = &status;
                IntPtr ip = IntPtr.Zero;
                // The pointer is turned into an IntPtr through a 64-bit value in 64-bit processes
                // and a 32-bit value otherwise, which matches the pointer width. The same pattern
                // appears before every native property call in this class.
                if (System.Environment.Is64BitProcess)
                {
                    ip = new IntPtr((Int64)pInt);
                }
                else
                {
                    ip = new IntPtr((Int32)pInt);
                }
                IntPtr ipErr = Marshal.AllocHGlobal(lasterr_size);
                try
                {
                    // Zeroing the unmanaged buffer first means that if the native side writes
                    // nothing, PtrToStringAnsi returns an empty string instead of reading leftover
                    // memory.
                    Marshal.Copy(error, 0, ipErr, lasterr_size);
                    // On return status and the buffer hold whatever TYAppLastError wrote; the
                    // native function has no return value to check.
                    TyPMLoader.TYAppLastError(ip, ipErr, lasterr_size);
                    // The buffer is freed in the finally block whether or not the native call or
                    // the logging throws.
                    Logs.WriteLogs("WARNING", string.Format("ERR:{0}  {1}", status, Marshal.PtrToStringAnsi(ipErr)));
                }
                finally
                {
                    Marshal.FreeHGlobal(ipErr);
                }
            }
        }

        /// <summary>
        /// All working members are static, so the class is used without an instance.
        /// </summary>
        private TyPMLoader()
        {
        }

        /// <summary>
        /// Only this setter and getGDataRunning take gdatalocker; the other reads and writes of
        /// gdata.running in this class go to the field directly.
        /// </summary>
        public void setGDataRunning(bool ex)
        {
            lock (gdatalocker)
            {
                gdata.running = ex;
            }
        }

        /// <summary>
        /// Returns a snapshot of gdata.running taken under gdatalocker.
        /// </summary>
        public static bool getGDataRunning()
        {
            bool status;
            lock (gdatalocker)
            {
                status = gdata.running;
            }
            return status;
        }

        #region //IO Granter

        /// Marshal call demo need gdata
        private static AllData gdata = default(AllData);
        /// <summary>
        /// Lock object used only by setGDataRunning and getGDataRunning.
        /// </summary>
        private static object gdatalocker = new object();

        /// <summary>
        /// Starts unsignaled. The loaders Set it when their loop ends, and the unload methods wait
        /// on it. Because it is an AutoResetEvent, a Set with no waiter stays pending and lets the
        /// next WaitOne return at once.
        /// </summary>
        private static System.Threading.AutoResetEvent mPmEvent = new System.Threading.AutoResetEvent(false);

        // PM mask
        private static object masklocker = new object();
        /// <summary>
        /// Bit mask of the edges checked for negative distances; the default 0 checks none, so no
        /// package result is rejected.
        /// </summary>
        private static byte PersonStandingPositionMask = 0;

        /// <summary>
        /// Resets all of gdata and initializes the native library; run it before loadPM or
        /// loadInstall and pair it with destroyPM, which calls TYAppDeinit.
        /// </summary>
        public static void initPM()
        {
            gdata = default(AllData);
            gdata.running = false;

            initLib();
        }
        /// <summary>
        /// Stops a running loadPM loop and waits for it to finish. The loop checks the flag only
        /// between console lines, so the wait lasts until Console.ReadLine returns. If the loop is
        /// not running, this only logs.
        /// </summary>
        public static void unloadPM()
        {
            // wait load thread exit
            if (gdata.running)
            {
                gdata.running = false;
                // Blocks until the loop calls mPmEvent.Set, which happens after TYAppStop either
                // succeeds or fails.
                mPmEvent.WaitOne();
            }
            Logs.WriteLogs("WARNING", "   loadPM thread reactivated, now exiting...");
        }
        /// <summary>
        /// Same wait as unloadPM, then deinitializes the library; it is the counterpart of initPM.
        /// </summary>
        public static void destroyPM()
        {
            // wait load thread exit
            if (gdata.running)
            {
                gdata.running = false;
                mPmEvent.WaitOne();
            }
            Logs.WriteLogs("WARNING", "   loadPM thread reactivated, now exiting...");

            // TYAppDeinit runs even when no loop was running; a failure is only logged.
            uninitLib();
        }

        /// <summary>
        /// Reads gdata.running directly, without gdatalocker.
        /// </summary>
        public static bool isRunning()
        {
            if (gdata.running)
                return true;
            return false;
        }

        /// <summary>
        /// The new mask takes effect for the next package block handled by localPM_Callback.
        /// </summary>
        public static void setPersonStandingPositionMask(byte mask)
        {
            lock (masklocker)
            {
                PersonStandingPositionMask = mask;
            }
        }
        private byte getPersonStandingPositionMask()
        {
            byte mask;
            lock (masklocker)
            {
                mask = PersonStandingPositionMask;
            }
            return mask;
        }
        /// <summary>
        /// Read once by loadPM after TYAppStart, so it must be set before loadPM reaches that
        /// point.
        /// </summary>
        private static bool autoSearchBgFlag = false;
        /// <summary>
        /// Plain assignment without a lock.
        /// </summary>
        public static void setAutoSearchBgFlag(bool autoflag)
        {
            autoSearchBgFlag = autoflag;
        }

        /// <summary>
        /// Runs a measuring session on the calling thread: it registers callbacks, enables depth,
        /// color, package and point grabbing, sets detection options, checks two ROI reads, starts
        /// the library, then loops on console input until 'q' or an unload call clears
        /// gdata.running, and finally stops and signals mPmEvent.
        /// </summary>
        public static unsafe void loadPM()
        {
            Logs.WriteLogs("WARNING", "======================================");
            Logs.WriteLogs("WARNING", "#############Demo start.##############");
            Logs.WriteLogs("WARNING", "======================================");

            // gdata is replaced as a whole, which drops buffers and results from any earlier
            // session.
            gdata = default(AllData);
            gdata.newData = false;
            gdata.newDepth = false;
            gdata.newColor = false;


            // An unmanaged copy of gdata is passed as user_data to both callbacks. It stays
            // allocated while the native side may use it and is freed after TYAppStop succeeds.
            IntPtr ptr = Marshal.AllocHGlobal(Marshal.SizeOf(gdata));
            Marshal.StructureToPtr(gdata, ptr, false);

            //callback func

            PercipioPackageMeasure_Base.AppDataFunc = new PercipioPackageMeasure_Base.TYAppData_CallBack(localDataFun);
            PercipioPackageMeasure_Base.AppEventFunc = new PercipioPackageMeasure_Base.TYAppEvent_CallBack(localEventFun);
            // Both callback delegates are kept in static fields before being passed, which keeps
            // them alive for as long as the native side may call them; a delegate that is only a
            // local could be collected while its function pointer is still in use.
            TyPMLoader.TYAppSetDataCallback(PercipioPackageMeasure_Base.AppDataFunc, ptr);
            TyPMLoader.TYAppSetEventCallback(PercipioPackageMeasure_Base.AppEventFunc, ptr);

            //*****  Set data need or not
            int status = 0;
            // Each grab flag is written from a stack local through its address, with
            // Marshal.SizeOf of the value as the buffer length.
            Boolean need_Depth = true;
            unsafe
            {
                Boolean* pb = &need_Depth;
                IntPtr ip = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ip = new IntPtr((Int64)pb);
                }
                else
                {
                    ip = new IntPtr((Int32)pb);
                }

                // A nonzero status ends loadPM before TYAppStart. gdata.running is still false at
                // that point, so no unload call is left waiting on mPmEvent.
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_DEPTH, ip, Marshal.SizeOf(need_Depth));
                if (status != 0)
                { 
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_DEPTH error : {0}", status));
                    return;
                }
                Boolean need_color = true;
                Boolean* pb1 = &need_color;
                IntPtr ip1 = IntPtr.Zero;

                if (System.Environment.Is64BitProcess)
                {
                    ip1 = new IntPtr((Int64)pb1);
                }
                else
                {
                    ip1 = new IntPtr((Int32)pb1);
                }

                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_COLOR, ip1, Marshal.SizeOf(need_color));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_COLOR error : {0}", status));
                    return;
                }

                Boolean need_pm = true;
                Boolean* pb2 = &need_pm;
                IntPtr ip2 = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ip2 = new IntPtr((Int64)pb2);
                }
                else
                {
                    ip2 = new IntPtr((Int32)pb2);
                }

                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_PM, ip2, Marshal.SizeOf(need_pm));
                if (status != 0)
                { 
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_PM error : {0}", status));
                    return;
                }
                // Point-cloud grabbing is enabled through ip2, which still points at need_pm and
                // therefore also sends true.
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_P3D, ip2, Marshal.SizeOf(need_pm));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_P3D error : {0}", status));
                    return;
                }
                // The two detection flags are combined with bitwise OR and sent as one 32-bit
                // value.
                int detectType = (int)(DETECT_TYPE.DETECT_PACKAGE | DETECT_TYPE.DETECT_PERSON);
                int* pint = &detectType;
                IntPtr ip3 = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ip3 = new IntPtr((Int64)pint);
                }
                else
                {
                    ip3 = new IntPtr((Int32)pint);
                }
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_uint32_DETECT_TYPE, ip3, Marshal.SizeOf(detectType));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty error : {0}", status));
                    return;
                }
                // The same detectType value is sent again, this time for the height update mode
                // property.
                int* pint1 = &detectType;
                IntPtr ip4 = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ip4 = new IntPtr((Int64)pint1);
                }
                else
                {
                    ip4 = new IntPtr((Int32)pint1);
                }
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_uint32_PM_HEIGHT_UPDATE_MODE, ip4, Marshal.SizeOf(detectType));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty error : {0}", status));
                    return;
                }

                var rect = new CvRect();
                rect.x = 170;
                rect.y = 130;
                rect.w = 300;
                rect.h = 220;
                CvRect* pr = &rect;
                IntPtr ipr = new IntPtr((Int32)pr);
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "error : {0}", status));
                    return;
                }
                rect.x = 160;
                rect.y = 120;
                rect.w = 320;
                rect.h = 240;
                CvRect* pr1 = &rect;
                IntPtr ipr1 = new IntPtr((Int32)pr1);
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "error : {0}", status));
                    return;
                }

                // Reads one rectangle into roiRect, with numRoi receiving the filled count. The
                // values are not used afterwards, but a failed read stops loadPM before
                // TYAppStart.
                int numRoi = 0;
                var roiRect = new CvRect();
                CvRect* prr = &roiRect;
                numRoi = 0;
                int* pn = &numRoi;
                IntPtr ipp = IntPtr.Zero;
                IntPtr ippp = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ipp = new IntPtr((Int64)prr);
                    ippp = new IntPtr((Int64)pn);
                }
                else
                {
                    ipp = new IntPtr((Int32)prr);
                    ippp = new IntPtr((Int32)pn);
                }
                // The buffer length is one CvRect, so the native side can fill at most one
                // rectangle here.
                status = TyPMLoader.TYAppReadProperty((int)PROP_ID.I_PROPERTY_arry_POINT_CLOUD_ROI, ipp, Marshal.SizeOf(roiRect), ippp);
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty " + "error : {0}", status));
                    return;
                }

                var detectRect = new CvRect();
                CvRect* pdr = &detectRect;
                numRoi = 0;
                int* pldn = &numRoi;
                IntPtr idp = IntPtr.Zero;
                IntPtr idpp = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    idp = new IntPtr((Int64)pdr);
                    idpp = new IntPtr((Int64)pldn);
                }
                else
                {
                    idp = new IntPtr((Int32)pdr);
                    idpp = new IntPtr((Int32)pldn);
                }
                // Same one-rectangle read for the detection ROI, with the same early return on
                // failure.
                status = TyPMLoader.TYAppReadProperty((int)PROP_ID.I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI, idp, Marshal.SizeOf(detectRect), idpp);
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty " + "error : {0}", status));
                    return;
                }

                // The session starts here; before this point every failure returns without
                // touching mPmEvent.
                status = TyPMLoader.TYAppStart();

                if (status != 0)
                {
                    // GetLastError logs the native status and message before the start error
                    // itself is logged.
                    GetLastError();
                    Logs.WriteLogs("WARNING", string.Format("TYAppStart error : {0}", status));
                    return;
                }
              
                // Requires a handler on UpdateStatusEvent, like every status update in this class.
                UpdateStatusEvent("Volume module is started ..");
                Logs.WriteLogs("WARNING", "====================================");
                Logs.WriteLogs("WARNING", ">>> press keys to");
                Logs.WriteLogs("WARNING", " 'c' : reset bg images");
                Logs.WriteLogs("WARNING", " 'd' : calculate once");
                Logs.WriteLogs("WARNING", " 'q' : quit");
                Logs.WriteLogs("WARNING", "====================================");
                //if default work mode is SINGLE_MT & has trigger mode, first calc once
                System.Threading.Thread.Sleep(200);
                // Only when both reads succeed are the stored currentWorkMode and
                // currentTriggerMode used; in single-measurement mode with triggering on, one
                // calculation is requested right away.
                if (readInt32Property((int)PROP_ID.I_PROPERTY_enum_WORK_MODE, ref currentWorkMode))
                {
                    if (readBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ref currentTriggerMode))
                    {
                        // Any other combination, or a failed read, leaves calculations to 'd',
                        // CalcOnce or the native side.
                        if (((int)WORK_MODE.SINGLE_MT) == currentWorkMode && currentTriggerMode)
                        {
                            TYAppCalcOnce();
                        }
                    }
                }

                //auto search bg
                if (autoSearchBgFlag)
                {
                    // The background search runs only when the stored anchor has both coordinates
                    // above 0; an anchor of (0, 50) starts no thread.
                    CvAnchor anchor = new CvAnchor();
                    if (readCvAnchor((int)PROP_ID.I_PROPERTY_int2_BGG_ANCHOR, ref anchor))
                    {
                        if (anchor.xAnchor > 0 && anchor.yAnchor > 0)
                        {
                            // SearchBg runs on a background thread with the anchor boxed as its
                            // argument, so it does not keep the process alive.
                            System.Threading.Thread mPmThreadSearchBg = new System.Threading.Thread(new System.Threading.ParameterizedThreadStart(SearchBg));
                            mPmThreadSearchBg.IsBackground = true;
                            mPmThreadSearchBg.Start(anchor);
                        }
                    }
                }

                // Set only after a successful start, which is what lets unloadPM and destroyPM
                // tell that they must wait.
                gdata.running = true;
                while (gdata.running)
                {
                    // Console.ReadLine blocks until a full line arrives. A null from closed input
                    // falls to the default case, so the loop then polls every 100 ms until running
                    // is cleared.
                    string ch = Console.ReadLine();
                    switch (ch)
                    {
                        // 'c' sends the background reset command, 'd' requests one calculation and
                        // 'q' ends the loop; any other line is ignored.
                        case "c":
                            status = TYAppWriteCmd((int)CMD_ID.I_CMD_RESET_BG_IMAGE);
                            if (status != 0)
                                Logs.WriteLogs("WARNING", string.Format("TYAppWriteCmd error : {0}", status));
                            break;
                        case "d":
                            status = TYAppCalcOnce();
                            if (status != 0)
                                Logs.WriteLogs("WARNING", string.Format("TYAppCalcOnce error : {0}", status));
                            break;
                        case "q":
                            gdata.running = false;
                            break;
                        default:
                            break;
                    }
                    // The 100 ms pause follows every line, so commands are handled at most ten per
                    // second.
                    System.Threading.Thread.Sleep(100);
                }


                // Runs after the loop ends by either 'q' or an unload call.
                status = TyPMLoader.TYAppStop();
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppStop error : {0}", status));
                    // On a failed stop the waiter is still released so unloadPM and destroyPM do
                    // not block forever; the user_data block is not freed on this path.
                    mPmEvent.Set();
                    return;
                }

                // The user_data block is freed only after the native side has stopped.
                Marshal.FreeHGlobal(ptr);
                gdata.running = false;

                Logs.WriteLogs("WARNING", "pm thread exit ...");

                // Releases the thread waiting in unloadPM or destroyPM; with no waiter, the signal
                // stays pending for the next WaitOne.
                mPmEvent.Set();
            }
        }
        #endregion

        #region //CPU install

        //save "need image" state
        private static bool oldTriggerMode = false;
        /// <summary>
        /// Both saved flags start false and are changed only by loadInstall's reads, so
        /// unloadInstall restores false when no read has succeeded.
        /// </summary>
        private static bool oldRgbdRegisterMode = false;
        /// <summary>
        /// Runs a setup session: it enables setup-image grabbing and disables depth, color and
        /// package grabbing, saves and clears trigger mode and RGB-D registration, then starts the
        /// library and idles until unloadInstall clears gdata.running. It then stops and disables
        /// setup grabbing again.
        /// </summary>
        public static unsafe void loadInstall()
        {
            gdata = default(AllData);
            gdata.newData = false;
            gdata.newDepth = false;
            gdata.newColor = false;

            // The same user_data allocation and callback registration as loadPM, so setup blocks
            // arrive through localDataFun and its setup handler.
            IntPtr ptr = Marshal.AllocHGlobal(Marshal.SizeOf(gdata));
            Marshal.StructureToPtr(gdata, ptr, false);

            //callback func
            PercipioPackageMeasure_Base.AppDataFunc = new PercipioPackageMeasure_Base.TYAppData_CallBack(localDataFun);
            PercipioPackageMeasure_Base.AppEventFunc = new PercipioPackageMeasure_Base.TYAppEvent_CallBack(localEventFun);
            // Registration comes before any property write or TYAppStart, so no block arrives
            // before the handlers are in place.
            TyPMLoader.TYAppSetDataCallback(PercipioPackageMeasure_Base.AppDataFunc, ptr);
            TyPMLoader.TYAppSetEventCallback(PercipioPackageMeasure_Base.AppEventFunc, ptr);

            ///*****  Set data need or not
            int status = 0;

            //set IMAGE_TYPE_SETUPPER
            Boolean need_Setupper = true;
            Boolean* pb = &need_Setupper;
            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pb);
            }
            else
            {
                ip = new IntPtr((Int32)pb);
            }
            
            // Setup images go to the setup handler, which fills depth_data and raises
            // UpdateDepthEvent.
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_SETUPPER, ip, Marshal.SizeOf(need_Setupper));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_SETUPPER error : {0}", status));
                return;
            }

            //first disable non-need data
            {
                // Each flag is written from its own stack local with value false; a failure ends
                // loadInstall before TYAppStart.
                Boolean need_depth = false;
                Boolean* pb0 = &need_depth;
                IntPtr ipdepth = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ipdepth = new IntPtr((Int64)pb0);
                }
                else
                {
                    ipdepth = new IntPtr((Int32)pb0);
                }
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_DEPTH, ipdepth, Marshal.SizeOf(need_depth));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_DEPTH error : {0}", status));
                    return;
                }

                Boolean need_color = false;
                Boolean* pb1 = &need_color;
                IntPtr ipcolor = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ipcolor = new IntPtr((Int64)pb1);
                }
                else
                {
                    ipcolor = new IntPtr((Int32)pb1);
                }
                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_COLOR, ipcolor, Marshal.SizeOf(need_color));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_COLOR error : {0}", status));
                    return;
                }

                Boolean need_pm = false;
                Boolean* pb2 = &need_pm;
                IntPtr ip2 = IntPtr.Zero;
                if (System.Environment.Is64BitProcess)
                {
                    ip2 = new IntPtr((Int64)pb2);
                }
                else
                {
                    ip2 = new IntPtr((Int32)pb2);
                }

                status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_PM, ip2, Marshal.SizeOf(need_pm));
                if (status != 0)
                {
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_PM error : {0}", status));
                    return;
                }
            }

            // Detection type and height update mode get the same combined value as in loadPM.
            int detectType = (int)(DETECT_TYPE.DETECT_PACKAGE | DETECT_TYPE.DETECT_PERSON);
            int* pint = &detectType;
            IntPtr ip3 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip3 = new IntPtr((Int64)pint);
            }
            else
            {
                ip3 = new IntPtr((Int32)pint);
            }
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_uint32_DETECT_TYPE, ip3, Marshal.SizeOf(detectType));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty error : {0}", status));
                return;
            }
            int* pint1 = &detectType;
            IntPtr ip4 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip4 = new IntPtr((Int64)pint1);
            }
            else
            {
                ip4 = new IntPtr((Int32)pint1);
            }
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_uint32_PM_HEIGHT_UPDATE_MODE, ip4, Marshal.SizeOf(detectType));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty error : {0}", status));
                return;
            }

            //save old properties: TRIGGER_MODE, RGBD_REGISTER
            Boolean need_trigger = false;
            Boolean* pb3 = &need_trigger;
            IntPtr ip5 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip5 = new IntPtr((Int64)pb3);
            }
            else
            {
                ip5 = new IntPtr((Int32)pb3);
            }
            // The current trigger mode is saved in a static field before it is overwritten with
            // false. A failed read is ignored and leaves the previously saved value in place.
            readBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ref oldTriggerMode);
            // ip5 points at need_trigger, which is false, so trigger mode is turned off for the
            // setup session.
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ip5, Marshal.SizeOf(need_trigger));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty I_PROPERTY_bool_TRIGGER_MODE error : {0}", status));
                return;
            }
            Boolean need_rgbd_register = false;
            Boolean* pb4 = &need_rgbd_register;
            IntPtr ip6 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip6 = new IntPtr((Int64)pb4);
            }
            else
            {
                ip6 = new IntPtr((Int32)pb4);
            }
            // RGB-D registration follows the same save-then-clear order as trigger mode.
            readBoolProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, ref oldRgbdRegisterMode);
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, ip6, Marshal.SizeOf(need_rgbd_register));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty I_PROPERTY_bool_RGBD_REGISTER error : {0}", status));
                return;
            }

            //start pm
            status = TyPMLoader.TYAppStart();
            if (status != 0)
            {
                GetLastError();
                Logs.WriteLogs("WARNING", string.Format("TYAppStart error : {0}", status));
                return;
            }
          
            // Unlike loadPM there is no console loop; only another thread clearing the flag,
            // normally unloadInstall, ends the session.
            gdata.running = true;

            // The flag is polled every 10 ms.
            while (gdata.running)
            {
                System.Threading.Thread.Sleep(10);
            }

            //stop pm
            status = TyPMLoader.TYAppStop();
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppStop error : {0}", status));
                mPmEvent.Set();
                return;
            }

            // As in loadPM, the user_data block is freed only after a successful stop.
            Marshal.FreeHGlobal(ptr);
            gdata.running = false;

            //close install
            Boolean close_Setupper = false;
            Boolean* pb5 = &close_Setupper;
            IntPtr ip7 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip7 = new IntPtr((Int64)pb5);
            }
            else
            {
                ip7 = new IntPtr((Int32)pb5);
            }
            // Setup grabbing is turned off here and again by unloadInstall, so it ends up off
            // whichever path runs.
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_SETUPPER, ip7, Marshal.SizeOf(close_Setupper));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_SETUPPER error : {0}", status));
                // Even when this write fails, mPmEvent is set so unloadInstall's wait ends.
                mPmEvent.Set();
                return;
            }

            Logs.WriteLogs("WARNING", "intall thread exit ...");
            mPmEvent.Set();
        }


        /// <summary>
        /// Stops the setup loop, waits for it, then disables setup grabbing and restores the
        /// trigger and registration values saved by loadInstall.
        /// </summary>
        public static unsafe void unloadInstall()
        {
            // wait install thread exit
            if (gdata.running)
            {
                gdata.running = false;
                // Waits for loadInstall's Set, which follows its TYAppStop.
                mPmEvent.WaitOne();
            }
            Logs.WriteLogs("WARNING", " intall thread reactivated, now exiting...");

            //close install
            int status = 0;
            // need_Setupper is reused as the buffer for all three writes below, since ip keeps
            // pointing at it.
            Boolean need_Setupper = false;
            Boolean* pb = &need_Setupper;
            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pb);
            }
            else
            {
                ip = new IntPtr((Int32)pb);
            }
            // A failure here returns before the saved properties are restored.
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_GRAB_SETUPPER, ip, Marshal.SizeOf(need_Setupper));

            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty " + "I_PROPERTY_bool_GRAB_SETUPPER error : {0}", status));
                return;
            }

            //restore properties
            need_Setupper = oldTriggerMode;
            // The assignment above changes the bytes ip points at, so this write sends the saved
            // trigger mode: if oldTriggerMode is true, true is written.
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ip, Marshal.SizeOf(oldTriggerMode));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty I_PROPERTY_bool_TRIGGER_MODE error : {0}", status));
                return;
            }
            // Same reuse for the registration flag: the local now holds oldRgbdRegisterMode, and
            // the next write sends it.
            need_Setupper = oldRgbdRegisterMode;
            status = TyPMLoader.TYAppWriteProperty((int)PROP_ID.I_PROPERTY_bool_RGBD_REGISTER, ip, Marshal.SizeOf(oldRgbdRegisterMode));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty I_PROPERTY_bool_RGBD_REGISTER error : {0}", status));
                return;
            }

        }
        #endregion

        /// <summary>
        /// Filled by loadPM's work mode read; until then it holds the continuous mode.
        /// </summary>
        private static int currentWorkMode = (int)WORK_MODE.CONTINUE_FAST;
        /// <summary>
        /// Filled by loadPM's trigger mode read.
        /// </summary>
        private static bool currentTriggerMode = false;
        /// <summary>
        /// Shared throttle timestamp for SearchBg and CalcOnce. It starts at type initialization,
        /// so a call within 0.5 s of the first use of the class is dropped.
        /// </summary>
        private static DateTime lastTrigger_Time = DateTime.Now;

        /// <summary>
        /// Thread entry that rebuilds the background: the argument must be a boxed CvAnchor, or the
        /// cast throws. It writes the anchor, turns on background extraction, then calls
        /// ResetBgImage. The timestamp is updated only when every step succeeds.
        /// </summary>
        public static void SearchBg(object anchor)
        {
            if (gdata.running)
            {
                //over trigger check...
                TimeSpan sp = DateTime.Now.Subtract(lastTrigger_Time);
                // Calls within 0.5 s of the last accepted SearchBg or CalcOnce return silently;
                // the throttle is shared, so a recent CalcOnce also blocks a search.
                if (sp.TotalSeconds < 0.5)
                {
                    return;
                }

                // Clearing the flags stops the package handler from re-raising old color and depth
                // frames until new ones arrive.
                gdata.newData = false;
                gdata.newColor = false;
                gdata.newDepth = false;
                
                //notify forum
                if (null != ShowPopupMessageEvent)
                    ShowPopupMessageEvent("The system is automatically scanning and reconstructing the background plane, please wait ...");

                // The unboxing cast throws InvalidCastException when the argument is not a
                // CvAnchor.
                CvAnchor an = (CvAnchor)anchor;
                // A failed anchor write returns before extraction is turned on and leaves
                // lastTrigger_Time unchanged.
                bool status = writeCvAnchor((int)PROP_ID.I_PROPERTY_int2_BGG_ANCHOR, an);
                if (!status)
                {
                    Logs.WriteLogs("WARNING", string.Format("writeCvAnchor "
                        + "I_PROPERTY_int2_BGG_ANCHOR return : {0}", status));
                    return;
                }

                // Background extraction is switched on before the reset command so the rebuild
                // uses the anchor just written.
                status = writeBoolProperty((int)PROP_ID.I_PROPERTY_bool_EXTRACT_BG, true );
                if (!status)
                {
                    Logs.WriteLogs("WARNING", string.Format("writeBoolProperty "
                        + "I_PROPERTY_bool_EXTRACT_BG return : {0}", status));
                    return;
                }

                // ResetBgImage shows the rebuild popup and may block for BGG_NUM calculations 500
                // ms apart.
                ResetBgImage();
                UpdateStatusEvent(DateTime.Now.ToString() + "Scanning the background plane..");
                Logs.WriteLogs("WARNING", "Call SearchBg ... ");

                // Stamped only after the whole sequence has run, so failed attempts do not delay
                // the next try.
                lastTrigger_Time = DateTime.Now;
            }
            else
            {
                Logs.WriteLogs("WARNING", "PM thread not working ... ");
            }
        }

        /// <summary>
        /// Requests one calculation, throttled like SearchBg: a call accepted at 10.0 s causes one
        /// at 10.4 s to be dropped and one at 10.6 s to be accepted.
        /// </summary>
        public static void CalcOnce()
        {
            if (gdata.running)
            {
                //over trigger check...
                TimeSpan sp = DateTime.Now.Subtract(lastTrigger_Time);
                // Dropped calls leave the flags and the timestamp unchanged.
                if (sp.TotalSeconds < 0.5)
                {
                    return;
                }

                gdata.newData = false;
                gdata.newColor = false;
                gdata.newDepth = false;

                // The native return status is not examined; the status message and the timestamp
                // update follow anyway.
                TYAppCalcOnce();
                UpdateStatusEvent(DateTime.Now.ToString() + " Calculate Once..");
                Logs.WriteLogs("WARNING", "Call TYAppCalcOnce ... ");

                // The timestamp is shared with SearchBg, so this call also throttles the next
                // background search.
                lastTrigger_Time = DateTime.Now;
            }
            else
            {
                Logs.WriteLogs("WARNING", "PM thread not working ... ");
            }
        }
        /// <summary>
        /// Sends the background reset command, announces it, and in single-measurement mode with
        /// triggering on requests one calculation per configured background image. It has no
        /// throttle and does not touch lastTrigger_Time.
        /// </summary>
        public static void ResetBgImage()
        {
            if (gdata.running)
            {
                // A failed command is logged, but the status update, the popup and the
                // calculations still follow.
                int status = TYAppWriteCmd((int)CMD_ID.I_CMD_RESET_BG_IMAGE);
                if (status != 0)
                    Logs.WriteLogs("WARNING", string.Format("TYAppWriteCmd error : {0}", status));
                UpdateStatusEvent(DateTime.Now.ToString() + "Start Rebuilding Background..");
                Logs.WriteLogs("WARNING", "Call Cmd I_CMD_RESET_BG_IMAGE ... ");
                if (null != ShowPopupMessageEvent)
                    ShowPopupMessageEvent("Rebuilding the background plane, please wait ...");

                //if current mode is single_mt & work in trigger mode, manual calc again
                int workMode = (int)WORK_MODE.CONTINUE_FAST;
                bool triggerMode = false;
                // Either read failing skips the extra calculations; the locals keep their initial
                // values, which never satisfy the condition.
                if (readInt32Property((int)PROP_ID.I_PROPERTY_enum_WORK_MODE, ref workMode))
                {
                    if (readBoolProperty((int)PROP_ID.I_PROPERTY_bool_TRIGGER_MODE, ref triggerMode))
                    {
                        if (((int)WORK_MODE.SINGLE_MT) == workMode && triggerMode)
                        {
                            // bgcnt keeps 1 only until the read below; if the read fails, the loop
                            // is skipped entirely.
                            int bgcnt = 1;
                            if (readInt32Property((int)PROP_ID.I_PROPERTY_int32_BGG_NUM, ref bgcnt))
                            {
                                if(bgcnt>0)
                                {
                                    // Runs exactly bgcnt times, 500 ms apart: a count of 3 blocks
                                    // the caller for about 1.5 s.
                                    while(bgcnt-- > 0)
                                    {
                                        TYAppCalcOnce();
                                        System.Threading.Thread.Sleep(500);
                                    }
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                Logs.WriteLogs("WARNING", "PM thread not working ... ");
            } 
        }
        #region subfun 
        /// //Subfunction---init
        /// Load pm interface
        private static void initLib()
        {
            // Builds an argv-style array: element 0 is an empty string in the program-name slot,
            // followed by the option strings.
            IntPtr[] pargv = new IntPtr[4];
            pargv[0] = StringToIntptr("");
            //-logL+level 0=none;1=error;2=info
            //-log2file
            pargv[1] = StringToIntptr("-logL");
            pargv[2] = StringToIntptr("2");
            pargv[3] = StringToIntptr("-log2file");
            // argc is 4 to match the four entries.
            int res = TyPMLoader.TYAppInit(4, pargv);
            // The strings are freed right after TYAppInit returns, so the native side has to copy
            // any argument it keeps.
            foreach (IntPtr arg in pargv)
                Marshal.FreeCoTaskMem(arg);
            // Failure is only logged; initPM returns normally and later calls will fail on the
            // native side.
            if (res != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppInit error : {0}", res));
            }
        }
        /// <summary>
        /// Counterpart of initLib, called from destroyPM; a nonzero result is only logged.
        /// </summary>
        private static void uninitLib()
        {
            int res = TyPMLoader.TYAppDeinit();
            if (res != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppDeinit error : {0}", res));
            }
        }
        /// //Subfunction---get/read/write property
        public static unsafe bool getCamResolution(int propertyID, ref CvResolution cvResolu)
        {
            CvResolution res;
            res = new CvResolution();
            CvResolution* pres = &res;

            // filled receives the native count of bytes or items written; it is not returned to
            // the caller.
            int filled = 0;
            int* pint = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip_pint = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pres);
                ip_pint = new IntPtr((Int64)pint);
            }
            else
            {
                ip = new IntPtr((Int32)pres);
                ip_pint = new IntPtr((Int32)pint);
            }
            // The buffer length comes from the caller's structure, which has the same type as the
            // local being filled.
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(cvResolu), ip_pint);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            // Copy-out happens only after the status check, so partial native writes never reach
            // the caller.
            cvResolu = res;
            return true;

        }
        /// <summary>
        /// rect arrives by value, so the pointer refers to this method's own copy, which stays in
        /// place for the synchronous call.
        /// </summary>
        public static unsafe bool writeRoiRect(int propertyID, CvRect rect)
        {
            CvRect* pr = &rect;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pr);
            }
            else
            {
                ip = new IntPtr((Int32)pr);
            }
            // Returns false and logs the property ID and status when the write fails.
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(rect));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} error : {1}", propertyID, status));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Same read-into-local and copy-on-success pattern as getCamResolution, for one CvRect.
        /// </summary>
        public static unsafe bool readRoiRect(int propertyID, ref CvRect rect)
        {
            CvRect res;
            res = new CvRect();
            CvRect* pr = &res;

            int filled = 0;
            int* pint = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip_pint = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pr);
                ip_pint = new IntPtr((Int64)pint);
            }
            else
            {
                ip = new IntPtr((Int32)pr);
                ip_pint = new IntPtr((Int32)pint);
            }
            // Only one rectangle fits the buffer, so properties holding several ROIs return only
            // what fits in a single CvRect.
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(res), ip_pint);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            // The ref argument is updated only on success.
            rect = res;
            return true;
        }       

        /// <summary>
        /// Writes a FixedSizeComp from this method's by-value copy of the argument.
        /// </summary>
        public static unsafe bool writeFixedSizeComp(int propertyID, FixedSizeComp sizeComp)
        {
            FixedSizeComp* pr = &sizeComp;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pr);
            }
            else
            {
                ip = new IntPtr((Int32)pr);
            }
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(sizeComp));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} error : {1}", propertyID, status));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Reads a FixedSizeComp and copies it to the caller only when the status is zero.
        /// </summary>
        public static unsafe bool readFixedSizeComp(int propertyID, ref FixedSizeComp sizeComp)
        {
            FixedSizeComp res;
            res = new FixedSizeComp();
            FixedSizeComp* pr = &res;

            int filled = 0;
            int* pint = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip_pint = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pr);
                ip_pint = new IntPtr((Int64)pint);
            }
            else
            {
                ip = new IntPtr((Int32)pr);
                ip_pint = new IntPtr((Int32)pint);
            }
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(res), ip_pint);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            sizeComp = res;
            return true;
        }

        /// <summary>
        /// Used by SearchBg to set the background anchor; the buffer length is the marshaled size
        /// of CvAnchor.
        /// </summary>
        public static unsafe bool writeCvAnchor(int propertyID, CvAnchor cvAnchor)
        {
            CvAnchor* pd = &cvAnchor;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pd);
            }
            else
            {
                ip = new IntPtr((Int32)pd);
            }
            // Marshal.SizeOf(typeof(CvAnchor)) gives the same value as sizing the instance, as the
            // other helpers do.
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(typeof(CvAnchor)));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} error : {1}", propertyID, status));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Used by loadPM to decide whether to start SearchBg; anchor is left unchanged on failure,
        /// so the caller's default (0, 0) then prevents the search.
        /// </summary>
        public static unsafe bool readCvAnchor(int propertyID, ref CvAnchor cvAnchor)
        {
            CvAnchor res;
            res = new CvAnchor();
            CvAnchor* pres = &res;

            int filled = 0;
            int* pint = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip_pint = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pres);
                ip_pint = new IntPtr((Int64)pint);
            }
            else
            {
                ip = new IntPtr((Int32)pres);
                ip_pint = new IntPtr((Int32)pint);
            }
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(res), ip_pint);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            cvAnchor = res;
            return true;
        }

        /// <summary>
        /// Sends a 4-byte integer from the parameter's own stack slot.
        /// </summary>
        public static unsafe bool writeInt32Property(int propertyID, int propertyValue)
        {
            int* pp = &propertyValue;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pp);
            }
            else
            {
                ip = new IntPtr((Int32)pp);
            }
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(propertyValue));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} error : {1}", propertyID, status));
                return false;
            }

            return true;

        }
        /// <summary>
        /// On failure value keeps the caller's initial value, which ResetBgImage and loadPM rely on
        /// to skip their mode-dependent steps.
        /// </summary>
        public static unsafe bool readInt32Property(int propertyID, ref int value)
        {
            Int32 val = 0;
            int* pint = &val;

            int filled = 0;
            int* pint1 = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip1 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pint);
                ip1 = new IntPtr((Int64)pint1);
            }
            else
            {
                ip = new IntPtr((Int32)pint);
                ip1 = new IntPtr((Int32)pint1);
            }
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(val), ip1);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            // Written back only after a zero status.
            value = val;
            return true;
        }

        /// <summary>
        /// Same pattern as writeInt32Property for a float value; the value itself also appears in
        /// the failure log.
        /// </summary>
        public static unsafe bool writeFloatProperty(int propertyID, float propertyValue)
        {
            float* pp = &propertyValue;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pp);
            }
            else
            {
                ip = new IntPtr((Int32)pp);
            }
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(propertyValue));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} = {1} error : {2}",
                    propertyID, propertyValue, status));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Reads a float into a zeroed local and copies it out on success.
        /// </summary>
        public static unsafe bool readFloatProperty(int propertyID, ref float value)
        {
            float val = 0.0f;
            float* pint = &val;

            int filled = 0;
            int* pint1 = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip1 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pint);
                ip1 = new IntPtr((Int64)pint1);
            }
            else
            {
                ip = new IntPtr((Int32)pint);
                ip1 = new IntPtr((Int32)pint1);
            }
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(val), ip1);
            if (status != 0)
            {
                // The logged value is whatever the native call left in val, which is 0.0 unless it
                // wrote something.
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} = {1} error : {2}",
                    propertyID, val, status));
                return false;
            }

            value = val;
            return true;
        }

        /// <summary>
        /// Used by SearchBg to switch on background extraction; returns false and logs on a nonzero
        /// status.
        /// </summary>
        public static unsafe bool writeBoolProperty(int propertyID, bool propertyValue)
        {
            bool* pp = &propertyValue;

            IntPtr ip = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pp);
            }
            else
            {
                ip = new IntPtr((Int32)pp);
            }
            int status = TyPMLoader.TYAppWriteProperty((Int32)propertyID, ip, Marshal.SizeOf(propertyValue));
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppWriteProperty {0} error : {1}", propertyID, status));
                return false;
            }

            return true;
        }
        /// <summary>
        /// Used by loadPM, loadInstall and ResetBgImage to read the trigger and registration flags;
        /// value is changed only on success.
        /// </summary>
        public static unsafe bool readBoolProperty(int propertyID, ref bool value)
        {
            bool val = false;
            bool* pint = &val;

            int filled = 0;
            int* pint1 = &filled;
            IntPtr ip = IntPtr.Zero;
            IntPtr ip1 = IntPtr.Zero;
            if (System.Environment.Is64BitProcess)
            {
                ip = new IntPtr((Int64)pint);
                ip1 = new IntPtr((Int64)pint1);
            }
            else
            {
                ip = new IntPtr((Int32)pint);
                ip1 = new IntPtr((Int32)pint1);
            }
            int status = TyPMLoader.TYAppReadProperty((Int32)propertyID, ip, Marshal.SizeOf(val), ip1);
            if (status != 0)
            {
                Logs.WriteLogs("WARNING", string.Format("TYAppReadProperty {0} error : {1}", propertyID, status));
                return false;
            }

            value = val;
            return true;
        }

        #endregion                         

        /// <summary>
        /// These public static fields are assigned by the static constructor, which runs before any
        /// of them can be read. Because they are writable, any caller can replace a binding for the
        /// whole process.
        /// </summary>
        public static TYAppInitDelegate TYAppInit;
        public static TYAppDeinitDelegate TYAppDeinit;
        public static TYAppSetDataCallbackDelegate TYAppSetDataCallback;
        public static TYAppSetEventCallbackDelegate TYAppSetEventCallback;
        public static TYAppStartDelegate TYAppStart;
        public static TYAppStopDelegate TYAppStop;
        public static TYAppCalcOnceDelegate TYAppCalcOnce;
        public static TYAppReadPropertyDelegate TYAppReadProperty;
        public static TYAppWritePropertyDelegate TYAppWriteProperty;
        public static TYAppWriteCmdDelegate TYAppWriteCmd;

        /// <summary>
        /// Bound like the others, but with a void return; the status comes back through its pointer
        /// argument.
        /// </summary>
        public static TYAppLastErrorDelegate TYAppLastError;

#region DynamicProxy
        /// <summary>
        /// Each delegate type must match the corresponding public static method of the declaration
        /// type exactly, or CreateDelegate in the static constructor throws. argv is marshaled as
        /// an array of pointers to the CoTaskMem strings built by initLib.
        /// </summary>
        public delegate Int32 TYAppInitDelegate(Int32 argc, IntPtr[] argv);
        public delegate Int32 TYAppDeinitDelegate();
        /// <summary>
        /// The callback delegate types come from PercipioPackageMeasure_Base, whose static fields
        /// keep the registered instances alive.
        /// </summary>
        public delegate Int32 TYAppSetDataCallbackDelegate(PercipioPackageMeasure_Base.TYAppData_CallBack callback, IntPtr user_data);
        public delegate Int32 TYAppSetEventCallbackDelegate(PercipioPackageMeasure_Base.TYAppEvent_CallBack callback, IntPtr user_data);
        public delegate Int32 TYAppStartDelegate();
        public delegate Int32 TYAppStopDelegate();
        public delegate Int32 TYAppCalcOnceDelegate();
        /// <summary>
        /// buff points at a caller buffer of buflen bytes, and pfilled at an int that receives the
        /// filled amount; every read helper passes a stack local for both.
        /// </summary>
        public delegate Int32 TYAppReadPropertyDelegate(Int32 prop_id, IntPtr buff, Int32 buflen, IntPtr pfilled);
        /// <summary>
        /// buff points at buflen bytes holding the value to write; the write helpers pass the
        /// address of a stack local or a by-value parameter.
        /// </summary>
        public delegate Int32 TYAppWritePropertyDelegate(Int32 prop_id, IntPtr buff, Int32 buflen);
        public delegate Int32 TYAppWriteCmdDelegate(Int32 cmd_id);

        /// <summary>
        /// pStatus points at an int and pMsg at a size-byte buffer; GetLastError supplies both and
        /// reads them back after the call.
        /// </summary>
        public delegate void TYAppLastErrorDelegate(IntPtr pStatus, IntPtr pMsg, Int32 size);
        #endregion
    }
}
