/*
 * Wraps a COM video capture ActiveX control as a .NET class, and every method is an extern call
 * that the runtime forwards to the native object registered under the class GUID. No member has a
 * managed body, so each one has a DispId that must match the control's own dispatch ID, and each
 * one uses PreserveSig. Results therefore come back as the native return values (ints, bools, BSTR
 * strings, pictures, VARIANTs) rather than as exceptions built from HRESULTs. The members cover
 * capture, frame grab and save, device and codec listing, tuner, playback, upload and broadcast.
 * Several of them pair a count member with a name member that takes an index.
 */
namespace VIDEOCAPXLib
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// ClassInterfaceType.None means no class interface is generated, so COM reaches the object
    /// only through the interfaces it implements. The ComSourceInterfaces string lists event source
    /// interfaces separated by null characters and ends with a double null. Here it names
    /// _DVideoCapXEvents, whose events surface to managed code through _DVideoCapXEvents_Event.
    /// ComImport tells the runtime that the implementation lives in the registered COM object.
    /// Creating the class with new makes COM create that object, with the Guid used as its CLSID.
    /// The TypeLibType flags mark it as creatable, licensed and a control.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("VIDEOCAPXLib._DVideoCapXEvents\0\0"), Guid("912FB007-DD9A-11D3-BD8D-DAAFCB8D9378"),
        TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed | TypeLibTypeFlags.FControl), ComImport]
    public class VideoCapXClass : _DVideoCapX, VideoCapX, _DVideoCapXEvents_Event
    {
        /// <summary>
        /// The IDs are not in declaration order: this one is 100, while PauseCapture, declared
        /// further down, is 99. Late-bound IDispatch callers find members only by ID, so no ID may
        /// be renumbered or reused. The int result is passed through untouched, because PreserveSig
        /// stops the runtime from reading it as an HRESULT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(100)]
        public virtual extern int ResumeCapture();

        /// <summary>
        /// The negative ID is the standard OLE dispatch ID set aside for About boxes, not one of
        /// the control's own numbered IDs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(-552)]
        public virtual extern void AboutBox();

        /// <summary>
        /// The bool comes straight from the native return value, so a false result raises no
        /// exception, and callers learn the outcome only by checking it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(52)]
        public virtual extern bool CopyFrame();

        /// <summary>
        /// The filename is marshaled as a BSTR for the duration of the call, and [In] means nothing
        /// is copied back into the managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(53)]
        public virtual extern bool SaveFrame([In] [MarshalAs(UnmanagedType.BStr)] string filename);

        /// <summary>
        /// Returns bool, while StartCapture2 (ID 123) returns int; they are separate dispatch
        /// members and cannot be swapped for one another.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(54)]
        public virtual extern bool StartCapture();

        /// <summary>
        /// Stops what StartCapture began; like it, this returns a bool and throws nothing on a
        /// false result.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(55)]
        public virtual extern bool StopCapture();

        /// <summary>
        /// Takes the size directly. SetVideoFormatEx (ID 151) chooses a format by capability index
        /// instead, and GetVideoFormat (ID 72) reads the size back through ref parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(56)]
        public virtual extern bool SetVideoFormat(int width, int height);

        /// <summary>
        /// All six values are out parameters, so callers need not set them beforehand, and the
        /// marshaler copies them back from the native side after the call. fCapturingNow is typed
        /// int, so callers test it as a number, not as a bool.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(57)]
        public virtual extern int GetCapStatus(out int ImageWidth, out int ImageHeight, out int CurrentVideoFrame, out int CurrentVideoFramesDropped, out int CurrentTimeElapsedMS,
            out int fCapturingNow);

        /// <summary>
        /// The picture arrives as a COM interface pointer held in a runtime callable wrapper. The
        /// native object stays alive until that wrapper is released or collected.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(58)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture GrabFrame();

        /// <summary>
        /// The quality value is handed to the control unchecked, because there is no managed body;
        /// any range check is done by the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(59)]
        public virtual extern bool SaveFrameJPG([In] [MarshalAs(UnmanagedType.BStr)] string filename, int quality);

        /// <summary>
        /// Takes seven by-value arguments in a fixed order, with port before quality. Unlike
        /// UploadFile (ID 174), port has no default here, so every caller must supply it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(60)]
        public virtual extern bool UploadFrame([In] [MarshalAs(UnmanagedType.BStr)] string server, [In] [MarshalAs(UnmanagedType.BStr)] string username, [In] [MarshalAs(UnmanagedType.BStr)] string password,
            [In] [MarshalAs(UnmanagedType.BStr)] string path, [In] [MarshalAs(UnmanagedType.BStr)] string filename, int port, int quality);

        /// <summary>
        /// ref parameters are in and out: the caller's values are sent and the control's values are
        /// copied back, so C# requires each variable to be assigned before the call. SetAudioFormat
        /// takes the same six values by value and in the same order, though it names the last one
        /// nBitsPerSample.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(61)]
        public virtual extern bool GetAudioFormat(ref int FmtTag, ref int nChannels, ref int nSamplesPerSec, ref int nAvgBytesPerSec, ref int nBlockAlign, ref int wBitsPerSample);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(62)]
        public virtual extern bool SetAudioFormat(int FmtTag, int nChannels, int nSamplesPerSec, int nAvgBytesPerSec, int nBlockAlign, int nBitsPerSample);

        /// <summary>
        /// Returns an int from the control as is. SetMotionMask (ID 96) is the related member that
        /// takes an index and a rectangle.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(63)]
        public virtual extern int DetectMotion();

        /// <summary>
        /// Returns a BSTR converted to a managed string. GetVideoDeviceCount (ID 126) is the
        /// matching count member, and GetVideoDeviceDesc (ID 158) takes the same kind of index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(119)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoDeviceName(int Index);

        /// <summary>
        /// Audio counterpart of GetVideoDeviceName; GetAudioDeviceCount (ID 129) is its matching
        /// count member.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(120)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetAudioDeviceName(int Index);

        /// <summary>
        /// The size goes over as a 32-bit int, while GetCapFileSize (ID 145) reports a size as a
        /// double.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(64)]
        public virtual extern int AllocCapFile(int FileSizeMb);

        /// <summary>
        /// The parameter named New is legal in C#, because the language is case-sensitive and only
        /// lowercase new is a keyword; renaming it changes nothing for dispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(65)]
        public virtual extern int CopyCaptureFile([In] [MarshalAs(UnmanagedType.BStr)] string New);

        /// <summary>
        /// Takes one source and one destination path. RecompressEx (ID 165) adds a second source
        /// and a start and end time given as doubles.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(66)]
        public virtual extern int Recompress([In] [MarshalAs(UnmanagedType.BStr)] string SrcFile, [In] [MarshalAs(UnmanagedType.BStr)] string DestFile);

        /// <summary>
        /// MarshalAs Struct turns the returned VARIANT into a managed object. Its runtime type
        /// depends on the VARIANT type the control fills in, so callers must check the type before
        /// casting.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(67)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetRGB();

        /// <summary>
        /// Colors go over as plain ints, and the control decides how their bits are read; the font
        /// name and caption go over as BSTRs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(68)]
        public virtual extern int SetTextOverlay(int Index, [In] [MarshalAs(UnmanagedType.BStr)] string Caption, int X, int Y, [In] [MarshalAs(UnmanagedType.BStr)] string FontName,
            int FontSize, int FColor, int BColor);

        /// <summary>
        /// Returns a picture wrapper just as GrabFrame does, under a different dispatch ID.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(69)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture Acquire();

        /// <summary>
        /// Returns an int status; the control decides which source dialog or action this triggers.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(70)]
        public virtual extern int SelectSource();

        /// <summary>
        /// Takes a rectangle as X, Y, W, H. SetZoom (ID 175) takes the same four-int shape, named
        /// Left, Top, width, height.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(71)]
        public virtual extern int SetCrop(int X, int Y, int W, int H);

        /// <summary>
        /// Unlike SetVideoFormat, which returns bool, this returns int and delivers the size
        /// through ref parameters, so both variables must be assigned before the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(72)]
        public virtual extern int GetVideoFormat(ref int width, ref int height);

        /// <summary>
        /// The picture goes in as an interface pointer, so a wrapper returned by GrabFrame, Acquire
        /// or ReceiveFrame can be passed straight in without conversion.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(73)]
        public virtual extern int SavePictureJPG([In] [MarshalAs(UnmanagedType.Interface)] stdole.StdPicture Picture, [In] [MarshalAs(UnmanagedType.BStr)] string filename, int quality);

        /// <summary>
        /// Returns a picture wrapper built from the named server; the server name goes over as a
        /// BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(74)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern stdole.StdPicture ReceiveFrame([In] [MarshalAs(UnmanagedType.BStr)] string ServerName);

        /// <summary>
        /// The Show*Dlg members (IDs 75 to 80, 136, 147, 148 and 171) each open a dialog owned by
        /// the control and return its int result unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(75)]
        public virtual extern int ShowVideoSourceDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(76)]
        public virtual extern int ShowVideoFormatDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(77)]
        public virtual extern int ShowVideoCodecDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(78)]
        public virtual extern int ShowAudioCodecDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(79)]
        public virtual extern int ShowAudioSourceDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(80)]
        public virtual extern int ShowAudioFormatDlg();

        /// <summary>
        /// The Player members (IDs 81 to 92, 101 to 104, 146, 149, 161 and 170) drive playback of a
        /// file separately from the capture members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(81)]
        public virtual extern int PlayerOpen([In] [MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(82)]
        public virtual extern int PlayerClose();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(83)]
        public virtual extern int PlayerStart();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(84)]
        public virtual extern int PlayerStop();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(85)]
        public virtual extern int PlayerGetVideoSize(ref int width, ref int height);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(86)]
        public virtual extern int PlayerSetMute(int Mute);

        /// <summary>
        /// Returns position as an int, while PlayerSetPos takes a double. Any fractional part given
        /// to PlayerSetPos therefore cannot show up in what this returns.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(87)]
        public virtual extern int PlayerGetPos();

        /// <summary>
        /// PosMS is a double, so fractional values reach the control as given.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(88)]
        public virtual extern int PlayerSetPos(double PosMS);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(89)]
        public virtual extern int PlayerSetFullScreen(int Full);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(90)]
        public virtual extern int PlayerGetLenMS();

        /// <summary>
        /// The bitmap handle comes back as an int. SetBitmapOverlay (ID 114) and
        /// SingleFrameAddPicture (ID 162) take a handle in that same int form.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(91)]
        public virtual extern int GetFrameAsHBITMAP();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(92)]
        public virtual extern int PlayerSetSize(int width, int height);

        /// <summary>
        /// Reads one value, chosen by ValueIndex, into a ref parameter. SetVideoProcAmp writes it,
        /// and GetVideoProcAmpValueRange reports Min, Max, SteppingDelta and Default for the same
        /// index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(93)]
        public virtual extern int GetVideoProcAmp(int ValueIndex, ref int Value);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(94)]
        public virtual extern int SetVideoProcAmp(int ValueIndex, int Value);

        /// <summary>
        /// All four outputs are ref parameters, so each must be assigned before the call; the
        /// control overwrites them.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(95)]
        public virtual extern int GetVideoProcAmpValueRange(int ValueIndex, ref int Min, ref int Max, ref int SteppingDelta, ref int Default);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(96)]
        public virtual extern int SetMotionMask(int Index, int Left, int Top, int width, int height);

        /// <summary>
        /// GetVideoInputCount (ID 98) is the matching count member for this index.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(97)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoInputName(int Index);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(98)]
        public virtual extern int GetVideoInputCount();

        /// <summary>
        /// ID 99, placed here after ResumeCapture (ID 100); their declaration order has no effect
        /// on dispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(99)]
        public virtual extern int PauseCapture();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(101)]
        public virtual extern int PlayerStepOneFrame();

        /// <summary>
        /// Frame count, frame setting and frame reading all use doubles, unlike the int position
        /// members.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(102)]
        public virtual extern double PlayerGetFrameCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(103)]
        public virtual extern double PlayerSetFrame(double nFrame);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(104)]
        public virtual extern double PlayerGetFrame();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(105)]
        public virtual extern int VCRSetMode(int Mode);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(106)]
        public virtual extern int SetTunerChannel(int nChannel);

        /// <summary>
        /// Returns a VARIANT as an object, while GetVideoCaps2 (ID 168) returns the capabilities as
        /// a BSTR string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(107)]
        [return: MarshalAs(UnmanagedType.Struct)]
        public virtual extern object GetVideoCaps();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(108)]
        public virtual extern int SetTVFormat(int NewFormat);

        /// <summary>
        /// SingleFrameOpen, SingleFrameAdd and SingleFrameClose (IDs 109 to 111), along with
        /// SingleFrameAddPicture (ID 162), share the SingleFrame prefix and each return int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(109)]
        public virtual extern int SingleFrameOpen(int fps);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(110)]
        public virtual extern int SingleFrameClose();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(111)]
        public virtual extern int SingleFrameAdd();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(112)]
        public virtual extern int SetAudioDelay(int DelayMS);

        /// <summary>
        /// Takes both pictures as interface pointers and passes the Sensitivity int unchecked.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(113)]
        public virtual extern int CompareImages([In] [MarshalAs(UnmanagedType.Interface)] stdole.StdPicture Picture1, [In] [MarshalAs(UnmanagedType.Interface)] stdole.StdPicture Picture2, int Sensitivity);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(114)]
        public virtual extern int SetBitmapOverlay(int BitmapHandle, int X, int Y, int TransColor);

        /// <summary>
        /// Returns the value read for Prop. CameraControlSet writes it, and CameraControlGetRange
        /// (ID 157) reports its limits along with a flags value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(115)]
        public virtual extern int CameraControlGet(int Prop);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(116)]
        public virtual extern int CameraControlSet(int Prop, int Val);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(117)]
        public virtual extern int GetTimecode();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(118)]
        public virtual extern int SetTunerInputType(int InputType);

        /// <summary>
        /// GetVideoCodecCount (ID 127) is the matching count member, just as GetAudioCodecCount (ID
        /// 128) is for GetAudioCodecName.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(121)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoCodecName(int nIndex);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(122)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetAudioCodecName(int Index);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(123)]
        public virtual extern int StartCapture2();

        /// <summary>
        /// GetAudioInputName (ID 125) takes an index for this count.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(124)]
        public virtual extern int GetAudioInputCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(125)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetAudioInputName(int Index);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(126)]
        public virtual extern int GetVideoDeviceCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(127)]
        public virtual extern int GetVideoCodecCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(128)]
        public virtual extern int GetAudioCodecCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(129)]
        public virtual extern int GetAudioDeviceCount();

        /// <summary>
        /// StopBroadcast is the counterpart of StartBroadcast (ID 131) and StartBroadcastPush (ID
        /// 169).
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(130)]
        public virtual extern int StopBroadcast();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(131)]
        public virtual extern int StartBroadcast(int port, int MaxConnections);

        /// <summary>
        /// GetProfileName and GetProfileDesc (IDs 133 and 134) take a ProfileIndex for this count.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(132)]
        public virtual extern int GetProfileCount();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(133)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetProfileName(int ProfileIndex);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(134)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetProfileDesc(int ProfileIndex);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(135)]
        public virtual extern int SetTunerCountryCode(int Code);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(136)]
        public virtual extern int ShowTunerDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(137)]
        public virtual extern double GetActualFrameRate();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(138)]
        public virtual extern int SetAudioInputLevel(int Level);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(139)]
        public virtual extern int GetTunerSignal();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(140)]
        public virtual extern int SetAudioVolume(int Volume);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(141)]
        public virtual extern int SetMasterAudioVolume(int LineID, int Volume);

        /// <summary>
        /// A DateTime return is marshaled by default from an OLE Automation DATE, so the value
        /// reaching managed code has been converted from that form.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(142)]
        public virtual extern DateTime GetDateCode();

        /// <summary>
        /// Returns the settings as a string. SetFilterSettings takes a string back for a filter ID,
        /// so the two can round-trip a value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(143)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetFilterSettings(int FilterID);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(144)]
        public virtual extern int SetFilterSettings(int Filter, [In] [MarshalAs(UnmanagedType.BStr)] string Data);

        /// <summary>
        /// Returns the size as a double, unlike the int megabyte count given to AllocCapFile.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(145)]
        public virtual extern double GetCapFileSize();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(146)]
        public virtual extern double PlayerSetRate(double NewRate);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(147)]
        public virtual extern int ShowVideoCrossbarDlg();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(148)]
        public virtual extern int ShowUserFilterDlg(int FilterIndex);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(149)]
        public virtual extern int PlayerStepFrames(int nFrames);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(150)]
        public virtual extern int GetAudioLevel();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(151)]
        public virtual extern int SetVideoFormatEx(int CapabilityIndex);

        /// <summary>
        /// Both the argument and the result are bools, marshaled by the default rules for this
        /// call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(152)]
        public virtual extern bool SetHighPriority(bool High);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(153)]
        public virtual extern int LoadProfileFromURL([In] [MarshalAs(UnmanagedType.BStr)] string URL);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(154)]
        public virtual extern int HTTPUpload([In] [MarshalAs(UnmanagedType.BStr)] string WebServer, [In] [MarshalAs(UnmanagedType.BStr)] string WebPage, [In] [MarshalAs(UnmanagedType.BStr)] string Fields,
            [In] [MarshalAs(UnmanagedType.BStr)] string Files);

        /// <summary>
        /// Returns a raw IUnknown as an object wrapper. Callers must cast it to, or query it for,
        /// the interface they need.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(155)]
        [return: MarshalAs(UnmanagedType.IUnknown)]
        public virtual extern object GetVMR9IUnknown();

        /// <summary>
        /// PCMData is a VARIANT passed in and out, so whatever object the caller passes may be
        /// replaced by the control's value. The three format values come back through ref
        /// parameters.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(156)]
        public virtual extern int ReceiveAudio([In] [MarshalAs(UnmanagedType.BStr)] string ServerAddress, bool Play, ref int nChannels, ref int nSamplesPerSecond, ref int nBytesPerSample,
            [In] [Out] [MarshalAs(UnmanagedType.Struct)] ref object PCMData);

        /// <summary>
        /// All five outputs are ref parameters and must be assigned before the call; Prop selects
        /// which property is described.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(157)]
        public virtual extern int CameraControlGetRange(int Prop, ref int MinVal, ref int MaxVal, ref int SteppingDelta, ref int DefaultValue, ref int CapsFlags);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(158)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoDeviceDesc(int Index);

        /// <summary>
        /// The address goes over as a BSTR, and the Audio bool is passed by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(159)]
        public virtual extern int DisplayRemote([In] [MarshalAs(UnmanagedType.BStr)] string RemoteAddress, bool Audio);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(160)]
        public virtual extern int ExportToDV([In] [MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(161)]
        public virtual extern int PlayerOpenDVD([In] [MarshalAs(UnmanagedType.BStr)] string path);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(162)]
        public virtual extern int SingleFrameAddPicture(int BitmapHandle);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(163)]
        public virtual extern int SetFadeLevel(int NewLevel);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(164)]
        public virtual extern bool EnableExternalTrigger(bool bEnable);

        /// <summary>
        /// TimeStart and TimeEnd are doubles passed unchecked; the managed side does not test their
        /// order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(165)]
        public virtual extern int RecompressEx([In] [MarshalAs(UnmanagedType.BStr)] string SrcFile1, [In] [MarshalAs(UnmanagedType.BStr)] string SrcFile2, [In] [MarshalAs(UnmanagedType.BStr)] string DestFile,
            double TimeStart, double TimeEnd);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(166)]
        public virtual extern int AutoTune(int nChannel);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(167)]
        public virtual extern int StoreAutoTune();

        /// <summary>
        /// Returns a BSTR, unlike GetVideoCaps, which returns a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(168)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string GetVideoCaps2();

        /// <summary>
        /// The URL, user and password go over as BSTRs and are not copied back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(169)]
        public virtual extern int StartBroadcastPush([In] [MarshalAs(UnmanagedType.BStr)] string URL, [In] [MarshalAs(UnmanagedType.BStr)] string User, [In] [MarshalAs(UnmanagedType.BStr)] string password);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(170)]
        public virtual extern int PlayerOpenBroadcast([In] [MarshalAs(UnmanagedType.BStr)] string filename, int port, int MaxConnections);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(171)]
        public virtual extern int ShowVideoDisplayDlg();

        /// <summary>
        /// Returns the two channel levels through ref parameters, while GetAudioLevel (ID 150)
        /// returns a single int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(172)]
        public virtual extern int GetAudioLevel2(ref int Left, ref int Right);

        /// <summary>
        /// Both the type and the data go over as BSTRs and are read only by the control.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(173)]
        public virtual extern int SendScriptCommand([In] [MarshalAs(UnmanagedType.BStr)] string Type, [In] [MarshalAs(UnmanagedType.BStr)] string Data);

        /// <summary>
        /// The default port is a compile-time constant, so C# callers that omit it get 21 built
        /// into their own call site. Changing the default here has no effect on callers until they
        /// are recompiled.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(174)]
        public virtual extern bool UploadFile([In] [MarshalAs(UnmanagedType.BStr)] string server, [In] [MarshalAs(UnmanagedType.BStr)] string username, [In] [MarshalAs(UnmanagedType.BStr)] string password,
            [In] [MarshalAs(UnmanagedType.BStr)] string path, [In] [MarshalAs(UnmanagedType.BStr)] string server_filename, [In] [MarshalAs(UnmanagedType.BStr)] string local_filepath,
            int port = 21);

        /// <summary>
        /// Uses the same Left, Top, width, height shape as SetMotionMask and returns the control's
        /// int unchanged.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(175)]
        public virtual extern int SetZoom(int Left, int Top, int width, int height);
    }
}
