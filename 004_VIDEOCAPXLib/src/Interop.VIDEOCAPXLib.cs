/*
 * Declares a managed binding to one COM dispatch interface of an external component, so .NET code
 * can call that component's capture, frame, player, tuner, audio and upload members through a
 * typed C# interface. The interface has no managed body: each call goes through IDispatch::Invoke,
 * and the member invoked is chosen by the DispIdAttribute value, not by the method name or its
 * position in this list. Strings cross as BSTRs, object results as VARIANTs, pictures as interface
 * pointers, and ref or out integers are passed by reference so the component can write values
 * back. Each signature and DispId has to match the component's type library, because a mismatch
 * sends the call to a different member or makes it fail at run time.
 */
namespace VIDEOCAPXLib {
    
    
    /// <summary>
    /// FHidden marks the interface as hidden in type-library browsers, and FDispatchable marks it
    /// as derived from IDispatch. InterfaceIsIDispatch on the next line is what makes the runtime
    /// route every call through Invoke. The GUID is the interface identity used by COM, and
    /// ComImport declares that the implementation lives in the COM object, not in managed code.
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.GuidAttribute("912FB005-DD9A-11D3-BD8D-DAAFCB8D9378")]
    [System.Runtime.InteropServices.ComImportAttribute()]
    public interface _DVideoCapX {
        
        /// <summary>
        /// DispId 52 is the key passed to Invoke for this member. The ids below are not in
        /// declaration order: 119 and 120 follow 63, and 121 follows 116. That does no harm,
        /// because dispatch matches by id alone, but renumbering any member routes its calls
        /// elsewhere. The bool result is converted from the VARIANT_BOOL the component returns.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(52)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool CopyFrame();
        
        /// <summary>
        /// The file name is marshalled as a BSTR and passed by value, so nothing comes back through
        /// it. Success is visible only in the bool result, and the managed side does not check the
        /// path before the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(53)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SaveFrame([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// Returns bool, whereas StartCapture2 (DispId 123), PauseCapture and ResumeCapture return
        /// int. Callers switching between them must change how they test the result, not just the
        /// method name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(54)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool StartCapture();
        
        /// <summary>
        /// Takes no arguments, and its bool result is the only output. The binding does not stop
        /// this call from being made before StartCapture, so any required ordering is up to the
        /// component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(55)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool StopCapture();
        
        /// <summary>
        /// Width and height go out by value as two ints. The matching getter, GetVideoFormat
        /// (DispId 72), takes the same pair by ref and returns int instead of bool, so reading back
        /// what was set needs two initialised locals and a different result check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(56)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SetVideoFormat(int width, int height);
        
        /// <summary>
        /// All six parameters are out, unlike the ref parameters elsewhere in this interface. The
        /// caller may pass unassigned locals, and the values the component writes are copied back
        /// after the call. The last one is a plain int, not a bool. The int result is separate from
        /// the six outputs.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(57)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetCapStatus(out int ImageWidth, out int ImageHeight, out int CurrentVideoFrame, out int CurrentVideoFramesDropped, out int CurrentTimeElapsedMS, out int fCapturingNow);
        
        /// <summary>
        /// The result arrives as an interface pointer wrapped in a runtime-callable wrapper typed
        /// as stdole.StdPicture. A null pointer comes back as null, so check it before use. The
        /// same type is accepted by SavePictureJPG and CompareImages, so a returned picture can be
        /// passed straight back into them.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(58)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        stdole.StdPicture GrabFrame();
        
        /// <summary>
        /// Quality is a plain int passed by value with no managed range check. Any value, including
        /// zero or a negative number, reaches the component unchanged, and any limits on it are
        /// applied there or not at all.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SaveFrameJPG([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, int quality);
        
        /// <summary>
        /// Five BSTR strings come first, then port and quality as ints, all by value and in this
        /// positional order. Swapping two string arguments still compiles but sends, for example,
        /// the user name where the server belongs. UploadFile (DispId 174) has a similar list but
        /// gives port a default.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(60)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool UploadFrame([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string server, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string username, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string password, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string path, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, int port, int quality);
        
        /// <summary>
        /// All six are ref, so the caller's current values go in and the component's values come
        /// back in the same variables. C# requires the locals to be assigned before the call, for
        /// example to 0. The bool result is reported separately from the six values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(61)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool GetAudioFormat(ref int FmtTag, ref int nChannels, ref int nSamplesPerSec, ref int nAvgBytesPerSec, ref int nBlockAlign, ref int wBitsPerSample);
        
        /// <summary>
        /// Takes the same six values as GetAudioFormat but by value, so nothing is written back.
        /// The sixth parameter's name differs between the two methods, which does not matter
        /// because the arguments are matched by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(62)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SetAudioFormat(int FmtTag, int nChannels, int nSamplesPerSec, int nAvgBytesPerSec, int nBlockAlign, int nBitsPerSample);
        
        /// <summary>
        /// Returns a plain int with no arguments. The rectangles that SetMotionMask (DispId 96)
        /// sets up are held by the component between calls, so they are not visible in this
        /// binding.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(63)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int DetectMotion();
        
        /// <summary>
        /// The returned BSTR is converted to a managed string. The index is passed by value without
        /// any bounds check here, so the valid range has to come from GetVideoDeviceCount (DispId
        /// 126).
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(119)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetVideoDeviceName(int Index);
        
        /// <summary>
        /// Same pattern as GetVideoDeviceName: an index by value and a string result. Its count
        /// comes from GetAudioDeviceCount (DispId 129).
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(120)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetAudioDeviceName(int Index);
        
        /// <summary>
        /// A single int by value. Zero, negative or very large sizes pass through unchanged, so the
        /// component's int result is the only place a rejected size can show up.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(64)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int AllocCapFile(int FileSizeMb);
        
        /// <summary>
        /// The parameter name New is used as declared. It is a BSTR by value, and only the int
        /// result comes back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(65)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CopyCaptureFile([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string New);
        
        /// <summary>
        /// Both names are BSTRs with the source first and the destination second. The two have the
        /// same type, so reversing them compiles silently and reverses the operation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(66)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int Recompress([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SrcFile, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string DestFile);
        
        /// <summary>
        /// UnmanagedType.Struct on an object return means the result is a VARIANT converted to a
        /// managed object. An empty VARIANT becomes null, and a SAFEARRAY becomes a managed array.
        /// Check the runtime type before casting.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(67)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object GetRGB();
        
        /// <summary>
        /// Takes eight arguments in order: index, caption BSTR, X, Y, font-name BSTR, font size,
        /// and two colour values. Every non-string argument is an int by value, so a
        /// System.Drawing.Color has to be packed into an int by the caller before it is passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(68)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetTextOverlay(int Index, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Caption, int X, int Y, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string FontName, int FontSize, int FColor, int BColor);
        
        /// <summary>
        /// Returns a StdPicture wrapper like GrabFrame and takes no arguments. A null result means
        /// the component returned no picture.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(69)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        stdole.StdPicture Acquire();
        
        /// <summary>
        /// Takes no arguments and returns an int, so any selection it makes has to be read back
        /// through other members such as the device and input name getters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(70)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SelectSource();
        
        /// <summary>
        /// Four ints by value in the order X, Y, W, H. SetZoom (DispId 175) uses the same shape
        /// with different parameter names, and both are matched by position only.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(71)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetCrop(int X, int Y, int W, int H);
        
        /// <summary>
        /// Both ints are ref and must be initialised. The component's values replace them after the
        /// call, and the int result is separate. Example: with width = 0 and height = 0 passed in,
        /// whatever the component stores is what the caller sees afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(72)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoFormat(ref int width, ref int height);
        
        /// <summary>
        /// The picture goes in as an interface pointer, so a wrapper from GrabFrame, Acquire or
        /// ReceiveFrame can be given directly. The call does not release the caller's wrapper, so
        /// it stays usable afterwards.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(73)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SavePictureJPG([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture Picture, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, int quality);
        
        /// <summary>
        /// The server name is a BSTR, and the result is a StdPicture wrapper that may be null. This
        /// is one of the members whose result type matches what SavePictureJPG and CompareImages
        /// take.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.DispIdAttribute(74)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        stdole.StdPicture ReceiveFrame([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerName);
        
        /// <summary>
        /// ShowVideoSourceDlg and the other Show...Dlg members (DispIds 75 to 80, 136, 147, 148 and
        /// 171) return only an int. Apart from ShowUserFilterDlg's index, they take nothing from
        /// the caller, so any choice made in them is kept inside the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(75)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowVideoSourceDlg();
        
        /// <summary>
        /// No arguments and an int result, like the other Show...Dlg members. After this call,
        /// GetVideoFormat can be used to read the format the component now reports.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(76)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowVideoFormatDlg();
        
        /// <summary>
        /// No arguments and an int result. The codec names and count are available separately
        /// through GetVideoCodecName and GetVideoCodecCount.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(77)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowVideoCodecDlg();
        
        /// <summary>
        /// No arguments and an int result. The codec list is available through GetAudioCodecName
        /// (DispId 122) and GetAudioCodecCount (DispId 128).
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(78)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowAudioCodecDlg();
        
        /// <summary>
        /// No arguments and an int result. Audio inputs are listed separately through
        /// GetAudioInputCount and GetAudioInputName.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowAudioSourceDlg();
        
        /// <summary>
        /// No arguments and an int result. GetAudioFormat reads back, by ref, the six values the
        /// component then reports.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(80)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowAudioFormatDlg();
        
        /// <summary>
        /// Opens by file name given as a BSTR. The Player members here and later (81 to 92, 101 to
        /// 104, 146, 149, 161, 170) carry no ordering rule in the binding, so any required
        /// sequence, such as opening before starting, is enforced only by the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(81)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerOpen([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// No arguments and an int result. The binding keeps no state, so nothing on the managed
        /// side records whether a file is open.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(82)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerClose();
        
        /// <summary>
        /// No arguments and an int result, like PlayerStop below. Its result type differs from
        /// StartCapture's bool.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(83)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerStart();
        
        [System.Runtime.InteropServices.DispIdAttribute(84)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerStop();
        
        /// <summary>
        /// Both parameters are ref ints and need initialised locals. The component writes the size
        /// into them, and the int result is separate from the size.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(85)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerGetVideoSize(ref int width, ref int height);
        
        /// <summary>
        /// The flag is an int, not a bool, unlike SetHighPriority and EnableExternalTrigger. C# has
        /// no implicit conversion from bool to int, so callers must pass an int value explicitly.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(86)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerSetMute(int Mute);
        
        /// <summary>
        /// Returns the position as an int, while PlayerSetPos takes a double. A fractional position
        /// such as 1500.5 passed to the setter cannot be read back with its fraction through this
        /// getter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(87)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerGetPos();
        
        /// <summary>
        /// The position is a double by value. An int argument converts to it implicitly on the
        /// calling side, so 1500 and 1500.0 send the same value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(88)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerSetPos(double PosMS);
        
        /// <summary>
        /// The flag is an int by value, with the same conversion rule for callers holding a bool as
        /// PlayerSetMute.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(89)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerSetFullScreen(int Full);
        
        /// <summary>
        /// The length comes back as an int, so its range is limited to 2,147,483,647. Read as
        /// milliseconds, that is about 24.8 days.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(90)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerGetLenMS();
        
        /// <summary>
        /// The handle comes back as a 32-bit int. Managed APIs that take handles expect an IntPtr,
        /// so callers wrap it with new IntPtr(value). The binding does not record who releases the
        /// handle.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(91)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetFrameAsHBITMAP();
        
        /// <summary>
        /// Two ints by value, in the same order as SetVideoFormat.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(92)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerSetSize(int width, int height);
        
        /// <summary>
        /// The index is passed by value, and Value by ref. Value must be initialised, and the
        /// component's reading replaces it. The int result is a separate status, not the value
        /// read.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(93)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoProcAmp(int ValueIndex, ref int Value);
        
        /// <summary>
        /// The index and the new value are both by value. The limits reported by
        /// GetVideoProcAmpValueRange for the same index are not applied on the managed side.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(94)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetVideoProcAmp(int ValueIndex, int Value);
        
        /// <summary>
        /// After the index come four ref ints in the order Min, Max, SteppingDelta, Default. They
        /// are matched by position, so passing locals in a different order compiles but mislabels
        /// every value. The int result is a status separate from the four values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(95)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoProcAmpValueRange(int ValueIndex, ref int Min, ref int Max, ref int SteppingDelta, ref int Default);
        
        /// <summary>
        /// Five ints by value: an index, then Left, Top, width and height. The masks are kept by
        /// the component between calls, not by this binding.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(96)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetMotionMask(int Index, int Left, int Top, int width, int height);
        
        /// <summary>
        /// A string result for an index by value. Its count comes from GetVideoInputCount on the
        /// next member.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(97)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetVideoInputName(int Index);
        
        /// <summary>
        /// Returns the count used to bound the index for GetVideoInputName. No managed check ties
        /// the two together.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(98)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoInputCount();
        
        /// <summary>
        /// Returns int, whereas StartCapture and StopCapture return bool. ResumeCapture (DispId
        /// 100) is the matching call and also returns int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(99)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PauseCapture();
        
        /// <summary>
        /// No arguments and an int result. The binding keeps no pause flag, so calling this without
        /// a prior PauseCapture is passed straight to the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(100)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ResumeCapture();
        
        /// <summary>
        /// No arguments and an int result. PlayerStepFrames (DispId 149) takes an int count for
        /// larger steps.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(101)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerStepOneFrame();
        
        /// <summary>
        /// Frame counts and positions in this group are doubles. A whole number such as 120 is held
        /// exactly, so comparing with == works for integral frame values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(102)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double PlayerGetFrameCount();
        
        /// <summary>
        /// Takes and returns a double. The returned value is a separate result, not a read-back of
        /// the argument, so callers compare it with what they passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double PlayerSetFrame(double nFrame);
        
        /// <summary>
        /// Returns the current frame as a double, matching the types of PlayerGetFrameCount and
        /// PlayerSetFrame.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double PlayerGetFrame();
        
        /// <summary>
        /// The mode is a plain int by value, and the meaning of its values is defined by the
        /// component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(105)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int VCRSetMode(int Mode);
        
        /// <summary>
        /// The channel is an int by value. AutoTune (DispId 166) takes the same kind of channel
        /// argument.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(106)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetTunerChannel(int nChannel);
        
        /// <summary>
        /// Returns a VARIANT converted to object, like GetRGB, so its runtime type must be checked.
        /// GetVideoCaps2 (DispId 168) returns a BSTR string instead.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        [System.Runtime.InteropServices.DispIdAttribute(107)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object GetVideoCaps();
        
        /// <summary>
        /// A single int by value, passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(108)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetTVFormat(int NewFormat);
        
        /// <summary>
        /// The frame rate goes in as an int, so a rate such as 29.97 cannot be expressed and must
        /// be rounded by the caller first.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(109)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SingleFrameOpen(int fps);
        
        /// <summary>
        /// No arguments and an int result. It closes what SingleFrameOpen started, but the binding
        /// does not enforce that pairing.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(110)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SingleFrameClose();
        
        /// <summary>
        /// No arguments and an int result. SingleFrameAddPicture (DispId 162) is the variant that
        /// takes a bitmap handle.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(111)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SingleFrameAdd();
        
        /// <summary>
        /// The delay is an int by value, and a negative value is not rejected on the managed side.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(112)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetAudioDelay(int DelayMS);
        
        /// <summary>
        /// Two StdPicture interface pointers and a sensitivity int. The wrappers stay owned by the
        /// caller, and a null picture is passed through as a null pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(113)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CompareImages([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture Picture1, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] stdole.StdPicture Picture2, int Sensitivity);
        
        /// <summary>
        /// The bitmap handle goes in as a 32-bit int, so an IntPtr handle must be converted with
        /// ToInt32 first. TransColor is also a plain int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(114)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetBitmapOverlay(int BitmapHandle, int X, int Y, int TransColor);
        
        /// <summary>
        /// Returns a single int for a property index. CameraControlGetRange (DispId 157) is the
        /// ref-based way to read that property's range.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(115)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CameraControlGet(int Prop);
        
        [System.Runtime.InteropServices.DispIdAttribute(116)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CameraControlSet(int Prop, int Val);
        
        /// <summary>
        /// A string result for an index by value. Its count comes from GetVideoCodecCount (DispId
        /// 127).
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(121)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetVideoCodecName(int nIndex);
        
        /// <summary>
        /// Returns an int with no arguments. Any packing of fields inside that int is defined by
        /// the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(117)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetTimecode();
        
        /// <summary>
        /// A single int by value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(118)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetTunerInputType(int InputType);
        
        /// <summary>
        /// A string result for an index by value, bounded by GetAudioCodecCount (DispId 128).
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(122)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetAudioCodecName(int Index);
        
        /// <summary>
        /// Same purpose pattern as StartCapture, but it returns int rather than bool, so results
        /// have to be tested differently.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(123)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StartCapture2();
        
        /// <summary>
        /// Returns the count used to bound the index for GetAudioInputName on the next member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(124)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetAudioInputCount();
        
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(125)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetAudioInputName(int Index);
        
        /// <summary>
        /// The device, codec and device counts (DispIds 126 to 129) bound the indices of the
        /// matching name getters.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(126)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoDeviceCount();
        
        [System.Runtime.InteropServices.DispIdAttribute(127)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetVideoCodecCount();
        
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetAudioCodecCount();
        
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetAudioDeviceCount();
        
        /// <summary>
        /// It is declared before StartBroadcast, but declaration order has no effect on dispatch or
        /// on the order of calls at run time.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StopBroadcast();
        
        /// <summary>
        /// Port and connection limit are ints by value. Any number, including 0, is sent as given.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(131)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StartBroadcast(int port, int MaxConnections);
        
        /// <summary>
        /// Bounds the ProfileIndex argument of GetProfileName and GetProfileDesc below.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(132)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetProfileCount();
        
        /// <summary>
        /// Takes a profile index by value and returns a string. GetProfileDesc uses the same index
        /// and the same return marshalling.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(133)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetProfileName(int ProfileIndex);
        
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(134)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetProfileDesc(int ProfileIndex);
        
        /// <summary>
        /// A single int by value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(135)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetTunerCountryCode(int Code);
        
        [System.Runtime.InteropServices.DispIdAttribute(136)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowTunerDlg();
        
        /// <summary>
        /// Returns a double, so fractional rates survive, unlike the int rate taken by
        /// SingleFrameOpen.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(137)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double GetActualFrameRate();
        
        /// <summary>
        /// A single int level by value, without a managed range check.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(138)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetAudioInputLevel(int Level);
        
        /// <summary>
        /// Returns an int with no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(139)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetTunerSignal();
        
        /// <summary>
        /// A single int by value. SetMasterAudioVolume adds a LineID as its first argument.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(140)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetAudioVolume(int Volume);
        
        /// <summary>
        /// LineID comes first and Volume second, both as ints. Swapping them compiles because they
        /// have the same type.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(141)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetMasterAudioVolume(int LineID, int Volume);
        
        /// <summary>
        /// The result is an OLE Automation date converted to System.DateTime, with the same value
        /// DateTime.FromOADate would give.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(142)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.DateTime GetDateCode();
        
        /// <summary>
        /// Returns a BSTR for a filter id. SetFilterSettings names its id parameter Filter instead,
        /// which does not matter because arguments are matched by position.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(143)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetFilterSettings(int FilterID);
        
        /// <summary>
        /// The filter id comes first and the data BSTR second, both by value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(144)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetFilterSettings(int Filter, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Data);
        
        /// <summary>
        /// Returns a double rather than an int, so sizes beyond the 2,147,483,647 limit of an int
        /// can still be represented.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(145)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double GetCapFileSize();
        
        /// <summary>
        /// Takes and returns a double. The result is a separate value from the argument, so callers
        /// read it rather than assume it equals the rate they passed.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(146)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        double PlayerSetRate(double NewRate);
        
        /// <summary>
        /// No arguments and an int result, like the other Show...Dlg members.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(147)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowVideoCrossbarDlg();
        
        /// <summary>
        /// The only Show...Dlg member that takes an argument: an int filter index by value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(148)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowUserFilterDlg(int FilterIndex);
        
        /// <summary>
        /// The frame count is an int by value, and the binding does not reject zero or negative
        /// counts.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(149)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerStepFrames(int nFrames);
        
        /// <summary>
        /// Returns one int with no arguments. GetAudioLevel2 (DispId 172) returns two values by ref
        /// instead.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(150)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetAudioLevel();
        
        /// <summary>
        /// Takes one int index by value, unlike SetVideoFormat, which takes a width and height
        /// pair.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(151)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetVideoFormatEx(int CapabilityIndex);
        
        /// <summary>
        /// Both argument and result are bool, carried as VARIANT_BOOL over IDispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(152)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SetHighPriority(bool High);
        
        /// <summary>
        /// The URL goes in as a BSTR by value, and only the int result comes back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(153)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int LoadProfileFromURL([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string URL);
        
        /// <summary>
        /// Four BSTRs by value in positional order, with an int result. Any format inside the
        /// Fields and Files strings is defined by the component.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(154)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int HTTPUpload([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string WebServer, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string WebPage, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Fields, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Files);
        
        /// <summary>
        /// Returns a raw IUnknown wrapped as object, with no interface type attached. Casting it to
        /// a COM interface makes the runtime call QueryInterface, and an unsupported interface
        /// throws InvalidCastException.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.IUnknown)]
        [System.Runtime.InteropServices.DispIdAttribute(155)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        object GetVMR9IUnknown();
        
        /// <summary>
        /// The arguments are, in order: a BSTR, a bool by value, three ref ints, and a ref VARIANT.
        /// The ints must be initialised and are overwritten by the component. PCMData comes back as
        /// whatever the component stores in the VARIANT, so check its runtime type before casting.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(156)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ReceiveAudio([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string ServerAddress, bool Play, ref int nChannels, ref int nSamplesPerSecond, ref int nBytesPerSample, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] ref object PCMData);
        
        /// <summary>
        /// After the property index come five ref ints in order. CapsFlags is last and is easy to
        /// misplace, because all five have the same type and are matched by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(157)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int CameraControlGetRange(int Prop, ref int MinVal, ref int MaxVal, ref int SteppingDelta, ref int DefaultValue, ref int CapsFlags);
        
        /// <summary>
        /// A string result for an index by value. It uses the same index range as
        /// GetVideoDeviceName.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(158)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        string GetVideoDeviceDesc(int Index);
        
        /// <summary>
        /// A BSTR address and a bool by value, returning int.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(159)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int DisplayRemote([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string RemoteAddress, bool Audio);
        
        /// <summary>
        /// The file name goes in as a BSTR by value, and only the int result comes back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(160)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ExportToDV([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// The path goes in as a BSTR, and the result is an int status like PlayerOpen's.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(161)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerOpenDVD([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string path);
        
        /// <summary>
        /// The bitmap handle is a 32-bit int, so an IntPtr must be converted before the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(162)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SingleFrameAddPicture(int BitmapHandle);
        
        /// <summary>
        /// A single int level by value, passed through unchanged.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(163)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetFadeLevel(int NewLevel);
        
        /// <summary>
        /// Both argument and result are bool, like SetHighPriority.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(164)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool EnableExternalTrigger(bool bEnable);
        
        /// <summary>
        /// Three BSTRs (two sources, then the destination) are followed by two doubles for the
        /// start and end of the range. Both times are passed unchecked, so a start later than the
        /// end reaches the component as given.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(165)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int RecompressEx([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SrcFile1, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string SrcFile2, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string DestFile, double TimeStart, double TimeEnd);
        
        /// <summary>
        /// The channel is an int by value. StoreAutoTune, on the next member, takes no arguments.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(166)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int AutoTune(int nChannel);
        
        [System.Runtime.InteropServices.DispIdAttribute(167)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StoreAutoTune();
        
        /// <summary>
        /// The return attribute is listed after the others here, which has no effect because the
        /// order of attributes does not matter. Unlike GetVideoCaps, the result is a plain string
        /// rather than a VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(168)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetVideoCaps2();
        
        /// <summary>
        /// Three BSTRs by value in the order URL, User, password, and they are matched by position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(169)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int StartBroadcastPush([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string URL, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string User, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string password);
        
        /// <summary>
        /// A BSTR file name followed by port and connection limit as ints, in the same order as
        /// StartBroadcast's two ints.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(170)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int PlayerOpenBroadcast([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string filename, int port, int MaxConnections);
        
        [System.Runtime.InteropServices.DispIdAttribute(171)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int ShowVideoDisplayDlg();
        
        /// <summary>
        /// Left and Right are ref ints that must be initialised and are replaced by the component.
        /// The int result is separate from the two levels.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(172)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int GetAudioLevel2(ref int Left, ref int Right);
        
        /// <summary>
        /// The parameter named Type is a BSTR and is unrelated to System.Type. Both strings are
        /// passed by value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(173)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SendScriptCommand([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Type, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string Data);
        
        /// <summary>
        /// Six BSTRs and then port. Because port is a C# optional parameter, callers that omit it
        /// have 21 compiled into the call site, so changing the default here affects those callers
        /// only after they are recompiled.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(174)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool UploadFile([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string server, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string username, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string password, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string path, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string server_filename, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string local_filepath, int port = 21);
        
        /// <summary>
        /// Four ints by value in the order Left, Top, width, height, the same shape as SetCrop.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(175)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        int SetZoom(int Left, int Top, int width, int height);
        
        /// <summary>
        /// -552 is the standard DISPID_ABOUTBOX that ActiveX containers use for the control's about
        /// box. The void return means any value the component returns is discarded.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(-552)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        void AboutBox();
    }
}
