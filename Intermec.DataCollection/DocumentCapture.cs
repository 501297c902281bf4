/*
 * Wraps a native imager library as a single document-capture client. The constructor opens an
 * image source, which is the area imager by default or the camera. It then saves the previous
 * document-capture setting, builds image-conditioning command buffers, reads the focus, flash and
 * torch capability blocks, and starts a background thread. That thread blocks in GetPDCImageEvent,
 * decodes each event's ID and payload into event-args, and passes them through Control.Invoke on a
 * hidden control, so the Capture, SnapshotCapture, Guidance and Error handlers run on the
 * constructing thread. Properties exchange either string attributes (Set/GetPDCAttribute) or short
 * byte commands with the native layer. Failures are reported by assigning a negative code to
 * DocCapResult, whose setter throws, so that assignment ends the calling member.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.ComponentModel;



namespace Intermec.DataCollection
{

    /// <summary>
    /// The DocumentCapture class represents an Imager 2D .NET Compact Framework client.
    /// </summary>  
    public class DocumentCapture:Component
    {
            
        #region member variables and constants
              
        /// <summary>
        /// Event IDs that GetPDCImageEvent returns and that ReadProDocCapData switches on. No
        /// constant here has the value 4, so an event with ID 4, or any ID above 10, falls to the
        /// default branch. It is ignored without raising anything.
        /// </summary>
        private const int DOCCAP_CAPTURE_CLOSED = 1;
        private const int DOCCAP_CAPTURE_ERROR = 2;
        private const int SNAPSHOT_CAPTURE = 3;
        private const int DOCCAP_DOCUMENT_CAPTURE = 5;
        private const int DOCCAP_IMAGE_ISCP_EVENT = 6;
        private const int DOCCAP_FATAL_ERROR = 7;
        private const int DOCCAP_STORAGE_LIMIT_WARNING = 8;
        private const int DOCCAP_STORAGE_LIMIT_ERROR = 9;
        private const int DOCCAP_FILENAME_SAVE_ERROR = 10;

        //Non Error document capture event with "success" ISCP event
        private const uint DOCCAP_EVENT = (uint)0x50; //EID = 80;
        /// <summary>
        /// ReadProDocCapData compares DOCCAP_EVENT with byte 0 of an ISCP payload and one of these
        /// two with byte 1. The pair (DOCCAP_EVENT, FAILURE) selects a Guidance event. The pair
        /// (DOCCAP_EVENT, SUCCESS) selects a capture event that carries no file path.
        /// </summary>
        private const uint DOCCAP_FAILURE_EVENT = (uint)0xC3; // FID = 195;
        private const uint DOCCAP_SUCCESS_EVENT = (uint)0xC5; //FID=197(success)
        //Error document capture event
        private const uint DOCCAP_IMAGE_CONDITIONING_ERROR_GID = (uint)0x20; //GID = 32;
        /// <summary>
        /// A payload whose bytes 0 and 1 match this pair is raised as an image-conditioning Error.
        /// The reason code for that error is read from byte 4 of the same payload.
        /// </summary>
        private const uint DOCCAP_IMAGE_CONDITIONING_ERROR_FID = (uint)0xC1; //FID = 193;

        /// <summary>
        /// The int-returning native calls (open, OpenSource, Get/SetPDCAttribute, GetPDCImageEvent)
        /// report success as 0. The bool-returning calls are tested for true instead.
        /// </summary>
        private const int SUCCESS = (int)0;
        /// <summary>
        /// These codes are above int.MaxValue, so every comparison casts them with
        /// unchecked((int)...) to the negative int the native call returns. For example, 0x80070005
        /// is 2147942405, and 2147942405 − 4294967296 gives −2147024891.
        /// </summary>
        private const uint E_ITCADC_RESPONSE_TOO_BIG = 0xC104001B;
        private const uint E_ACCESSDENIED = 0x80070005;
        private const uint E_ITCADC_DISABLED_BY_DEVICE_MENAGEMENT = 0xC1600013;

        /// <summary>
        /// The parameterless constructor passes this string to ITCIMAGER_OpenSource. It is also
        /// stored as CurrentImageSource after the open attempt, even when the older ITCIMAGER_Open
        /// entry point was the one that actually ran.
        /// </summary>
        internal const string DEFAULT_SOURCE = "any@1";
        /// <summary>
        /// This is the only source string the string constructor accepts. C# string == is ordinal
        /// and case-sensitive, so "camera" or " Camera" makes that constructor throw.
        /// </summary>
        internal const string CAMERA = "Camera";

        //Error codes reported through DocCapResult
        private const int DOCCAP_COM_FIRMWARE_IMAGER_CONDITION_NOT_SUPPORTED = -1;
        /// <summary>
        /// Codes assigned to DocCapResult. Every negative value raises an exception whose message
        /// comes from the switch in that setter. Many get/set failures come in pairs. A new failure
        /// code needs both a distinct value and a matching case in the switch, or it gets the
        /// generic hex message.
        /// </summary>
        private const int DOCCAP_COM_FAIL_SET_IMAGE_CONDITIONING = -2;
        private const int DOCCAP_COM_STORE_INFO_FAIL = -3;
        private const int DOCCAP_COM_ITCIMGER_INSTANCE_IS_RUNNING = -4;
        private const int DOCCAP_COM_ITCIMGER_IS_DISABLED = -5;
        private const int DOCCAP_COM_FAIL_OPEN_IMAGER = -6;
        private const int DOCCAP_COM_INVALID_IMAGE_SOURCE = -7;
        private const int DOCCAP_COM_FILE_MAX_LENGTH_EXCEED = -8;
        private const int DOCCAP_COM_INVALID_IMAGE_SOURCE_STRING = -9;
        private const int DOCCAP_COM_FAIL_GET_FILE_LOCATION = -10;
        private const int DOCCAP_COM_FAIL_SET_FILE_LOCATION = -12;
        private const int DOCCAP_COM_FAIL_GET_FILE_NAME = -14;
        private const int DOCCAP_COM_FAIL_SET_FILE_NAME = -16;
        private const int DOCCAP_COM_FAIL_GET_MEM_LIMIT = -18;
        private const int DOCCAP_COM_FAIL_SET_MEM_LIMIT = -20;
        private const int DOCCAP_COM_FAIL_GET_MAX_FILE_NUMBER = -22;
        private const int DOCCAP_COM_FAIL_SET_MAX_FILE_NUMBER = -24;
        private const int DOCCAP_COM_FAIL_GET_NEXT_FILE_NUMBER = -26;
        private const int DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER = -28;
        private const int DOCCAP_COM_FAIL_GET_ENABLE_DOCCAP = -30;
        private const int DOCCAP_COM_FAIL_SET_ENABLE_DOCCAP = -32;
        private const int DOCCAP_COM_FAIL_GET_FOCUS_CHECK = -34;
        private const int DOCCAP_COM_FAIL_SET_FOCUS_CHECK = -36;
        private const int DOCCAP_COM_FAIL_GET_RATIO = -38;
        private const int DOCCAP_COM_FAIL_SET_RATIO = -40;
        private const int DOCCAP_COM_FAIL_GET_PC = -42;
        private const int DOCCAP_COM_FAIL_SET_PC = -44;
        private const int DOCCAP_COM_FAIL_GET_ILLUM = -46;
        private const int DOCCAP_COM_FAIL_SET_ILLUM = -48;
        private const int DOCCAP_COM_FAIL_SET_COORDINATE = -49;
        private const int DOCCAP_COM_FAIL_GET_VIEWFINDER = -50;
        private const int DOCCAP_COM_FAIL_SET_VIEWFINDER = -52;
        private const int DOCCAP_COM_FAIL_GET_SNAPSHOT_FILE_NAME = -54;
        private const int DOCCAP_COM_FAIL_SET_SNAPSHOT_FILE_NAME = -56;
        private const int DOCCAP_COM_FAIL_GET_SNAP_MAX_FILE_NUMBER = -58;
        private const int DOCCAP_COM_FAIL_SET_SNAP_MAX_FILE_NUMBER = -60;
        private const int DOCCAP_COM_FAIL_GET_SNAP_NEXT_FILE_NUMBER = -62;
        private const int DOCCAP_COM_FAIL_SET_SNAP_NEXT_FILE_NUMBER = -64;
        private const int DOCCAP_COM_FAIL_GET_LOCATION = -66;
        private const int DOCCAP_COM_FAIL_SET_LOCATION = -68;
        private const int DOCCAP_COM_FAIL_GET_TRIGGER_MODE = -70;
        private const int DOCCAP_COM_FAIL_SET_TRIGGER_MODE = -72;
        private const int DOCCAP_COM_FAIL_GET_NOTIFICATION = -74;
        private const int DOCCAP_COM_FAIL_SET_NOTIFICATION = -76;
        private const int DOCCAP_COM_FAIL_TAKE_SHAPSHOT = -78;
        private const int DOCCAP_COM_FAIL_GET_BUTTON_ACTION = -80;
        private const int DOCCAP_COM_FAIL_SET_BUTTON_ACTION = -82;
        private const int DOCCAP_COM_FAIL_GET_FOCUS_METHOD = -83;
        private const int DOCCAP_COM_FAIL_SET_FOCUS_METHOD = -84;
        private const int DOCCAP_COM_FAIL_GET_FOCUS_SETTING = -85;
        private const int DOCCAP_COM_FAIL_SET_FOCUS_SETTING = -86;
        private const int DOCCAP_COM_FAIL_SET_FOCUS_CONTROL = -87;
        private const int DOCCAP_COM_FAIL_GET_FLASH_METHOD = -88;
        private const int DOCCAP_COM_FAIL_SET_FLASH_METHOD = -89;
        private const int DOCCAP_COM_FAIL_GET_FLASH_SETTING = -90;
        private const int DOCCAP_COM_FAIL_SET_FLASH_SETTING = -91;
        private const int DOCCAP_COM_FAIL_SET_MANUAL_FLASH_CONTROL = -92;
        private const int DOCCAP_COM_FAIL_GET_TORCH_METHOD = -93;
        private const int DOCCAP_COM_FAIL_SET_TORCH_METHOD = -94;
        private const int DOCCAP_COM_FAIL_GET_TORCH_SETTING = -95;
        private const int DOCCAP_COM_FAIL_SET_TORCH_SETTING = -96;
        private const int DOCCAP_COM_FAIL_SET_TORCH_CONTROL = -97;
        private const int DOCCAP_COM_FAIL_GET_TRIGGER_ENABLE = -98;
        private const int DOCCAP_COM_FAIL_SET_TRIGGER_ENABLE = -99;
        private const int DOCCAP_COM_INVALID_VALUES = -100;
        private const int DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY = -110;
        private const int DOCCAP_COM_UNSUPPORTED_METHOD = -120;

        /// <summary>
        /// Static, so one value is shared by all instances and DocCapInit rewrites it on every
        /// construction. It is true only after ITCIMAGER_OpenSource succeeded for the "Camera"
        /// source. It decides whether the video and snapshot conditioning objects are created and
        /// whether camera-only members throw.
        /// </summary>
        private static bool CameraSupported=false;
        private string ImageSource=null;
        /// <summary>
        /// Hand-off slots between the worker thread and the UI thread. ReadProDocCapData fills one
        /// and calls Invoke. The matching *Info method raises the event and sets the slot back to
        /// null. The worker only builds new arguments when its slot is null.
        /// </summary>
        private DocumentCaptureEventArgs docArgs=null;
        private DocumentSnapshotCaptureEventArgs snapArgs=null;
        private GuidanceEventArgs guidArgs = null;
        private ErrorEventArgs ErrorArgs = null;
        /// <summary>
        /// Dispose() sets this first. Together with ImageOpenSuccess it forms the guard most public
        /// members test, throwing NullReferenceException once the client is disposed.
        /// </summary>
        private bool CalledDispose = false;
        
        /// <summary>
        /// Backing store for DocCapResult. It holds the last code assigned, whether or not that
        /// assignment threw.
        /// </summary>
        private int _lasthResult = 0;
        /// <summary>
        /// Exception text picked by the DocCapResult setter's switch just before it throws.
        /// </summary>
        private string message;

        /// <summary>
        /// The fields from here to SnapshotNotificationData cache the last value read or written
        /// through the matching attribute property. Each getter refreshes its field from the native
        /// layer before returning, so the fields are not read on their own between calls.
        /// </summary>
        private string _FileNameTemplate = "";
        private string _CapturedDocumentLocation;
        private int _FolderMemoryLimit = 0;
        private string _SnapShotFileNameTemplate = "";
        private int MaxFileNumberData=0;
        private uint DocumentCaptureMaxFileNumberData=0;
        private int NextFileNumberData=0;
        private uint DocumentCaptureNextFileNumberData=0;
        private uint SnapShotMaxFileNumberData=0;
        private uint SnapShotNextFileNumberData=0;
        private SnapshotNotificationType SnapshotNotificationData;

        //Define this event here, so we can marshall this event to the main thread.
        private DocumentCaptureEventHandler captureHandler;
        /// <summary>
        /// Like captureHandler above, these delegate fields sit behind the public events. The add
        /// and remove accessors combine delegates into them. ReadProDocCapData reads them on the
        /// worker thread to decide whether an event needs arguments built and dispatched at all.
        /// </summary>
        private DocumentCaptureGuidanceEventHandler guidanceHandler;
        private DocumentCaptureErrorEventHandler errorHandler;
        private SnapshotEventHandler snapshotHandler;

        //Store previous EnableDocumetCapture setting
        private EnableDocumentCaptureValue PrePDCSetting;

        /// <summary>
        /// Hidden control created on the thread that constructs this object. ReadProDocCapData
        /// calls Invoke on it, so every event handler runs on that thread rather than on the worker
        /// thread.
        /// </summary>
        internal Control FormsCtrl;
        /// <summary>
        /// Runs ReadProDocCapData. It is marked as a background thread so it does not keep the
        /// process alive while blocked inside GetPDCImageEvent.
        /// </summary>
        private Thread workerThread;
 
        /// <summary>
        /// Passed as the first argument of every GetPDCImageEvent call. DocCapInit sets it to 0 and
        /// no member here changes it afterwards.
        /// </summary>
        private int _InstanceHandle;

        /// <summary>
        /// Buffer built by CreateDocCapImageConditioningCommand and passed, with its size, to
        /// MDIImageConditioning. That object backs all the document-capture conditioning properties
        /// such as ContrastEnhancement and Brightness.
        /// </summary>
        private byte[] DocCapImageSettingCommand;
        private ImageConditioning MDIImageConditioning;

        /// <summary>
        /// Created only when CameraSupported is true. Every Video* property assigns the unsupported
        /// code first, which throws, so none of them dereferences this field while it is null.
        /// </summary>
        private byte[] VideoImageSettingCommand;
        private ImageConditioning VideoImageConditioning;

        /// <summary>
        /// Like the video pair above, this buffer and its ImageConditioning object exist only for
        /// camera clients. The SnapShot* properties rely on their unsupported check to avoid
        /// touching a null field.
        /// </summary>
        private byte[] SnapShotImageSettingCommand;
        private ImageConditioning SnapShotImageConditioning;
        
        //Add this flage to determine Image Open Status
        private bool ImageOpenSuccess = false;
       
        //Add these to make sure there is only one instance
        private static int numberOfInstance;

        /// <summary>
        /// Last rectangle given to SetViewFinderCoordinates. The fields are written before the
        /// native call, so they hold the new values even when that call fails and the method
        /// throws.
        /// </summary>
        private int PictureBoxLeft = 0;
        private int PictureBoxTop = 0;
        private int PictureBoxRight = 0;
        private int PictureBoxButtom = 0;

        /// <summary>
        /// Cached results of the GetConfigInfo-based getters. A getter returns the previous cached
        /// value when the native call succeeds but the reply is no longer than the two command
        /// bytes sent.
        /// </summary>
        private EnableDocumentCaptureValue EnableDocumentCaptureData=EnableDocumentCaptureValue.Disable;
        private DocumentCapture.FocusCheckValue FocusCheckData=FocusCheckValue.Disable;
        private int ImageAreaCaptureRatioData;
        private DocumentCapture.PerspectiveCorrectionValue PerspectiveCorrectionData=PerspectiveCorrectionValue.Disable;
        private int IllumLevel;
        private TriggerEnableValue TriggerEnableData;
        /// <summary>
        /// Focus range and capability data decoded once by GetFocusConfigValue during construction.
        /// The ManualFocusSetting setter validates against the minimum and maximum here. If the
        /// capability read failed, they keep their default of 0.
        /// </summary>
        private Int16 MinimumManualFocusValueAllowed;
        private Int16 MaximumManualFocusValueAllowed;
        private bool FocusConfigSupported;
        private Int16 DefaultFocusValueData;
        private Int16 FocusIncrementData;
        private bool AutomaticControlSupported;
        private bool ManualControlSupported;
        private bool SingleFocusSupported;
        private bool SetConfigSupported;
        private bool GetConfigSupported;
        private DocumentCapture.FocusMethodType FocusMethodData=FocusMethodType.ManualFocus;
        private Int16 ManualFocusSettingData;
        /// <summary>
        /// Flash counterparts of the focus fields above, decoded by GetFlashConfigValue.
        /// FlashSetting's setter range-checks against the minimum and maximum allowed values.
        /// </summary>
        private bool FlashConfigSupported;
        private bool FlashAutomaticSupported;
        private bool FlashManualSupported;
        private bool FlashSetConfigSupported;
        private bool FlashGetConfigSupported;
        private Int16 FlashDefaultValueData;
        private Int16 FlashIntensityIncrementData;
        private Int16 FlashIntensityMinimumValueAllowed;
        private Int16 FlashIntensityMaximumValueAllowed;
        private DocumentCapture.FlashMethodType FlashMethodData=FlashMethodType.NoFlash;
        private Int16 FlashSettingData;
        /// <summary>
        /// Torch counterparts, decoded by GetTorchConfigValue. TorchIntensitySetting's setter
        /// range-checks against the minimum and maximum allowed values.
        /// </summary>
        private bool TorchConfigSupported;
        private bool TorchAutomaticSupported;
        private bool TorchManualSupported;
        private bool TorchSetConfigSupported;
        private bool TorchGetConfigSupported;
        private Int16 TorchDefaultValueData;
        private Int16 TorchIntensityIncrementData;
        private Int16 TorchIntensityMinimumValueAllowed;
        private Int16 TorchIntensityMaximumValueAllowed;
        private DocumentCapture.TorchMethodType TorchMethodData=TorchMethodType.ManualTorch;
        private Int16 TorchIntensitySettingData;
        private TriggerPredefinedModeValue TriggerPredefinedModeData;

        private const int RESERVED_FILE_LENGTH = 4;

        /// <summary>
        /// Lowest image-conditioning version DocCapInit accepts for the area imager. A lower
        /// version makes the constructor throw DocumentCaptureFirmwareSupportException after
        /// closing the imager again.
        /// </summary>
        private const double IMAGER_CONSITIONING_VERION_SUPPORT_START = 1.0;

        #region interop

        /// <summary>
        ///  Used internally to open an image, default source (area imager or camera). 
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint="ITCIMAGER_Open")]
        internal static extern int ITCIMAGER_Open();


        /// <summary>
        ///  Used internally to open an image, specific source. 
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "ITCIMAGER_OpenSource")]
        internal static extern int ITCIMAGER_OpenSource(StringBuilder ImageSource);


        /// <summary>
        ///  Used internally to take a SnapShot. 
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "ImageSnapShot")]
        internal static extern bool ImageSnapShot();


        /// <summary>
        /// Used Internally
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "SetDeviceButtonAction")]
        internal static extern bool SetDeviceButtonAction(int ButtonID, int ActionType);

        /// <summary>
        /// GetButtonAction starts ActionType at 0 and uses the value written here only when the
        /// call returns true.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "GetDeviceButtonAction")]
        internal static extern bool GetDeviceButtonAction(int ButtonID, ref int ActionType);

        // Used internally to close the iamager.
        [DllImport("ITCImager.DLL", EntryPoint="ITCIMAGER_Close")]
        internal static extern int ITCIMAGER_Close();

        // Used internally to set the " Floating DocCap Running Control.
        [DllImport("ITCImager.DLL", EntryPoint="SetDocCapRuningStatus")]
        internal static extern void SetDocCapRuningStatus(int DocCapStatus);

        //Used internally to set Document Capture attributes
        [DllImport("ITCImager.DLL", EntryPoint="SetPDCAttribute")]
        internal static extern Int32 SetPDCAttribute(Int32 eAttribId, StringBuilder szAttribValue);

        //Used internally to get Document Capture attributes
        [DllImport("ITCImager.DLL", EntryPoint="GetPDCAttribute")]
        internal static extern Int32 GetPDCAttribute(Int32 eAttribId, 
            StringBuilder szAttribValue, Int32 nMaxBytesInAttribValue, ref Int32 nBytesInAttribValue);

        //Used internally to get event notification
        [DllImport("ITCImager.DLL", EntryPoint="GetPDCImageEvent")]
        internal static extern Int32 GetPDCImageEvent(Int32 pHandle, ref Int32 eAttribId,  Byte[] EventMessage, Int32 nMaxBytesInEventMessage, ref int nBytesInEventMessage);

        //Used to embedded scanner driver
        [DllImport("ITCImager.DLL", EntryPoint = "GetConfigInfo")]
        internal static extern bool GetConfigInfo(byte[] rgbCommandBuff, int CommandSize, Byte[] retBuffer, ref Int32 retBufferSize);

        /// <summary>
        /// SetConfigInfo and GetConfigInfo carry the short two-byte-prefixed setting commands
        /// behind most hardware properties. The status and control pair below carry the capability
        /// reads, TriggerPredefinedMode, FocusControl and ManualTorchControl.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "SetConfigInfo")]
        internal static extern bool SetConfigInfo(byte[] rgbCommandBuff, int CommandSize);

        /// <summary>
        /// Used by ReadStatus for the capability blocks and directly by the TriggerPredefinedMode
        /// getter. The reply is copied into retBuffer, and its size comes back through the ref
        /// argument.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "StatusReadCommand")]
        internal static extern bool StatusReadCommand(byte[] rgbCommandBuff, int CommandSize, byte[] retBuffer, ref Int32 retBufferSize);

        /// <summary>
        /// Used by WriteStatusCommand and by the TriggerPredefinedMode setter. It returns only
        /// success or failure and carries no reply buffer.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "ControlCommandSettings")]
        internal static extern bool ControlCommandSettings(byte[] rgbCommandBuff, int CommandSize);

        [DllImport("ITCImager.DLL", EntryPoint = "Image_Close_Only")]
        internal static extern void Image_Close_Only();

        #endregion

        #endregion


        #region custom event implementation

        /// <summary>
        /// A document has been captured and is ready for post-processing operations.
        /// </summary>
        public event DocumentCaptureEventHandler Capture
        {
            // Synchronized locks on this instance for the accessor, so two threads subscribing at
            // once cannot lose a delegate between reading and writing captureHandler.
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Delegate.Combine with a null field returns the new delegate, so the first
                // subscriber needs no special case.
                captureHandler = (DocumentCaptureEventHandler)System.Delegate.Combine(captureHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Delegate.Remove returns null once the last handler is removed. ReadProDocCapData
                // then skips building DocumentCaptureEventArgs for capture events.
                captureHandler = (DocumentCaptureEventHandler)System.Delegate.Remove(captureHandler, value);
            }
        }


        /// <summary>
        /// Event handler for capture guidance
        /// </summary>
        public event DocumentCaptureGuidanceEventHandler Guidance
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Same locked combine as Capture. A non-null guidanceHandler is what makes
                // ReadProDocCapData build GuidanceEventArgs for ISCP guidance payloads.
                guidanceHandler = (DocumentCaptureGuidanceEventHandler)System.Delegate.Combine(guidanceHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // Removing the last Guidance handler leaves the field null, and guidance payloads
                // are then decoded but not raised.
                guidanceHandler = (DocumentCaptureGuidanceEventHandler)System.Delegate.Remove(guidanceHandler, value);
            }
        }

        /// <summary>
        /// An error occurred while initializing the document capture feature or while capturing a document.
        /// </summary>
        public event DocumentCaptureErrorEventHandler Error
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // Error subscriptions are combined under the same lock. Error is raised for
                // storage, close, capture, fatal, file-save and conditioning events, and for empty
                // capture payloads.
                errorHandler = (DocumentCaptureErrorEventHandler)System.Delegate.Combine(errorHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // With no Error handler left, ReadProDocCapData still ends its loop on closed or
                // fatal events, but raises nothing for them.
                errorHandler = (DocumentCaptureErrorEventHandler)System.Delegate.Remove(errorHandler, value);
            }
        }

        /// <summary>
        /// A snapshot has been captured and is ready for loading into controls.
        /// </summary>
        public event SnapshotEventHandler SnapshotCapture
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            add
            {
                // SnapshotCapture uses the same locked combine. The worker only raises it for
                // non-empty SNAPSHOT_CAPTURE payloads.
                snapshotHandler = (SnapshotEventHandler)System.Delegate.Combine(snapshotHandler, value);
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            remove
            {
                // After the last SnapshotCapture handler is removed, snapshot paths are decoded
                // but discarded.
                snapshotHandler = (SnapshotEventHandler)System.Delegate.Remove(snapshotHandler, value);
            }
        }

        #endregion


        #region Constructors & Destructors
        /// <summary> 
        /// Create an instance of document capture object
        /// </summary>
        public DocumentCapture()
        {
            // A null source selects the default path in DocCapInit. That path tries
            // ITCIMAGER_OpenSource with "any@1" first and falls back to ITCIMAGER_Open.
            DocCapInit(null);
        }
        /// <summary> 
        /// Create an instance of document capture object
        /// </summary>
        /// <param name="ImageSource">Specific image source, currently only "Camera" is supported</param>
        public DocumentCapture(string ImageSource)
        {
            // Only the exact string "Camera" reaches DocCapInit. Its camera path then sets
            // CameraSupported on success.
            if (ImageSource == CAMERA)
            {
                DocCapInit(ImageSource);
            }
            else
            {
                // The DocCapResult setter throws DocumentCaptureException for this code. The
                // constructor fails before any control is created, any source is opened or the
                // instance count changes.
                DocCapResult = DOCCAP_COM_INVALID_IMAGE_SOURCE_STRING;
            }
        }
       
        /// <summary> 
        /// Close the image source and free revelant resourses.
        /// </summary>
        /// <remarks>
        /// Calling Dispose() or close the form, which will call Dispose() internally to release the image source after 
        /// we have finished using it or when it is no longer needed.
        /// </remarks>
        ~DocumentCapture()
        {
            // Skips Dispose when the application already disposed the object. Dispose() also
            // suppresses finalization, so this path normally runs only for clients that were never
            // disposed.
            if (!CalledDispose)
            {
                // Dispose() calls Dispose(true). The native close in Dispose(bool) therefore also
                // happens from the finalizer, as long as ImageOpenSuccess is still true.
                Dispose();
            }
        }

        /// <summary>
        /// Opens the source and builds every piece of state the rest of the class relies on. Every
        /// failure leaves by an exception: either a DocCapResult assignment, or a rethrow after the
        /// catch below has closed the imager and released the instance count.
        /// </summary>
        private void DocCapInit(string ImageSource)
        {
            int hResult = -1;
            // Created before the single-instance check, on the constructing thread. CreateControl
            // forces the handle to exist so that Invoke from the worker thread has a target.
            FormsCtrl = new Control();
            FormsCtrl.CreateControl();
            CalledDispose = false;

            //Check the number of instance, only one instane is allowed
            if (numberOfInstance > 0)
            {
                // numberOfInstance is static and counts only successful opens. A second client
                // therefore fails here until the first is disposed or its setup fails.
                throw new Exception("Only one document capture client allowed");
            }
            else
            {

                // This handle is what the worker thread passes to GetPDCImageEvent for the life of
                // the object.
                _InstanceHandle = 0;
                if (ImageSource != null)
                {
                    // Only the string constructor passes a non-null source, and it allows only
                    // "Camera". The string is wrapped in a StringBuilder for the native call.
                    StringBuilder ImageSourceString = new StringBuilder(ImageSource);
                    // After the call, the builder's contents rather than the input string become
                    // CurrentImageSource.
                    hResult = ITCIMAGER_OpenSource(ImageSourceString);
                   
                    if (hResult != SUCCESS)
                    {
                        //Document Capture feature is not supported.
                        ImageOpenSuccess = false;
                        CameraSupported = false;
                        // The only caller that gets here already limited the source to "Camera",
                        // so this condition always holds. The assignment throws with the "Camera
                        // is not supported" message before the success check further down.
                        if (ImageSource == CAMERA)
                        {
                            // The exception leaves DocCapInit directly. numberOfInstance was not
                            // incremented and no thread was started.
                            DocCapResult = DOCCAP_COM_INVALID_IMAGE_SOURCE;
                        }
                    }
                    else
                    {
                        // Static flag, so it now also applies to any later instance until another
                        // DocCapInit resets it.
                        CameraSupported = true;
                        this.ImageSource = ImageSourceString.ToString();
                    }
                }
                else
                {
                    // The default path never enables camera features. Video and snapshot
                    // conditioning objects are not created, and camera-only members throw the
                    // unsupported code.
                    CameraSupported = false;
                    //try the new API first
                    try
                    {
                        // "any@1" is tried through the newer export first.
                        StringBuilder ImageSourceString = new StringBuilder(DEFAULT_SOURCE);
                        hResult = ITCIMAGER_OpenSource(ImageSourceString);
                    }
                    catch (System.MissingMethodException e)
                    {
                        // MissingMethodException here means the native library has no
                        // ITCIMAGER_OpenSource export. The older ITCIMAGER_Open is called instead,
                        // and its result goes through the same success check below.
                        string msg = e.Message;
                        //try the old API again
                        hResult = ITCIMAGER_Open();
                    }

                    // Recorded before the result is tested. On a failed open the code below
                    // throws, so the value is only visible on a successfully opened client.
                    this.ImageSource = DEFAULT_SOURCE.ToString();
                }

                // Everything from here runs only with the native imager open. The inner try exists
                // so any later failure can close it again.
                if (hResult == SUCCESS)
                {
                    //Document Capture feature is supported.
                    ImageOpenSuccess = true;
                    // Counted before the rest of setup so that the catch below can undo it. Any
                    // exception after this point closes the imager, decrements the count and
                    // rethrows.
                    numberOfInstance++;
                    try
                    {

                    //Store previous EnableDocuemtnCapture value.
                    try
                    {
                        // Reading EnableDocumentCapture sends a native query. PrePDCSetting keeps
                        // the device's original value, so later steps can tell whether capture was
                        // off before this client started.
                        PrePDCSetting = EnableDocumentCapture;
                        if (PrePDCSetting == EnableDocumentCaptureValue.Disable)
                        {
                            // Capture is switched on with decodes whenever it was off. The
                            // area-imager branch below explains that event data is unavailable
                            // while capture is disabled.
                            EnableDocumentCapture = EnableDocumentCaptureValue.EnableWithDecodes;
                        }
                    }
                    catch (Exception e)
                    {
                        string msg = e.Message;
                        // Any exception in the read or write above, including the
                        // DocumentCaptureException raised by their own failure codes, becomes this
                        // code. That throws again and lands in the outer catch, which closes the
                        // imager.
                        DocCapResult = DOCCAP_COM_STORE_INFO_FAIL;
                    }


                    // Filled with 24 by the ref call below and passed with the buffer to
                    // ImageConditioning.
                    int DocCapImageSettingCommandSize = 0;
                    // Response ID and command byte for the document conditioning object. They are
                    // the same values the buffer builder writes into bytes 0 and 1.
                    byte DocumentCaptureImageConditioningResponseID = (byte)0x77;
                    byte ID_180C = 0xc0;

                    //Create DocCap image conditioning settings
                    CreateDocCapImageConditioningCommand(ref DocCapImageSettingCommandSize);
                    // MDIImageConditioning is created for every client, camera or area imager. The
                    // document conditioning properties and CurrentImageConditioningVersion
                    // therefore always have an object behind them on an open client.
                    MDIImageConditioning = new ImageConditioning(DocCapImageSettingCommand, DocCapImageSettingCommandSize, DocumentCaptureImageConditioningResponseID, ID_180C);
                    
                    //Camera supported, create image conditioning for video and snapshot
                    if (CameraSupported)
                    {
                        int VideoImageSettingCommandSize = 0;
                        // Video and snapshot share response ID 0x6A. They differ only in the
                        // command byte passed last: ID_180C (0xc0) for video and ID_180D (0xc1)
                        // for snapshot. Each matches byte 1 of its buffer.
                        byte VideoResponseID = 0x6A;


                        //Create Video image conditioning settings
                        CreateVideoImageConditioningCommand(ref VideoImageSettingCommandSize);
                        // Video conditioning uses the same command byte as the document object but
                        // a different response ID.
                        VideoImageConditioning = new ImageConditioning(VideoImageSettingCommand, VideoImageSettingCommandSize, VideoResponseID, ID_180C);

                        int SnapShotImageSettingCommandSize = 0;
                        // Snapshot conditioning keeps response ID 0x6A but its own command byte,
                        // which matches byte 1 of SnapShotImageSettingCommand.
                        byte SnapShotResponseID = 0x6A;
                        byte ID_180D = 0xc1;

                        //Create snapshot image conditioning settings
                        CreateSnapShotImageConditioningCommand(ref SnapShotImageSettingCommandSize);
                        // After this, camera clients have all three conditioning objects. The
                        // Video* and SnapShot* properties can then reach their objects once their
                        // unsupported check has passed.
                        SnapShotImageConditioning = new ImageConditioning(SnapShotImageSettingCommand, SnapShotImageSettingCommandSize, SnapShotResponseID, ID_180D);
                    }


                    //only regader EnableDocumentCapture for area imager
                    if (CameraSupported)
                    {
                        // Goes through the private SnapShotNotification setter. It range-checks
                        // the enum and writes the SNAPSHOT_NOTIFICATION attribute as "1". A
                        // failure throws and the catch below rolls back the open.
                        SnapShotNotification = SnapshotNotificationType.StoredInFiles;
                    }
                    else
                    {
                        //For area imager, check the image conditioning firmware version
                        if (MDIImageConditioning.CurrentImageConditioningVersion >= IMAGER_CONSITIONING_VERION_SUPPORT_START)
                        {
                            //If the document capture is disabled when GetPDCImageEvent is called, GetPDCEventDataLength API returns E_ITCADC_NONEXISTENT_EVENT_DATA error code.
                            //So enable the document capture here if not enable in previous setting.
                            if (PrePDCSetting == EnableDocumentCaptureValue.Disable)
                            {
                                // PrePDCSetting still holds the value read before the earlier
                                // enable. This repeats the same write when capture was originally
                                // off, so the device is enabled when the worker first calls
                                // GetPDCImageEvent.
                                EnableDocumentCapture = EnableDocumentCaptureValue.EnableWithDecodes;
                            }
                        }
                        else
                        {
                            // The setter throws DocumentCaptureFirmwareSupportException for this
                            // code, with a message quoting the version from MDIImageConditioning.
                            // The catch below then closes the imager and releases the count.
                            DocCapResult = DOCCAP_COM_FIRMWARE_IMAGER_CONDITION_NOT_SUPPORTED;
                        }

                    }

                    // Each of these sends one status read and sets its *ConfigSupported flag. A
                    // failed read only clears that flag and does not throw, so construction still
                    // succeeds on devices without focus, flash or torch control.
                    GetFocusConfigValue();
                    GetFlashConfigValue();
                    GetTorchConfigValue();

                    //Create worker/event thread
                    workerThread = new Thread(new ThreadStart(ReadProDocCapData));
                    // A background thread does not keep the application running after its forms
                    // close, even while blocked inside GetPDCImageEvent.
                    workerThread.IsBackground = true;
                    // Started last, after every field the worker reads is set. If Start itself
                    // throws, the catch still closes the imager.
                    workerThread.Start();
                    }
                    catch
                    {
                        // Setup failed after the open: close the imager and release the instance count.
                        ITCIMAGER_Close();
                        // Keeps the static count in step with the closed imager, so a later
                        // constructor can open again.
                        numberOfInstance--;
                        ImageOpenSuccess = false;
                        // A bare throw rethrows the original exception. Callers see the
                        // DocumentCaptureException or firmware exception that stopped setup, not a
                        // generic one.
                        throw;
                    }
                }
                else
                {
                    //Image open failure
                    ImageOpenSuccess = false;
                    // An E_ACCESSDENIED result from the open is reported as another imager
                    // instance already running. numberOfInstance was never incremented on this
                    // path, and each assignment here throws.
                    if (unchecked((int)E_ACCESSDENIED) == hResult)
                    {
                        DocCapResult = DOCCAP_COM_ITCIMGER_INSTANCE_IS_RUNNING;
                    }
                    else if (unchecked((int)E_ITCADC_DISABLED_BY_DEVICE_MENAGEMENT) == hResult)
                    {
                        // A device-management disable gets its own code and message.
                        DocCapResult = DOCCAP_COM_ITCIMGER_IS_DISABLED;
                    }
                    else
                    {
                        // Any other non-zero open result is reported with the generic open-failure
                        // message.
                        DocCapResult = DOCCAP_COM_FAIL_OPEN_IMAGER;
                    }
                }
            }
        }

        /// <summary>
        /// The actual image source string.
        /// </summary>
        public string CurrentImageSource
        {
            // DocCapInit sets this and Dispose() sets it to null. On the default path it is always
            // "any@1". On the camera path it is whatever the StringBuilder held after the native
            // open.
            get
            { return ImageSource; }
        }

        /// <summary>
        /// Builds a fixed 24-byte buffer. It has a four-byte header, whose byte 3 (0x14 = 20)
        /// equals the 20 bytes that follow it (24 − 4), then the attribute and value bytes labelled
        /// below.
        /// </summary>
        private void CreateDocCapImageConditioningCommand(ref int CommandSize)
        {
            try
            {
                // The size goes back through the ref parameter because DocCapInit hands it to
                // ImageConditioning with the buffer. A change to the layout must change this
                // number and byte 3 together.
                CommandSize = 24;
                DocCapImageSettingCommand = new byte[CommandSize];
                DocCapImageSettingCommand[0] = 0x77;      //Response ID
                DocCapImageSettingCommand[1] = 0xC0;      //ID = 180C
                DocCapImageSettingCommand[2] = 0x00;      //Attribute count
                // 0x14 counts the payload after the four header bytes. It must track CommandSize −
                // 4.
                DocCapImageSettingCommand[3] = 0x14;  // Length
                DocCapImageSettingCommand[4] = 0x00;     // Attribute High
                DocCapImageSettingCommand[5] = 0x01;      // Attribute Low = Contrast Enhancement
                DocCapImageSettingCommand[6] = 0x00;     //Value High
                DocCapImageSettingCommand[7] = 0x02; //Value Low
                DocCapImageSettingCommand[8] = 0x00;    // Attribute High
                DocCapImageSettingCommand[9] = 0x03;      //Attribute Low= Text Enhancement
                DocCapImageSettingCommand[10] = 0x00;    //Value High
                DocCapImageSettingCommand[11] = 0x05;//Value Low
                DocCapImageSettingCommand[12] = 0x00;    // Attribute High
                DocCapImageSettingCommand[13] = 0x07;      //Attribute Low= Image Rotation
                DocCapImageSettingCommand[14] = 0x00;    //Value High
                DocCapImageSettingCommand[15] = 0x40;//Value Low
                // The final eight bytes complete the 20-byte payload declared in byte 3. They are
                // sent exactly as written here.
                DocCapImageSettingCommand[16] = 0x00;
                DocCapImageSettingCommand[17] = 0x00;
                DocCapImageSettingCommand[18] = 0x41;
                DocCapImageSettingCommand[19] = 0x00;
                DocCapImageSettingCommand[20] = 0x00;
                DocCapImageSettingCommand[21] = 0x42;
                DocCapImageSettingCommand[22] = 0x00;
                DocCapImageSettingCommand[23] = 0x00;

            }
            catch (Exception e)
            {
                string msg = e.Message;
                DocCapResult = DOCCAP_COM_FAIL_SET_IMAGE_CONDITIONING;
            }
        }

        /// <summary>
        /// Same length and header layout as the document command. It differs in byte 0 (0x6A
        /// instead of 0x77), in byte 9 (0x04 instead of 0x03), and in the order of 0x40, 0x41 and
        /// 0x42 across bytes 15, 18 and 21.
        /// </summary>
        private void CreateVideoImageConditioningCommand(ref int CommandSize)
        {
            CommandSize = 24;
            VideoImageSettingCommand = new byte[CommandSize];
            VideoImageSettingCommand[0] = 0x6A;      //Response ID
            VideoImageSettingCommand[1] = 0xC0;      //ID = 180C
            VideoImageSettingCommand[2] = 0x00;      //Attribute count
            VideoImageSettingCommand[3] = 0x14;  // Length
            VideoImageSettingCommand[4] = 0x00;     // Attribute High
            VideoImageSettingCommand[5] = 0x01;      // Attribute Low = Contrast Enhancement
            VideoImageSettingCommand[6] = 0x00;     //Value High
            VideoImageSettingCommand[7] = 0x02; //Value Low
            VideoImageSettingCommand[8] = 0x00;    // Attribute High
            VideoImageSettingCommand[9] = 0x04;      //Attribute Low= Text Enhancement
            VideoImageSettingCommand[10] = 0x00;    //Value High
            VideoImageSettingCommand[11] = 0x05;//Value Low
            VideoImageSettingCommand[12] = 0x00;    // Attribute High
            VideoImageSettingCommand[13] = 0x07;      //Attribute Low= Image Rotation
            VideoImageSettingCommand[14] = 0x00;    //Value High
            // The document command has 0x40 here and 0x41 in byte 18. The video command shifts the
            // three values by one position.
            VideoImageSettingCommand[15] = 0x41;//Value Low
            VideoImageSettingCommand[16] = 0x00;
            VideoImageSettingCommand[17] = 0x00;
            VideoImageSettingCommand[18] = 0x42;
            VideoImageSettingCommand[19] = 0x00;
            VideoImageSettingCommand[20] = 0x00;
            VideoImageSettingCommand[21] = 0x40;
            VideoImageSettingCommand[22] = 0x00;
            VideoImageSettingCommand[23] = 0x00;

        }
        /// <summary>
        /// Byte for byte the same as the video command except byte 1. That byte matches the ID_180D
        /// command byte DocCapInit passes with this buffer.
        /// </summary>
        private void CreateSnapShotImageConditioningCommand(ref int CommandSize)
        {
            CommandSize = 24;
            SnapShotImageSettingCommand = new byte[CommandSize];
            SnapShotImageSettingCommand[0] = 0x6A;      //Response ID
            // This is the only byte that distinguishes the snapshot buffer from the video buffer.
            SnapShotImageSettingCommand[1] = 0xC1;      //ID = 180D
            SnapShotImageSettingCommand[2] = 0x00;      //Attribute count
            SnapShotImageSettingCommand[3] = 0x14;  // Length
            SnapShotImageSettingCommand[4] = 0x00;     // Attribute High
            SnapShotImageSettingCommand[5] = 0x01;      // Attribute Low = Contrast Enhancement
            SnapShotImageSettingCommand[6] = 0x00;     //Value High
            SnapShotImageSettingCommand[7] = 0x02; //Value Low
            SnapShotImageSettingCommand[8] = 0x00;    // Attribute High
            SnapShotImageSettingCommand[9] = 0x04;      //Attribute Low= Text Enhancement
            SnapShotImageSettingCommand[10] = 0x00;    //Value High
            SnapShotImageSettingCommand[11] = 0x05;//Value Low
            SnapShotImageSettingCommand[12] = 0x00;    // Attribute High
            SnapShotImageSettingCommand[13] = 0x07;      //Attribute Low= Image Rotation
            SnapShotImageSettingCommand[14] = 0x00;    //Value High
            SnapShotImageSettingCommand[15] = 0x41;//Value Low
            SnapShotImageSettingCommand[16] = 0x00;
            SnapShotImageSettingCommand[17] = 0x00;
            SnapShotImageSettingCommand[18] = 0x42;
            SnapShotImageSettingCommand[19] = 0x00;
            SnapShotImageSettingCommand[20] = 0x00;
            SnapShotImageSettingCommand[21] = 0x40;
            SnapShotImageSettingCommand[22] = 0x00;
            SnapShotImageSettingCommand[23] = 0x00;
        }

        #endregion

        #region private methods

        /// <summary>
        /// Method to take a snapshot image
        /// </summary>
        public void SnapShot()
        {
            // Throws NullReferenceException rather than a DocumentCaptureException when the client
            // is disposed or never opened successfully. Guarded members below follow the same
            // pattern.
            if (ImageOpenSuccess == false || CalledDispose == true)
            {
                throw new NullReferenceException();
            }
            if (!CameraSupported)
            {
                // On an area-imager client this assignment throws, so ImageSnapShot is only
                // reached on a camera client.
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }
            // Only the bool return is checked, and no file path comes back from this call. The
            // only place that raises SnapshotCapture is the SNAPSHOT_CAPTURE case of
            // ReadProDocCapData.
            bool hResult = ImageSnapShot();
            if (!hResult)
            {
                // Throws with the "Failed on SnapShot." message.
                DocCapResult = DOCCAP_COM_FAIL_TAKE_SHAPSHOT;
            }
        }

        /// <summary>
        /// Method to Set View Finder Coordinates setting
        /// </summary>
        /// <param name="LeftPosition">Left top position</param>
        /// <param name="TopPositon">Top position</param>
        /// <param name="RightPosition">Right position</param>
        /// <param name="BottomPosition">Bottom position</param>
        public void SetViewFinderCoordinates(int LeftPosition, int TopPositon, int RightPosition, int BottomPosition)
        {
            // Same open/disposed guard. A camera check and two value checks follow, and each
            // failure throws through DocCapResult.
            if (ImageOpenSuccess == false || CalledDispose == true)
            {
                throw new NullReferenceException();
            }
            if (!CameraSupported)
            {
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }
            //If parameters are invalid
            if ((LeftPosition < 0) || (TopPositon < 0) || (RightPosition < 0) || (BottomPosition < 0))
            {
                // Any negative coordinate throws before the size check.
                DocCapResult = DOCCAP_COM_INVALID_VALUES;
            }
            if (((RightPosition - LeftPosition) <= 0) || ((BottomPosition - TopPositon) <= 0))
            {
                // Empty or inverted rectangles throw. For example, Left 100 with Right 100 gives a
                // width of 0, and Top 50 with Bottom 40 gives a height of −10.
                DocCapResult = DOCCAP_COM_INVALID_VALUES;
            }
            // Stored before the native call, so a rejected SetPDCAttribute still leaves these
            // fields with the new values.
            PictureBoxLeft = LeftPosition;
            PictureBoxTop = TopPositon;
            PictureBoxRight = RightPosition;
            PictureBoxButtom = BottomPosition;
            // Sent as decimal "left,top,right,bottom" with no spaces. For example, (0, 20, 240,
            // 300) becomes "0,20,240,300".
            string Coordinate = PictureBoxLeft + "," + PictureBoxTop + "," + PictureBoxRight + "," + PictureBoxButtom;
            int hResult = 0;
            StringBuilder sb = new StringBuilder((String)Coordinate);
            // The VIEWFINDER_RECT attribute ID is 16 in CaptureAttributeID. The native layer
            // receives that number.
            hResult = SetPDCAttribute((int)CaptureAttributeID.VIEWFINDER_RECT, sb);
            if (hResult != 0)
            {
                DocCapResult = DOCCAP_COM_FAIL_SET_COORDINATE;
            }
        }

        /// <summary>
        /// Method to return View Finder Coordinates setting
        /// </summary>
        public string GetViewFinderCoordinates()
        {
            // Unlike most members, there is no open/disposed or camera guard here. The native
            // attribute read alone decides the outcome.
            int hResult = -1;
            string OutputString = "";
            // A non-zero result throws below. On success the native string is returned as read,
            // with no parsing into four numbers.
            hResult = RetrieveAttribute((int)CaptureAttributeID.VIEWFINDER_RECT, ref OutputString);
            if (hResult != 0)
            {
                DocCapResult = DOCCAP_COM_FAIL_GET_VIEWFINDER;
            }
            return OutputString;
        }


        /// <summary>
        /// Method to select action type on device buttons. Application need register trigger / capture events to get notifications
        /// </summary>
        /// <param name="inputButtonID">Device button IDs. Support Handle, RightFront, Left, Center and LeftFront button </param>
        /// <param name="inputButtonActionType"> Action type, support Scan, RFIDWedge, BRI and Camera</param>
        public void SetButtonAction(ButtonID inputButtonID, ButtonActionType inputButtonActionType)
        {
            // Guarded like the other device members. The button action itself does not depend on
            // CameraSupported.
            if (ImageOpenSuccess == false || CalledDispose == true)
            {
                throw new NullReferenceException();
            }

            bool hResult = false;
            // Both enums are passed as raw ints: ButtonID 0–4 and ButtonActionType 1–4. No range
            // check is done here.
            hResult = SetDeviceButtonAction((int)inputButtonID, (int)inputButtonActionType);
            if (!hResult)
            {
                DocCapResult = DOCCAP_COM_FAIL_SET_BUTTON_ACTION;
            }
        }
        /// <summary>
        /// Method to get the current action type on device button specified.
        /// </summary>
        /// <param name="inputButtonID">Device button IDs. Support Handle, RightFront, Left, Center and LeftFront button</param>
        /// <param name="returnButtonActionType">Receive current action setting on specified button.</param>
        public void GetButtonAction(ButtonID inputButtonID, ref ButtonActionType returnButtonActionType)
        {

            if (ImageOpenSuccess == false || CalledDispose == true)
            {
                throw new NullReferenceException();
            }
            
            bool hResult = false;
            // Starts at 0. returnButtonActionType is written only on success, and on failure the
            // setter throws before the caller sees a value.
            int ReceivedAction = (int)0;
            hResult = GetDeviceButtonAction((int)inputButtonID, ref ReceivedAction);
            if (hResult)
            {
                // A plain enum cast. A native value outside 1–4 still produces a ButtonActionType
                // holding that number, because C# enum conversions are unchecked.
                returnButtonActionType = (ButtonActionType)ReceivedAction;
            }
            else
            {
                DocCapResult = DOCCAP_COM_FAIL_GET_BUTTON_ACTION;
            }
        }

        /*
        * Method to delegate call on document capture events. 
        * The main thread of the application owns the GUI, 
        * a call from a different thread must be marshalled onto the main thread; 
        * otherwise, it will be too slow to handle document capture events.
        */
        private void ReadProDocCapData()
        {
            // The loop runs while the last native call returned 0. Any non-zero result already
            // returns at the check below, so the while condition only matters on the first pass.
            int hResult = 0;
            Int32 EventID = (int)0;
            // Initial payload capacity in bytes. It only changes when the native side reports
            // E_ITCADC_RESPONSE_TOO_BIG.
            Int32 MessageLength = (int)1024;
            byte[] MessageArrary=null;

            while (hResult == 0)
            {
                Int32 BytesReturned = (Int32)0;

                // Allocated once and reused for every event. Bytes past BytesReturned can still
                // hold data from an earlier, longer event.
                if (MessageArrary == null)
                {
                    MessageArrary = new byte[MessageLength];
                }

                // Blocks this background thread until the native side reports an event. EventID,
                // the payload and its byte count come back through the ref and array parameters.
                hResult = GetPDCImageEvent(_InstanceHandle, ref EventID, MessageArrary, MessageLength, ref BytesReturned);
                // BytesReturned carries the size needed, so the buffer is replaced with exactly
                // that size and the same call is repeated once. For example, a 1500-byte payload
                // grows the buffer from 1024 to 1500, and it stays that size for later events.
                if (unchecked((int)E_ITCADC_RESPONSE_TOO_BIG) == hResult)
                {
                    MessageLength = (Int32)BytesReturned;
                    MessageArrary = new byte[MessageLength];
                    hResult = GetPDCImageEvent(_InstanceHandle, ref EventID, MessageArrary, MessageLength, ref BytesReturned);
                }

                // Covers a failed first call, a failed retry, and a second too-big result alike.
                if (hResult != SUCCESS)
                {
                    // Ends the thread for good. No further events of any kind reach this client's
                    // handlers after this, even though the object stays usable for property calls.
                    return;
                }
                switch (EventID)
                {
                    // A stored document: the payload is the saved file path in UTF-16. An empty
                    // payload is treated as a failed save and raised through Error instead of
                    // Capture.
                    case DOCCAP_DOCUMENT_CAPTURE: //Document capture a success
                        if (BytesReturned > 0)
                        {
                            //Event handler is valid
                            if (captureHandler != null)
                            {
                                // Always true here, because any non-zero hResult returned before
                                // the switch.
                                if (hResult == SUCCESS)
                                {
                                    // Decodes BytesReturned bytes as UTF-16, two bytes per
                                    // character.
                                    String strReceiveMessage = Encoding.Unicode.GetString(MessageArrary, 0, (int)BytesReturned);
                                    // Drops the final character. For example, a 22-byte payload
                                    // gives 11 characters and a 10-character path.
                                    String FilePath = strReceiveMessage.Substring(0, strReceiveMessage.Length - 1);
                                    // Arguments are built only when the slot is empty.
                                    // DocCaptureInfo clears it after the handler returns. The
                                    // second argument false marks a file-based capture.
                                    if (docArgs == null)
                                    {
                                        docArgs = new DocumentCaptureEventArgs(FilePath.ToString(), false);
                                    }
                                    try
                                    {
                                        // Control.Invoke waits until DocCaptureInfo has run on the
                                        // control's thread, so the next GetPDCImageEvent call does
                                        // not start until the handler returns. Only
                                        // ArgumentException from that path is caught here.
                                        FormsCtrl.Invoke(new System.EventHandler(DocCaptureInfo));
                                    }
                                    catch (System.ArgumentException e)
                                    {
                                        string s = e.Message;
                                    }
                                }
                            }

                        }
                        else
                        {
                            //Event handler is valid
                            if (errorHandler != null)
                            {
                                //Event handler is valid
                                if (ErrorArgs == null)
                                {
                                    // storeFlag fills the sixth flag, the position the general
                                    // error case below fills with FileSave. The other five state
                                    // flags and the conditioning flag are false.
                                    bool storeFlag = true;
                                    string ErrorMsg = "Can not create image file with current file location and file name";
                                    ErrorArgs = new ErrorEventArgs(false, false, false, false, false, storeFlag, false, ErrorMsg);
                                }
                                try
                                {
                                    // Here both ArgumentException and any other exception from
                                    // Invoke are swallowed. A throwing Error handler does not stop
                                    // the event loop.
                                    FormsCtrl.Invoke(new System.EventHandler(ErrorInfo));
                                }
                                catch (System.ArgumentException e)
                                {
                                    string s = e.Message;
                                }
                                catch (System.Exception e)
                                {
                                    string s = e.Message;
                                }
                            }
                        }
                        break;
                    // Same handling as a document capture, but the path goes into
                    // DocumentSnapshotCaptureEventArgs and is raised through SnapshotCapture. An
                    // empty payload again becomes a file-save Error.
                    case SNAPSHOT_CAPTURE:
                        if (BytesReturned > 0)
                        {
                            if (snapshotHandler != null)
                            {
                                if (hResult == SUCCESS)
                                {
                                    // Same UTF-16 decode and final-character drop as the document
                                    // path.
                                    String strReceiveMessage = Encoding.Unicode.GetString(MessageArrary, 0, (int)BytesReturned);
                                    String FilePath = strReceiveMessage.Substring(0, strReceiveMessage.Length - 1);

                                    // Reused until SnapshotCaptureInfo clears it after the handler
                                    // returns.
                                    if (snapArgs == null)
                                    {
                                        snapArgs = new DocumentSnapshotCaptureEventArgs(FilePath.ToString());
                                    }
                                    try
                                    {
                                        // Synchronous like the other Invoke calls. The worker
                                        // waits here while the SnapshotCapture handler runs.
                                        FormsCtrl.Invoke(new System.EventHandler(SnapshotCaptureInfo));
                                    }
                                    catch (System.ArgumentException e)
                                    {
                                        string s = e.Message;

                                    }
                                }
                            }
                        }
                        else
                        {
                            //Event handler is valid
                            if (errorHandler != null)
                            {
                                //Event handler is valid
                                if (ErrorArgs == null)
                                {
                                    bool storeFlag = true;
                                    string ErrorMsg = "Can not create image file with current file location and file name";
                                    ErrorArgs = new ErrorEventArgs(false, false, false, false, false, storeFlag, false, ErrorMsg);
                                }
                                try
                                {
                                    FormsCtrl.Invoke(new System.EventHandler(ErrorInfo));
                                }
                                catch (System.ArgumentException e)
                                {
                                    string s = e.Message;
                                }
                                catch (System.Exception e)
                                {
                                    string s = e.Message;
                                }
                            }

                        }
                        break;

                    // ISCP payloads are identified by their first two bytes. The three tests below
                    // are separate ifs, but their byte pairs differ, so at most one matches any
                    // payload.
                    case DOCCAP_IMAGE_ISCP_EVENT:

                        //Guidance event
                        if (DOCCAP_EVENT == MessageArrary[0] & DOCCAP_FAILURE_EVENT == MessageArrary[1])
                        {
                            bool Focus = false;
                            bool light = false;
                            bool motion = false;
                            bool busy = false;

                            // Byte 5 selects one guidance condition. Each test compares the same
                            // byte, so at most one flag becomes true. Any other value raises
                            // Guidance with all four flags false. For example, 0x05 sets only
                            // motion.
                            if (MessageArrary[5] == 0x03)
                            {
                                Focus = true;
                            }

                            if (MessageArrary[5] == 0x04)
                            {
                                light = true;
                            }

                            if (MessageArrary[5] == 0x05)
                            {
                                motion = true;
                            }

                            if (MessageArrary[5] == 0x07)
                            {
                                busy = true;
                            }

                            // The flags are worked out even with no Guidance handler. Only the
                            // raise is skipped then.
                            if (guidanceHandler != null)
                            {
                                // GuidanceInfo clears this slot after the handler returns, so each
                                // guidance event carries its own flags.
                                if (guidArgs == null)
                                {
                                    guidArgs = new GuidanceEventArgs(Focus, light, motion, busy);
                                }
                                try
                                {
                                    FormsCtrl.Invoke(new System.EventHandler(GuidanceInfo));
                                }
                                catch (System.ArgumentException e)
                                {
                                    string s = e.Message;
                                }
                            }
                        }
                        //Success event
                        if (DOCCAP_EVENT == MessageArrary[0] & DOCCAP_SUCCESS_EVENT == MessageArrary[1])
                        {
                            //Event handler is valid
                            if (captureHandler != null)
                            {
                                if (hResult == SUCCESS)
                                {
                                    // A success ISCP event carries no file path. The capture event
                                    // is raised with an empty string.
                                    string FilePath = "";
                                    if (docArgs == null)
                                    {
                                        // The second argument true distinguishes this from the
                                        // file-based capture above, which passes false.
                                        docArgs = new DocumentCaptureEventArgs(FilePath, true);
                                    }
                                    try
                                    {
                                        FormsCtrl.Invoke(new System.EventHandler(DocCaptureInfo));
                                    }
                                    catch (System.ArgumentException e)
                                    {
                                        string s = e.Message;

                                    }
                                }
                            }
                        }
                        //Error event
                        if (DOCCAP_IMAGE_CONDITIONING_ERROR_GID == MessageArrary[0] & DOCCAP_IMAGE_CONDITIONING_ERROR_FID == MessageArrary[1])
                        {
                            // Only the conditioning flag is set for this error. The six state
                            // flags used by other error events stay false.
                            bool conditioningError = true;
                            string ErrorMsg = "";
                            // Byte 4 holds the reason code. Values 0x00 to 0x04 map to the texts
                            // below. Any other value leaves the message empty but still raises
                            // Error with the conditioning flag set.
                            if (MessageArrary[4] == 0x00)
                            {
                                ErrorMsg = "Unknown operator ID";
                            }
                            else if (MessageArrary[4] == 0x01)
                            {
                                ErrorMsg = "Same operator ID appearing more the once";
                            }
                            else if (MessageArrary[4] == 0x02)
                            {
                                ErrorMsg = "Incompatibles operators";
                            }
                            else if (MessageArrary[4] == 0x03)
                            {
                                ErrorMsg = "Parameter(s) out of range";
                            }
                            else if (MessageArrary[4] == 0x04)
                            {
                                ErrorMsg = "Internal error";
                            }
                            //Event handler is valid
                            if (errorHandler != null)
                            {
                                // Built only if the shared Error slot is empty. ErrorInfo clears
                                // it after each raise.
                                if (ErrorArgs == null)
                                {
                                    // Seventh flag true, all others false, with the message chosen
                                    // from byte 4.
                                    ErrorArgs = new ErrorEventArgs(false, false, false, false, false, false, conditioningError, ErrorMsg);
                                }
                                try
                                {
                                    FormsCtrl.Invoke(new System.EventHandler(ErrorInfo));
                                }
                                catch (System.ArgumentException e)
                                {
                                    string s = e.Message;
                                }
                                catch (System.Exception e)
                                {
                                    string s = e.Message;
                                }
                            }
                        }
                        break;
                    // These six IDs share one ErrorEventArgs construction. Each ID sets exactly
                    // one of the first six flags and a message, and conditioningError stays false.
                    case DOCCAP_STORAGE_LIMIT_WARNING:
                    case DOCCAP_STORAGE_LIMIT_ERROR:
                    case DOCCAP_CAPTURE_CLOSED:
                    case DOCCAP_CAPTURE_ERROR:
                    case DOCCAP_FATAL_ERROR:
                    case DOCCAP_FILENAME_SAVE_ERROR:
                        {
                            bool StorageWarning = false;
                            bool StorageError = false;
                            bool CapClose = false;
                            bool CapError = false;
                            bool Fatal = false;
                            bool FileSave = false;
                            bool conditioningError = false;
                            string ErrorMessage = "";

                            // The ID tests are separate ifs, but EventID has one value, so exactly
                            // one of them applies.
                            if (EventID == DOCCAP_STORAGE_LIMIT_WARNING)
                            {
                                StorageWarning = true;
                                ErrorMessage = "Warning: exceeding the storage memory limit.";
                            }

                            if (EventID == DOCCAP_STORAGE_LIMIT_ERROR)
                            {
                                StorageError = true;
                                ErrorMessage = "Exceed the storage memory limit";
                            }

                            if (EventID == DOCCAP_CAPTURE_CLOSED)
                            {
                                CapClose = true;
                                ErrorMessage = "Image Capture is closed";
                            }

                            if (EventID == DOCCAP_CAPTURE_ERROR)
                            {
                                CapError = true;
                                // A non-empty payload becomes the hex of the first four bytes in
                                // reverse order, so a little-endian code prints most significant
                                // byte first. For example, bytes 01 02 03 04 give "04030201".
                                if (BytesReturned > 0)
                                {
                                    byte[] TempData = new byte[(int)BytesReturned];
                                    for (int index = 0; index < (int)BytesReturned; index++)
                                    {
                                        TempData[index] = MessageArrary[3 - index];
                                    }
                                    // BitConverter.ToString separates bytes with '-'. Removing the
                                    // dashes gives one continuous hex string.
                                    ErrorMessage = System.BitConverter.ToString(TempData).Replace("-", string.Empty);


                                }
                                else
                                {
                                    ErrorMessage = "An image capture error";
                                }
                            }

                            if (EventID == DOCCAP_FATAL_ERROR)
                            {
                                Fatal = true;
                                ErrorMessage = "An fatal error. The Image Capture is closed";
                            }

                            if (EventID == DOCCAP_FILENAME_SAVE_ERROR)
                            {
                                FileSave = true;
                                if (BytesReturned > 0)
                                {
                                    // The payload itself becomes the message, decoded as UTF-16.
                                    // Unlike the capture paths, no final character is dropped.
                                    ErrorMessage = System.Text.Encoding.Unicode.GetString(MessageArrary, 0, (int)BytesReturned);
                                }
                                else
                                {
                                    ErrorMessage = "Can not save image file with current file location or file name";
                                }
                            }

                            // With no Error handler attached, these states are only acted on by
                            // the loop-exit check below.
                            if (errorHandler != null)
                            {
                                // Reuses an unconsumed ErrorArgs if one is still in the slot.
                                // ErrorInfo normally clears it after every raise.
                                if (ErrorArgs == null)
                                {
                                    ErrorArgs = new ErrorEventArgs(StorageWarning, StorageError, CapClose, CapError, Fatal, FileSave, conditioningError, ErrorMessage);
                                }
                                try
                                {
                                    FormsCtrl.Invoke(new System.EventHandler(ErrorInfo));
                                }
                                catch (System.ArgumentException e)
                                {
                                    string s = e.Message;
                                }
                                catch (System.Exception e)
                                {
                                    string s = e.Message;
                                }
                            }
                        }
                        break;
                    default:
                        break;
                }
                /*Terminate thread if image is closed or a fatal error occurred */
                if ((DOCCAP_CAPTURE_CLOSED == EventID) ||
                    (DOCCAP_FATAL_ERROR == EventID))
                {
                    // Checked after the switch, so the Error event for a closed or fatal state is
                    // raised first. The thread then ends and no later events are delivered, even
                    // though the client is not disposed.
                    return;
                }
            }
        }

        //Method to delegate call on document capture events to DocCaptureGUI.
        private void DocCaptureInfo(Object mySender, EventArgs myArgs)
        {
            // Runs on FormsCtrl's thread through Invoke, while the worker waits for it to return.
            captureHandler(this, docArgs);
            // Clearing the slot lets the next document event build its own arguments.
            docArgs = null;
        }

        //Method to delegate call on document snapshot events to DocCaptureGUI.
        private void SnapshotCaptureInfo(Object mySender, EventArgs myArgs)
        {
            // Same pattern as DocCaptureInfo: raise on the control's thread, then empty the
            // snapshot slot.
            snapshotHandler(this, snapArgs);
            snapArgs = null;
        }

        //Method to delegate call on document guidance events to DocCaptureGUI.
        private void GuidanceInfo(Object mySender, EventArgs myArgs)
        {
            // Raises Guidance on the control's thread and empties guidArgs, so the next guidance
            // payload's flags are used.
            guidanceHandler(this, guidArgs);
            guidArgs = null;
        }

        //Method to delegate call on document error events to DocCaptureGUI.
        private void ErrorInfo(Object mySender, EventArgs myArgs)
        {
            // Raises Error on the control's thread and empties ErrorArgs. Every error case in the
            // worker shares this one slot.
            errorHandler(this, ErrorArgs);
            ErrorArgs = null;
        }

        #endregion
        /// <summary>
        /// Close the image source and free revelant resourses.
        /// </summary>
        /// <remarks>
        /// Calling Dispose() or close the form, which will call Dispose() internally to release the image source after 
        /// we have finished using it or when it is no longer needed.
        /// </remarks>
        public void Dispose()
        {
            // Set first so that guarded members fail from this point on.
            CalledDispose = true;

            // Closes the native imager only while ImageOpenSuccess is still true. That is why the
            // flag is cleared only after this call. A second Dispose() neither closes again nor
            // decrements the count again.
            Dispose(true);
            // From here on, every guarded member throws NullReferenceException.
            ImageOpenSuccess = false;

            // CurrentImageSource returns null after disposal.
            ImageSource = null;

            // The native imager has been handled, so the finalizer does not need to run for this
            // object.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Close the image source and free revelant resourses.
        /// </summary>
        /// <remarks>
        /// Calling Dispose() or close the form, which will call Dispose() internally to release the image source after 
        /// we have finished using it or when it is no longer needed.
        /// </remarks>
        protected override void Dispose(bool disposing)
        {
            // Only the disposing path closes the imager. The finalizer reaches this method through
            // Dispose(), so disposing is true there as well.
            if (disposing && ImageOpenSuccess)
            {
                ITCIMAGER_Close();
                // Frees the single-client slot taken in DocCapInit, so a new DocumentCapture can
                // be constructed.
                numberOfInstance--;
            }

            // Drops the document conditioning object. The video and snapshot objects are left as
            // they are.
            if (MDIImageConditioning != null)
            {
                MDIImageConditioning = null;
            }

            // Component's own disposal runs last, after the native close.
            base.Dispose(disposing);

        }

        /// <summary>
        /// Inclusive range check that either returns true or throws ArgumentException. It never
        /// returns false, so callers' if (TestValues(...)) blocks always run once it returns. For
        /// example, 101 against 0–100 throws with "allowed value: 0 - 100, current Value: 101".
        /// </summary>
        private bool TestValues(int value, int min, int max,string PropertieName)
        {
            bool ret = true;

            if ((value < min) || (value > max))
            {
                ret = false;
                throw new ArgumentException("Invalid Input Exception - Property Name: " + PropertieName + ", allowed value: " + min.ToString() + " - " + max.ToString() + ", current Value: " + value.ToString());
            }

            return ret;
        }

        /// <summary>
        /// Int16 version, used with bounds read from the device. If the capability read failed,
        /// both bounds are 0 and only 0 would pass, but callers assign the unsupported code before
        /// reaching this.
        /// </summary>
        private bool TestInt16tValues(Int16 value, Int16 min, Int16 max, string PropertieName)
        {
            bool ret = true;

            if ((value < min) || (value > max))
            {
                ret = false;
                throw new ArgumentException("Invalid Input Exception - Property Name: " + PropertieName + ", allowed value: " + min.ToString() + " - " + max.ToString() + ", current Value: " + value.ToString());
            }

            return ret;
        }

        /// <summary>
        /// Unsigned version. Callers pass a minimum of 1 and UInt32.MaxValue as the maximum, so 0
        /// is the only value it can reject.
        /// </summary>
        private bool TestUintValues(uint value, uint min, uint max, string PropertieName)
        {
            bool ret = true;

            if ((value < min) || (value > max))
            {
                ret = false;
                throw new ArgumentException("Invalid Input Exception - Property Name: " + PropertieName + ", allowed value: " + min.ToString() + " - " + max.ToString() + ", current Value: " + value.ToString());
            }

            return ret;
        }



        #region explict property implementation 

        /// <summary>
        /// Last hresult returned by a method or property.
        /// </summary>
        /// <remarks>
        /// This property is used internally to raise exceptions.
        /// </remarks>

        protected int DocCapResult
        {
            // Returns the last code stored, which is non-negative unless the assignment that
            // stored it threw.
            get { return _lasthResult; }
            set 
            {

                // Stored before the sign test, so the code stays readable even after the setter
                // throws for it.
                _lasthResult = value;

                //Logic to throw exception 
                if (_lasthResult < 0)
                {
                    // Negative codes pick a message and throw. Zero and positive codes are only
                    // stored. A negative assignment therefore acts as a throw statement, and every
                    // caller depends on that: no line after such an assignment runs.
                    switch (_lasthResult)
                    {
                        // The message uses MDIImageConditioning, which DocCapInit creates before
                        // it can assign this code.
                        case DOCCAP_COM_FIRMWARE_IMAGER_CONDITION_NOT_SUPPORTED:
                            message = "Document capture requires firmware version 1.0 or higher. Current firmware version is " + MDIImageConditioning.CurrentImageConditioningVersion + ". Please upgrade the firmware.";
                            break;
                        case DOCCAP_COM_FAIL_SET_IMAGE_CONDITIONING:
                            message = "Failed creating image conditioning setting command";
                            break;
                        case DOCCAP_COM_STORE_INFO_FAIL:
                            message = "Document Capture is not supported";
                            break;
                        case DOCCAP_COM_ITCIMGER_INSTANCE_IS_RUNNING:
                            message = "A Imager instance is already running. Please close that instance.";
                            break;
                        case DOCCAP_COM_ITCIMGER_IS_DISABLED:
                            message = "Imager is disabled by policy.";
                            break;
                        case DOCCAP_COM_FAIL_OPEN_IMAGER:
                            message = "Can not open Imager";
                            break;
                        case DOCCAP_COM_INVALID_IMAGE_SOURCE:
                            message = "Camera is not supported";
                            break;
                        case DOCCAP_COM_FILE_MAX_LENGTH_EXCEED:
                            message = "File path exceed 200 characters";
                            break;
                        case DOCCAP_COM_INVALID_IMAGE_SOURCE_STRING:
                            message = "Invalid image source string.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FILE_LOCATION:
                            message = "Failed get the file location.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FILE_LOCATION:
                            message = "Failed set the file location.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FILE_NAME:
                            message = "Failed get the file name.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FILE_NAME:
                            message = "Failed set the file name.";
                            break;
                        case DOCCAP_COM_FAIL_GET_MEM_LIMIT:
                            message = "Failed get the memory limit.";
                            break;
                        case DOCCAP_COM_FAIL_SET_MEM_LIMIT:
                            message = "Failed set the memory limit.";
                            break;
                        case DOCCAP_COM_FAIL_GET_MAX_FILE_NUMBER:
                            message = "Failed get the Max file number value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_MAX_FILE_NUMBER:
                            message = "Failed set the Max file number value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_NEXT_FILE_NUMBER:
                            message = "Failed get the next file number value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER:
                            message = "Failed set the next file number value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_ENABLE_DOCCAP:
                            message = "Failed get the document capture enabling status.";
                            break;
                        case DOCCAP_COM_FAIL_SET_ENABLE_DOCCAP:
                            message = "Failed set the document capture enabling value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FOCUS_CHECK:
                            message = "Failed get the focus check value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FOCUS_CHECK:
                            message = "Failed set the focus check value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_RATIO:
                            message = "Failed get the image area capture ratio value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_RATIO:
                            message = "Failed set the image area capture ratio value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_PC:
                            message = "Failed get the Perspective Correction value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_PC:
                            message = "Failed set the Perspective Correction value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_ILLUM:
                            message = "Failed get the illumination level value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_ILLUM:
                            message = "Failed set the illumination level value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_COORDINATE:
                            message = "Failed set coordinates value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_VIEWFINDER:
                            message = "Failed get the View Finder status.";
                            break;
                        case DOCCAP_COM_FAIL_SET_VIEWFINDER:
                            message = "Failed set the View Finder status.";
                            break;
                        case DOCCAP_COM_FAIL_GET_SNAPSHOT_FILE_NAME:
                            message = "Failed get the snapshot file name.";
                            break;
                        case DOCCAP_COM_FAIL_SET_SNAPSHOT_FILE_NAME:
                            message = "Failed set the snapshot file name.";
                            break;
                        case DOCCAP_COM_FAIL_GET_SNAP_MAX_FILE_NUMBER:
                            message = "Failed get the snapshot max file number value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_SNAP_MAX_FILE_NUMBER:
                            message = "Failed set the snapshot max file number value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_SNAP_NEXT_FILE_NUMBER:
                            message = "Failed get the snapshot next file number value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_SNAP_NEXT_FILE_NUMBER:
                            message = "Failed set the snapshot next file number value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_LOCATION:
                            message = "Failed get the enable location status.";
                            break;
                        case DOCCAP_COM_FAIL_SET_LOCATION:
                            message = "Failed set the enable location value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_TRIGGER_MODE:
                            message = "Failed get TriggerPredefinedMode value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_TRIGGER_MODE:
                            message = "Failed set TriggerPredefinedMode value.";
                            break;
                        case DOCCAP_COM_FAIL_GET_NOTIFICATION:
                            message = "Failed get Snapshot notification value.";
                            break;
                        case DOCCAP_COM_FAIL_SET_NOTIFICATION:
                            message = "Failed set Snapshot notification value.";
                            break;
                        case DOCCAP_COM_FAIL_TAKE_SHAPSHOT:
                            message = "Failed on SnapShot.";
                            break;
                        case DOCCAP_COM_FAIL_GET_BUTTON_ACTION:
                            message = "Failed on GetButtonAction.";
                            break;
                        case DOCCAP_COM_FAIL_SET_BUTTON_ACTION:
                            message = "Failed on SetButtonAction.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FOCUS_METHOD:
                            message = "Failed get FocusMethod.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FOCUS_METHOD:
                            message = "Failed set FocusMethod.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FOCUS_SETTING:
                            message = "Failed get FocusSetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FOCUS_SETTING:
                            message = "Failed set FocusSetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FOCUS_CONTROL:
                            message = "Failed set FocusControl.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FLASH_METHOD:
                            message = "Failed get FlashMethod.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FLASH_METHOD:
                            message = "Failed set FlashMethod.";
                            break;
                        case DOCCAP_COM_FAIL_GET_FLASH_SETTING:
                            message = "Failed get FlashSetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_FLASH_SETTING:
                            message = "Failed set FlashSetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_MANUAL_FLASH_CONTROL:
                            message = "Failed on ManualFlashControl.";
                            break;
                        case DOCCAP_COM_FAIL_GET_TORCH_METHOD:
                            message = "Failed get TorchMethod.";
                            break;
                        case DOCCAP_COM_FAIL_SET_TORCH_METHOD:
                            message = "Failed set TorchMethod.";
                            break;
                        case DOCCAP_COM_FAIL_GET_TORCH_SETTING:
                            message = "Failed get TorchIntensitySetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_TORCH_SETTING:
                            message = "Failed set TorchIntensitySetting.";
                            break;
                        case DOCCAP_COM_FAIL_SET_TORCH_CONTROL:
                            message = "Failed set ManualTorchControl.";
                            break;
                        case DOCCAP_COM_FAIL_GET_TRIGGER_ENABLE:
                            message = "Failed get TiggerEnable status.";
                            break;
                        case DOCCAP_COM_FAIL_SET_TRIGGER_ENABLE:
                            message = "Failed set TiggerEnable status.";
                            break;
                        case DOCCAP_COM_INVALID_VALUES:
                            message = "Invalid values";
                            break;
                        case DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY:
                            message = "Method/Property is not supported";
                            break;
                        case DOCCAP_COM_UNSUPPORTED_METHOD:
                            break;
                        default:
                            // Codes without a case get a generic message with the code in hex. For
                            // −200 that is FFFFFF38, the two's-complement form that
                            // int.ToString("X") produces.
                            message = "Exception in Document Capture COM Interface hResult: " +_lasthResult.ToString("X");
                            break;
                    }
                    // Only the firmware code uses the dedicated exception type, so callers can
                    // catch an old-firmware open separately from other failures.
                    if (_lasthResult == DOCCAP_COM_FIRMWARE_IMAGER_CONDITION_NOT_SUPPORTED)
                        throw new DocumentCaptureFirmwareSupportException(_lasthResult, message);
                    else
                        throw new DocumentCaptureException(_lasthResult, message);
                }
            }

        }

        /// <summary>
        /// Capture Document Filename location or path or Storage location of the image file
        /// </summary>
        public string CapturedDocumentLocation
        {
            get
             {
                // Guard before any native call. The getter refreshes the cached location from the
                // device on every read.
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                int hResult = 0;
                string OutputString = "";
                // Reads PREFIX_DOC_FILE_LOC. A failure throws through DocCapResult, so the cache
                // is only updated with a value that was actually read.
                hResult = RetrieveAttribute((int)CaptureAttributeID.PREFIX_DOC_FILE_LOC, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FILE_LOCATION;
                }
                // On success the native text is cached and returned as is, with no backslash
                // normalization on the way out.
                _CapturedDocumentLocation = OutputString;
                return _CapturedDocumentLocation;
             }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {

                    int hResult = 0;
                    // A null value throws NullReferenceException here. The catch below turns it
                    // into the set-location failure code.
                    string tempvalue = value.Trim();
                    tempvalue = tempvalue.Trim();
                    //Remove all the '\' at the end of the string.
                    if (tempvalue.Length > 0)
                    {
                        // Strips every trailing backslash, trimming again after each removal. A
                        // leading backslash is then added. For example, "  Temp\Scans\\ " becomes
                        // "Temp\Scans\\", then "Temp\Scans", then "\Temp\Scans".
                        while (tempvalue.EndsWith("\\"))
                        {
                            tempvalue = tempvalue.Remove((tempvalue.Length - 1), 1);
                            tempvalue = tempvalue.Trim();
                        }

                        //Append a '\' at the beginning if there is no '\' at the beginning.
                        if (!tempvalue.StartsWith("\\"))
                        {
                            // Only one leading backslash is added. A value that already starts
                            // with one is left as it is.
                            tempvalue = "\\" + tempvalue;
                        }

                        _CapturedDocumentLocation= tempvalue;
                    }
                    else
                    {
                        // An empty or all-space value is sent as an empty string, without the
                        // leading backslash.
                        _CapturedDocumentLocation= tempvalue;
                    }
                    StringBuilder sb = new StringBuilder((String)_CapturedDocumentLocation);
                    hResult = SetPDCAttribute((int)CaptureAttributeID.PREFIX_DOC_FILE_LOC,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_FILE_LOCATION;
                    }
                }
                catch (Exception e)
                {
                    string description = e.Message;
                    // Every exception in the block, including the DocumentCaptureException raised
                    // by a failed SetPDCAttribute, ends up reported as this code.
                    DocCapResult = DOCCAP_COM_FAIL_SET_FILE_LOCATION;
                }

            }
        }
        /// <summary>
        ///  Generate the second part of the file name for the captured document
        /// </summary>
        public string FileNameTemplate
        {
            get
            {
                if ((ImageOpenSuccess == false )||(CalledDispose==true))
                {
                    throw new NullReferenceException();
                }
                int hResult = 0;
                string OutputString = "";
                // DOC_FILE_NAME_SPEC attribute. The text is cached and returned exactly as the
                // native side gave it.
                hResult = RetrieveAttribute((int)CaptureAttributeID.DOC_FILE_NAME_SPEC, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FILE_NAME;
                }
                _FileNameTemplate = OutputString;
                return _FileNameTemplate;

            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    int hResult = 0;
                    // Only surrounding whitespace is trimmed, and no backslashes are touched. A
                    // null value fails here and is reported as the set-name failure through the
                    // catch.
                    string tempvalue = value.Trim();
                    _FileNameTemplate = tempvalue;
                    StringBuilder sb = new StringBuilder((String)_FileNameTemplate);
                    hResult = SetPDCAttribute((int)CaptureAttributeID.DOC_FILE_NAME_SPEC,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_FILE_NAME;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_FILE_NAME;
                }

            }
        }
        /// <summary>
        /// Memory limit for folder where the captured  image is stored
        /// </summary>
        public int FolderMemoryLimit
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                int hResult = 0;
                string OutputString = "";
                // FILE_LOC_MEM_LIMIT is exchanged as decimal text, so the getter must parse it
                // back to an int.
                hResult = RetrieveAttribute((int)CaptureAttributeID.FILE_LOC_MEM_LIMIT, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_MEM_LIMIT;
                }
                // An empty reply counts as 0. Int32.Parse throws FormatException or
                // OverflowException for non-numeric or too-large text, and the getter does not
                // catch either.
                if (OutputString.Length > 0)
                {
                    _FolderMemoryLimit = Int32.Parse(OutputString);
                }
                else
                {
                    _FolderMemoryLimit = 0;
                }
                return _FolderMemoryLimit;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {

                    int hResult = 0;
                    // A negative value throws inside the try. The catch re-reports it, so the
                    // caller sees the set-memory-limit code rather than DOCCAP_COM_INVALID_VALUES.
                    if (value <0)
                        DocCapResult = DOCCAP_COM_INVALID_VALUES;
                    _FolderMemoryLimit = value ;
                    // Sent as plain decimal text. For example, 2048 goes out as "2048".
                    StringBuilder sb = new StringBuilder((String)_FolderMemoryLimit.ToString());
                    hResult = SetPDCAttribute((int)CaptureAttributeID.FILE_LOC_MEM_LIMIT,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_MEM_LIMIT;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_MEM_LIMIT;
                }

            }
        }
        /// <summary>
        /// Method to retrieve the Attribute value -int AttriID
        /// </summary>
        /// <param name="AttriID">Attribute ID</param>
        /// <param name="OutputString">Value of the required attribute</param>
        private int RetrieveAttribute(int AttriID, ref string OutputString)
        {
            // Reads a string attribute in at most two native calls and returns the native result
            // unchanged. OutputString is overwritten only on success, so callers keep their
            // initial "" otherwise.
            try
            {
                int hResult = 0;

                //Initial buffer length
                int maxBufferLenth  = 255;
                int strMessageLength = 0;

                StringBuilder sb = new StringBuilder(maxBufferLenth);
                hResult = GetPDCAttribute(AttriID, sb, maxBufferLenth, ref strMessageLength);

                // On E_ITCADC_RESPONSE_TOO_BIG, the size reported through strMessageLength sizes a
                // new StringBuilder and the call is repeated once. A failing second call is
                // returned to the caller as is.
                if (unchecked((int)E_ITCADC_RESPONSE_TOO_BIG) == hResult)
                {
                    //Need larger buffer
                    maxBufferLenth = (Int32)strMessageLength;
                    sb = new StringBuilder(maxBufferLenth);
                    hResult = GetPDCAttribute(AttriID, sb, maxBufferLenth, ref strMessageLength);

                }

                // Only a zero result copies the text out. Callers test the return value themselves
                // and throw through DocCapResult.
                if (hResult == 0)
                {
                    OutputString = sb.ToString();
                }

                return hResult;
            }
            catch (Exception e)
            {
                // Any exception, such as a missing native export, is rewrapped as a plain
                // Exception. Its message is "failed on RetrieveAttribute" followed directly by the
                // original message. Getters let it propagate.
                throw new Exception("failed on RetrieveAttribute" + e.Message);
            }
        }
        /// <summary>
        /// Captured document file serial number maximum value
        /// </summary>
        public int MaxFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }


                int hResult = 0;
                string OutputString = "";
                // Shares DOCCAP_MAX_SEQUENCE_NUM with DocumentCaptureMaxFileNumber. This int form
                // gets an OverflowException from Int32.Parse for device values above int.MaxValue,
                // which the uint form can return.
                hResult = RetrieveAttribute((int)CaptureAttributeID.DOCCAP_MAX_SEQUENCE_NUM, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_MAX_FILE_NUMBER;
                }
                // An empty reply reads as 0 rather than throwing.
                if (OutputString.Length > 0)
                {
                    MaxFileNumberData = Int32.Parse(OutputString);
                }
                else
                {
                    MaxFileNumberData = 0;
                }

                return MaxFileNumberData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    int hResult = 0;
                    // Zero is accepted here but rejected by DocumentCaptureMaxFileNumber. A
                    // negative value throws a plain Exception, which the catch reports as the
                    // set-max failure code.
                    if (value < 0)
                    { throw new Exception("Max file number value can not be negative."); }
                    MaxFileNumberData = value;
                    // Sent as decimal text to the same attribute the uint property writes.
                    StringBuilder sb = new StringBuilder((String)MaxFileNumberData.ToString());
                    hResult = SetPDCAttribute((int)CaptureAttributeID.DOCCAP_MAX_SEQUENCE_NUM,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_MAX_FILE_NUMBER;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_MAX_FILE_NUMBER;
                }
            }

        }

        /// <summary>
        /// Captured document file serial number maximum value
        /// </summary>
        public uint DocumentCaptureMaxFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }


                int hResult = 0;
                string OutputString = "";
                // Same attribute as MaxFileNumber, parsed with UInt32.Parse so the full unsigned
                // range can be returned.
                hResult = RetrieveAttribute((int)CaptureAttributeID.DOCCAP_MAX_SEQUENCE_NUM, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_MAX_FILE_NUMBER;
                }
                if (OutputString.Length > 0)
                {
                    DocumentCaptureMaxFileNumberData = UInt32.Parse(OutputString);
                }
                else
                {
                    DocumentCaptureMaxFileNumberData = 0;
                }

                return DocumentCaptureMaxFileNumberData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }

                int hResult = 0;
                // Throws ArgumentException for 0. There is no try in this setter, so that
                // exception reaches the caller unchanged, while a failed SetPDCAttribute throws
                // DocumentCaptureException.
                TestUintValues(value, 1, UInt32.MaxValue, "DocumentCaptureMaxFileNumber");
                DocumentCaptureMaxFileNumberData = value;
                StringBuilder sb = new StringBuilder((String)DocumentCaptureMaxFileNumberData.ToString());
                hResult = SetPDCAttribute((int)CaptureAttributeID.DOCCAP_MAX_SEQUENCE_NUM,
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_MAX_FILE_NUMBER;
                }

            }

        }
        /// <summary>
        /// Captured document file serial number next value
        /// </summary>
        public int NextFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }


                int hResult = 0;
                string OutputString = "";
                // Shares DOCCAP_NEXT_SEQUENCE_NUM with DocumentCaptureNextFileNumber. This form is
                // limited to int and fails to parse values above int.MaxValue.
                hResult = RetrieveAttribute((int)CaptureAttributeID.DOCCAP_NEXT_SEQUENCE_NUM, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_NEXT_FILE_NUMBER;
                }
                if (OutputString.Length > 0)
                {
                    NextFileNumberData = Int32.Parse(OutputString);
                }
                else
                {
                    NextFileNumberData = 0;
                }


                return NextFileNumberData;


            }
            set
            { if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    int hResult = 0;

                    // A negative value raises the set-next failure code at once. The catch then
                    // reports the same code again, so the caller sees that code either way.
                    if (value < 0)
                    { DocCapResult = DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER; }
                    NextFileNumberData = value;
                    StringBuilder sb = new StringBuilder((String)NextFileNumberData.ToString());
                    hResult = SetPDCAttribute((int)CaptureAttributeID.DOCCAP_NEXT_SEQUENCE_NUM,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER;
                }

            }
        }

        /// <summary>
        /// Captured document file serial number next value
        /// </summary>
        public uint DocumentCaptureNextFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }


                int hResult = 0;
                string OutputString = "";
                // Same attribute as NextFileNumber, read as uint. An empty reply gives 0.
                hResult = RetrieveAttribute((int)CaptureAttributeID.DOCCAP_NEXT_SEQUENCE_NUM,ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_NEXT_FILE_NUMBER;
                }
                if (OutputString.Length > 0)
                {
                    DocumentCaptureNextFileNumberData = UInt32.Parse(OutputString);
                }
                else
                {
                    DocumentCaptureNextFileNumberData = 0;
                }


                return DocumentCaptureNextFileNumberData;


            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }

                int hResult = 0;
                // Rejects 0 with an ArgumentException naming DocumentCaptureNextFileNumber. Any
                // other uint is sent as decimal text.
                TestUintValues(value, 1, UInt32.MaxValue, "DocumentCaptureNextFileNumber");
                DocumentCaptureNextFileNumberData = value;
                StringBuilder sb = new StringBuilder((String)DocumentCaptureNextFileNumberData.ToString());
                hResult = SetPDCAttribute((int)CaptureAttributeID.DOCCAP_NEXT_SEQUENCE_NUM, 
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_NEXT_FILE_NUMBER;
                }

            }
        }

        /// <summary>
        /// Property to Enable Location tagging information to the image file header
        /// </summary>
        public bool EnableLocation
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }

                int hResult = 0;
                string OutputString = "";
                // ALLOW_LOCATION_TAGGING is exchanged as text. The getter interprets the text
                // itself below.
                hResult = RetrieveAttribute((int)CaptureAttributeID.ALLOW_LOCATION_TAGGING, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_LOCATION;
                }
                // Compared case-insensitively with "true" after ToLower. Any other text, including
                // an empty reply, reads as false.
                string tempvalue = OutputString.ToLower();
                bool ret;
                if (tempvalue == "true")
                {
                    ret = true;
                }
                else
                {
                    ret = false;
                }
                return ret;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                int hResult = 0;
                // bool.ToString gives "True" or "False". That capitalized text is what is sent as
                // the attribute.
                string tempvalue = value.ToString();
                StringBuilder sb = new StringBuilder((String)tempvalue);
                hResult = SetPDCAttribute((int)CaptureAttributeID.ALLOW_LOCATION_TAGGING, 
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_LOCATION;
                }

            }
        }

        /// <summary>
        /// Enable ViewFinder display to reveal camera preview window.
        /// </summary>
        public bool ViewFinderEnable
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Camera-only. On an area-imager client the unsupported code throws before the
                // attribute is read.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int hResult = 0;
                string OutputString = "";
                // VIEWFINDER_ENABLE uses the same "true"/"false" text handling as EnableLocation.
                hResult = RetrieveAttribute((int)CaptureAttributeID.VIEWFINDER_ENABLE, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_VIEWFINDER;
                }
                string tempvalue = OutputString.ToLower();
                bool ret;
                if (tempvalue == "true")
                {
                    ret = true;
                }
                else
                {
                    ret = false;
                }
                return ret;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                int hResult = 0;
                // Writes "True" or "False", just as EnableLocation does.
                string tempvalue = value.ToString();
                StringBuilder sb = new StringBuilder((String)tempvalue);
                hResult = SetPDCAttribute((int)CaptureAttributeID.VIEWFINDER_ENABLE,
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_VIEWFINDER;
                }

            }
        }

        /// <summary>
        /// Generate the second part of the file name for the captured snapshot image
        /// </summary>
        public string SnapShotFileNameTemplate
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Camera-only. The getter throws the unsupported code before reading
                // SNAPSHOT_FILE_NAME_SPEC.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                int hResult = 0;
                string OutputString = "";
                // The native text is cached and returned without trimming.
                hResult = RetrieveAttribute((int)CaptureAttributeID.SNAPSHOT_FILE_NAME_SPEC, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_SNAPSHOT_FILE_NAME;
                }
                _SnapShotFileNameTemplate = OutputString;
                return _SnapShotFileNameTemplate;
            }
            set
            {
                try
                {
                    // Here the guard sits inside the try. A disposed, unopened or non-camera
                    // client therefore throws the set-snapshot-name DocumentCaptureException
                    // instead of NullReferenceException or the unsupported code.
                    if ((ImageOpenSuccess == false) || (CalledDispose == true))
                    {
                        throw new NullReferenceException();
                    }
                    if (!CameraSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                    int hResult = 0;
                    // Only surrounding whitespace is trimmed. A null value is reported as the
                    // set-snapshot-name failure through the catch.
                    string tempvalue = value.Trim();
                    _SnapShotFileNameTemplate = tempvalue;
                    StringBuilder sb = new StringBuilder((String)_SnapShotFileNameTemplate);
                    hResult = SetPDCAttribute((int)CaptureAttributeID.SNAPSHOT_FILE_NAME_SPEC,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_SNAPSHOT_FILE_NAME;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_SNAPSHOT_FILE_NAME;
                }
            }


        }
        /// <summary>
        /// Captured snapshot file serial number maximum value
        /// </summary>
        public uint SnapShotMaxFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int hResult = 0;
                string OutputString = "";
                // SNAPSHOT_MAX_SEQUENCE_NUM is read as text and parsed as uint below.
                hResult = RetrieveAttribute((int)CaptureAttributeID.SNAPSHOT_MAX_SEQUENCE_NUM, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_SNAP_MAX_FILE_NUMBER;
                }
                if (OutputString.Length > 0)
                {
                    // UInt32.Parse throws for non-numeric or negative text. An empty reply reads
                    // as 0.
                    SnapShotMaxFileNumberData = UInt32.Parse(OutputString);
                }
                else
                {
                    SnapShotMaxFileNumberData = 0;
                }

            
                return SnapShotMaxFileNumberData;
            }
            set
            {
                try
                {
                    // Guard inside the try, as in SnapShotFileNameTemplate. Guard, camera and
                    // range failures are all reported as the set-snapshot-max code.
                    if ((ImageOpenSuccess == false) || (CalledDispose == true))
                    {
                        throw new NullReferenceException();
                    }
                    if (!CameraSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                    // Rejects 0. The empty property name only affects the ArgumentException text,
                    // and the catch replaces that exception anyway.
                    TestUintValues(value,1,UInt32.MaxValue,"");
                    int hResult = 0;
                    SnapShotMaxFileNumberData = value;
                    StringBuilder sb = new StringBuilder((String)SnapShotMaxFileNumberData.ToString());
                    hResult = SetPDCAttribute((int)CaptureAttributeID.SNAPSHOT_MAX_SEQUENCE_NUM,
                        sb);
                    if (hResult != 0)
                    {
                        DocCapResult = DOCCAP_COM_FAIL_SET_SNAP_MAX_FILE_NUMBER;
                    }
                }
                catch (Exception e)
                {
                    string msg = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_SNAP_MAX_FILE_NUMBER;
                }
            }
        }

        /// <summary>
        /// Captured snapshot file serial number next value
        /// </summary>
        public uint SnapShotNextFileNumber
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
               
                int hResult = 0;
                string OutputString = "";
                // SNAPSHOT_NEXT_SEQUENCE_NUM, read as uint. An empty reply gives 0.
                hResult = RetrieveAttribute((int)CaptureAttributeID.SNAPSHOT_NEXT_SEQUENCE_NUM, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_SNAP_NEXT_FILE_NUMBER;
                }
                if (OutputString.Length > 0)
                {
                    SnapShotNextFileNumberData = UInt32.Parse(OutputString);
                }
                else
                {
                    SnapShotNextFileNumberData = 0;
                }


                return SnapShotNextFileNumberData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Outside any try, so a value of 0 surfaces as an ArgumentException naming
                // SnapshotNextFileNumber.
                TestUintValues(value, 1, UInt32.MaxValue, "SnapshotNextFileNumber");
                int hResult = 0;
                SnapShotNextFileNumberData = value;
                StringBuilder sb = new StringBuilder((String)SnapShotNextFileNumberData.ToString());
                hResult = SetPDCAttribute((int)CaptureAttributeID.SNAPSHOT_NEXT_SEQUENCE_NUM, 
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_SNAP_NEXT_FILE_NUMBER;
                }
            }
        }

        /// <summary>
        /// Property to control Snapshot notification events, SnapshotNotificationType.ReadImage or SnapshotNotificationType.StoredInFiles
        /// </summary>
        private SnapshotNotificationType SnapShotNotification
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Private, and only written from DocCapInit on camera clients. The camera check
                // mirrors the public snapshot members.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int hResult = 0;
                string OutputString = "";
                hResult = RetrieveAttribute((int)CaptureAttributeID.SNAPSHOT_NOTIFICATION, ref OutputString);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_NOTIFICATION;
                }

                // Int32.Parse of the reply. An empty reply throws FormatException, which is not
                // caught here.
                SnapshotNotificationData = (SnapshotNotificationType)Int32.Parse(OutputString);
                
                return SnapshotNotificationData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Only 0 (ReadImage) and 1 (StoredInFiles) pass. DocCapInit writes StoredInFiles
                // for camera clients.
                TestValues((int)value, 0,1,"SnapshotNotification");
                int hResult = 0;
                int t = (int)value;
                // The enum's numeric value is sent, not its name. StoredInFiles goes out as "1".
                StringBuilder sb = new StringBuilder((String)t.ToString());
                hResult = SetPDCAttribute((int)CaptureAttributeID.SNAPSHOT_NOTIFICATION, 
                    sb);
                if (hResult != 0)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_NOTIFICATION;
                }
            }
        }


        /// <summary>
        /// Property to control Document Capture. 
        /// Disable Document Capture disables decoding
        /// Enabling document capture with decode disables the WAND and scanner devices but allow other system barcode decoder 
        /// to decode.
        /// Enable document capture without decode enables document capture but allows WAND and scanner devices to decode
        /// EnableDocumentCaptureValue.Disable
        /// EnableDocumentCaptureValue.EnableWithDecodes
        /// EnableDocumentCaptureValue.EnableWithoutDecodes
        /// </summary>
        public EnableDocumentCaptureValue EnableDocumentCapture
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // The query is a two-byte command. The setter sends the same two bytes followed by
                // the value.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                // The same two prefix bytes identify this setting in both directions.
                rgbCommandBuff[0] = 0x77;
                rgbCommandBuff[1] = 0x40;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                // On success, the reply is copied into retBuffer and its length into
                // retBufferSize. A failed call throws below.
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    // The value is read from byte 2 only when the reply is longer than the two
                    // bytes sent. A shorter successful reply returns the cached value from the
                    // previous read, which is Disable on first use.
                    if (retBufferSize > (sizeToSend + 0))
                    {
                        EnableDocumentCaptureData=(EnableDocumentCaptureValue)retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_ENABLE_DOCCAP;
                }
                // DocCapInit reads this value once to fill PrePDCSetting before possibly enabling
                // capture.
                return EnableDocumentCaptureData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                   throw new NullReferenceException();
                }
                try
                {
                    // Values 0–2 pass. Anything else throws ArgumentException, which the catch
                    // converts into the set-enable failure code.
                    if (TestValues((int)value, 0, 2, "EnableDocumentCapture"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x77;
                        rgbCommandBuff[1] = 0x40;
                        // The enum value becomes the third command byte after the same prefix the
                        // getter uses.
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_ENABLE_DOCCAP;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    // Also catches the DocumentCaptureException thrown by a failed SetConfigInfo
                    // and re-reports it with the same code.
                    DocCapResult = DOCCAP_COM_FAIL_SET_ENABLE_DOCCAP;
                }
            }
        }
        /// <summary>
        /// Property to control Focus check. 
        /// FocusCheckValue.Disable
        /// FocusCheckValue.Medium
        /// FocusCheckValue.High
        /// </summary>
        public FocusCheckValue FocusCheck
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // Same two-byte query and three-byte set layout as EnableDocumentCapture, with its
                // own second prefix byte. The reply value is read from byte 2.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                rgbCommandBuff[0] = 0x77;
                rgbCommandBuff[1] = 0x44;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeToSend + 0))
                    {
                        FocusCheckData = (FocusCheckValue)retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FOCUS_CHECK;
                }
                return FocusCheckData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // Only Disable, Medium and High (0–2) pass. Other values are reported as the
                    // set-focus-check failure code.
                    if (TestValues((int)value, 0, 2, "FocusCheck"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x77;
                        rgbCommandBuff[1] = 0x44;
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        // A false return throws inside the try. The catch reports it again with
                        // the same code.
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_FOCUS_CHECK;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_FOCUS_CHECK;
                }
            }
        }
        /// <summary>
        /// Property to set Image Area Capture ratio.
        /// Allowed values between 0 and 100.
        /// </summary>
        public int ImageAreaCaptureRatio
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // Same query layout as the settings above. The ratio comes back as a single byte.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                rgbCommandBuff[0] = 0x77;
                rgbCommandBuff[1] = 0x48;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeToSend + 0))
                    {
                        // The reply byte is returned as 0–255 without a range check. The setter
                        // accepts only 0–100.
                        ImageAreaCaptureRatioData=retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_RATIO;
                }
                return ImageAreaCaptureRatioData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // 0–100 inclusive. For example, 101 raises ArgumentException, which the catch
                    // turns into the set-ratio code.
                    if (TestValues(value, 0, 100, "ImageAreaCaptureRatio"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x77;
                        rgbCommandBuff[1] = 0x48;
                        // The byte cast is exact because the value is already limited to 0–100.
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_RATIO;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_RATIO;
                }
            }
        }
        /// <summary>
        /// Property to control perspective correction processing on captured document image.
        /// PerspectiveCorrectionValue.Disable or PerspectiveCorrectionValue.Enable.
        /// </summary>
        public PerspectiveCorrectionValue PerspectiveCorrection
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // Same get/set pattern, with a one-byte enum value at index 2.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                rgbCommandBuff[0] = 0x77;
                rgbCommandBuff[1] = 0x50;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeToSend + 0))
                    {
                        PerspectiveCorrectionData=(PerspectiveCorrectionValue)retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_PC;
                }
                return PerspectiveCorrectionData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // Only Disable (0) or Enable (1) are sent. Any other value becomes the
                    // set-perspective-correction failure.
                    if (TestValues((int)value, 0, 1, "PerspectiveCorrection"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x77;
                        rgbCommandBuff[1] = 0x50;
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_PC;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_PC;
                }
            }
        }

        /// <summary>
        /// Property to set illumination Level on captured document image.
        /// Allowed values between 0 and 100.
        /// </summary>
        public int IlluminationLevel
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // Same two-byte query layout as the settings above.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                // Uses a different first prefix byte from the document-capture settings, with the
                // same get/set layout and a one-byte value.
                rgbCommandBuff[0] = 0x7b;
                rgbCommandBuff[1] = 0x46;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeToSend + 0))
                    {

                        IllumLevel=retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_ILLUM;
                }
                return IllumLevel;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // 0–100 inclusive, sent as one byte.
                    if (TestValues(value, 0, 100, "IlluminationLevel"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x7b;
                        rgbCommandBuff[1] = 0x46;
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_ILLUM;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_ILLUM;
                }
            }
        }

        /// <summary>
        /// Property to set Trigger option. TriggerEnableValue.Disable or TriggerEnableValue.Enable.
        /// </summary>
        public TriggerEnableValue TriggerEnable
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // Read with GetConfigInfo, but the reply byte is mapped below rather than cast
                // directly.
                int sizeToSend = 2;
                byte[] rgbCommandBuff = new byte[sizeToSend];

                rgbCommandBuff[0] = 0x70;
                rgbCommandBuff[1] = 0x41;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                ret = GetConfigInfo(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeToSend + 0))
                    {

                        // The reply is not cast to the enum. Both 1 and 3 map to Enable and every
                        // other value to Disable, so a device value of 3 reads back as Enable even
                        // though the setter only writes 0 or 1.
                        if (retBuffer[2 + 0] == 1 || retBuffer[2 + 0] == 3)
                        {
                            TriggerEnableData=TriggerEnableValue.Enable;
                        }
                        else
                        {
                            TriggerEnableData=TriggerEnableValue.Disable;
                        }
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_TRIGGER_ENABLE;
                }
                return TriggerEnableData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // Disable (0) or Enable (1) only. The raw value becomes the third command
                    // byte.
                    if (TestValues((int)value, 0, 1, "TriggerEnable"))
                    {
                        bool ret;
                        int sizeToSend = 3;
                        byte[] rgbCommandBuff = new byte[sizeToSend];

                        rgbCommandBuff[0] = 0x70;
                        rgbCommandBuff[1] = 0x41;
                        rgbCommandBuff[2] = (byte)value;
                        ret = SetConfigInfo(rgbCommandBuff, sizeToSend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_TRIGGER_ENABLE;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_TRIGGER_ENABLE;
                }
            }
        }

        /// <summary>
        /// Predefined Trigger modes for the image capture device.
        /// TriggerPredefinedModeValue.EdgedMode
        /// TriggerPredefinedModeValue.LevelMode
        /// TriggerPredefinedModeValue.AimMode
        /// </summary>
        public TriggerPredefinedModeValue TriggerPredefinedMode
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                bool ret;
                // This setting is read through StatusReadCommand and written through
                // ControlCommandSettings, not through the GetConfigInfo/SetConfigInfo pair used
                // above.
                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];

                rgbCommandBuff[0] = 0x40;
                rgbCommandBuff[1] = 0x51;

                byte[] retBuffer = new byte[1024];
                Int32 retBufferSize = -1;
                // The reply layout is handled like the config getters: the value sits at byte 2
                // when the reply is longer than two bytes.
                ret = StatusReadCommand(rgbCommandBuff, sizeTosend, retBuffer, ref retBufferSize);
                if (ret)
                {
                    if (retBufferSize > (sizeTosend + 0))
                    {
                        // A plain cast, so a device value outside 0–2 produces an undefined
                        // TriggerPredefinedModeValue.
                        TriggerPredefinedModeData=(TriggerPredefinedModeValue)retBuffer[2 + 0];
                    }
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_TRIGGER_MODE;
                }
                return TriggerPredefinedModeData;
            }
            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                try
                {
                    // EdgedMode, LevelMode or AimMode (0–2). Other values are reported as the
                    // set-trigger-mode code.
                    if (TestValues((int)value, 0, 2, "TriggerPredefinedMode"))
                    {
                        bool ret;
                        int sizeTosend = 3;
                        byte[] rgbCommandBuff = new byte[sizeTosend];

                        rgbCommandBuff[0] = 0x40;
                        rgbCommandBuff[1] = 0x51;
                        rgbCommandBuff[2] = (byte)value;
                        // The write goes through ControlCommandSettings, matching the status-read
                        // path of the getter.
                        ret = ControlCommandSettings(rgbCommandBuff, sizeTosend);
                        if (!ret)
                        {
                            DocCapResult = DOCCAP_COM_FAIL_SET_TRIGGER_MODE;
                        }
                    }
                }
                catch (Exception e)
                {
                    string s = e.Message;
                    DocCapResult = DOCCAP_COM_FAIL_SET_TRIGGER_MODE;
                }
            }
        }

        /// <summary>
        /// Contrast enhancement processing to improve the dark parts of the image.
        /// </summary>
        /// <remarks>
        /// ContrastEnhancementValue.Disable
        /// ContrastEnhancementValue.MinimumRange
        /// ContrastEnhancementValue.MediumRange
        /// ContrastEnhancementValue.MaximumRange
        /// </remarks>
        public ImageConditioning.ContrastEnhancementValue ContrastEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Document-capture conditioning values are forwarded to MDIImageConditioning,
                // built in DocCapInit from the document command buffer. This property adds only
                // the open/disposed guard.
                return MDIImageConditioning.ContrastEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // No value check is made here before the value is forwarded.
                MDIImageConditioning.ContrastEnhancement = value;
            }

        }

        /// <summary>
        /// Text enhancement processing to make text legible text within the image.
        /// </summary>
        /// <remarks>
        /// TextEnhancementValue.Disable
        /// TextEnhancementValue.Enable
        /// </remarks>
        public ImageConditioning.TextEnhancementValue TextEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Forwarded to the same document conditioning object. Text enhancement has the
                // Disable and Enable values listed above.
                return MDIImageConditioning.TextEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                MDIImageConditioning.TextEnhancement = value;
            }
        }
        /// <summary>
        /// Image rotation.
        /// </summary>
        /// <remarks>
        /// ImageRotationValue.No
        /// ImageRotationValue.Right_90
        /// ImageRotationValue.Left_90
        /// ImageRotationValue.UpsideDown_180
        /// </remarks>
        public ImageConditioning.ImageRotationValue ImageRotation
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // The rotation value is read from the document conditioning object, not from the
                // device directly here.
                return MDIImageConditioning.ImageRotation;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                MDIImageConditioning.ImageRotation = value;
            }
        }
        /// <summary>
        /// Noise reduction.
        /// </summary>
        public int NoiseReduction
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.NoiseReduction;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // The int is forwarded without any range check in this property.
                MDIImageConditioning.NoiseReduction = value;
            }
        }
        /// <summary>
        /// Image compensation for irregular lighting.
        /// </summary>
        /// <remarks>
        /// ImageLightingCorrectionValue.Off
        /// ImageLightingCorrectionValue.Low
        /// ImageLightingCorrectionValue.Medium
        /// ImageLightingCorrectionValue.High
        /// </remarks>
        public ImageConditioning.ImageLightingCorrectionValue ImageLightingCorrection
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Forwarded to MDIImageConditioning after the guard.
                return MDIImageConditioning.ImageLightingCorrection;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                MDIImageConditioning.ImageLightingCorrection = value;
            }
        }
        /// <summary>
        /// Brightness adjustment. 
        /// </summary>
        public int Brightness
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.Brightness;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Brightness is passed straight through as an int, with no range check here.
                MDIImageConditioning.Brightness = value;
            }
        }
        /// <summary>
        /// Color or gray scale mode selection.
        /// </summary>
        /// <remarks>
        /// ColorModeValue.FullColor
        /// ColorModeValue.Grayscale
        /// ColorModeValue.MonochromePhotometric
        /// </remarks>
        public ImageConditioning.ColorModeValue ColorMode
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.ColorMode;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // The color mode enum is forwarded to the document conditioning object.
                MDIImageConditioning.ColorMode = value;
            }
        }
        /// <summary>
        /// Index value of the brightness threshold. 
        /// </summary>
        public ImageConditioning.ColorModeBrightnessThresholdValue ColorModeBrightnessThreshold
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.ColorModeBrightnessThreshold;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // The threshold enum is forwarded to the document conditioning object.
                MDIImageConditioning.ColorModeBrightnessThreshold = value;
            }
        }
        /// <summary>
        /// Compression type of image data in JPEG format.
        /// </summary>
        /// <remarks>
        /// OutputCompressionValue.Baseline
        /// OutputCompressionValue.Progressive
        /// OutputCompressionValue.None
        /// </remarks>
        public ImageConditioning.OutputCompressionValue OutputCompression
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.OutputCompression;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Compression type is forwarded to MDIImageConditioning.
                MDIImageConditioning.OutputCompression = value;
            }
        }
        /// <summary>
        /// Output compression quality in JPEG format.
        /// </summary>
        public int OutputCompressionQuality
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                return MDIImageConditioning.OutputCompressionQuality;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Quality is forwarded as an int with no range check in this property.
                MDIImageConditioning.OutputCompressionQuality = value;
            }
        }


        /// <summary>
        /// Contrast enhancement processing to improve the dark parts of the video preview image.
        /// </summary>
        /// <remarks>
        /// ContrastEnhancementValue.Disable
        /// ContrastEnhancementValue.MinimumRange
        /// ContrastEnhancementValue.MediumRange
        /// ContrastEnhancementValue.MaximumRange
        /// </remarks>
        public ImageConditioning.ContrastEnhancementValue VideoContrastEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                     throw new NullReferenceException();
                 }
                // The camera check comes before the access because VideoImageConditioning exists
                // only on camera clients. The throwing assignment keeps this getter from
                // dereferencing null on an area imager.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Read from the video conditioning object created with response ID 0x6A and
                // command byte 0xc0.
                return VideoImageConditioning.ContrastEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Reached only on camera clients, after the guard and the throwing unsupported
                // check.
                VideoImageConditioning.ContrastEnhancement = value;
            }

        }
        /// <summary>
        /// Text enhancement processing to make text legible text within the video preview image.
        /// </summary>
        /// <remarks>
        /// TextEnhancementValue.Disable
        /// TextEnhancementValue.Enable
        /// </remarks>
        public ImageConditioning.TextEnhancementValue VideoTextEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // Same camera-first ordering as the other Video* members, for the same null-field
                // reason.
                if (!CameraSupported)
                {
                   DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                return VideoImageConditioning.TextEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.TextEnhancement = value;
            }
        }
        /// <summary>
        /// Subsampling to optimize performance.
        /// </summary>
        /// <remarks>
        /// SubsamplingValue.None
        /// SubsamplingValue.XY_1_2
        /// SubsamplingValue.XY_1_4
        /// </remarks>
        public ImageConditioning.SubsamplingValue VideoSubsampling
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Subsampling exists only for the video and snapshot objects. The document
                // conditioning properties do not expose it.
                return VideoImageConditioning.Subsampling;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Forwarded to the video conditioning object on camera clients only.
                VideoImageConditioning.Subsampling = value;
            }
        }

        /// <summary>
        /// Noise reduction in video preview image.
        /// </summary>
        public int VideoNoiseReduction
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Read from the video conditioning object after the camera check.
                return VideoImageConditioning.NoiseReduction;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.NoiseReduction = value;
            }
        }
        /// <summary>
        /// Video image compensation for irregular lighting.
        /// </summary>
        /// <remarks>
        /// ImageLightingCorrectionValue.Off
        /// ImageLightingCorrectionValue.Low
        /// ImageLightingCorrectionValue.Medium
        /// ImageLightingCorrectionValue.High
        /// </remarks>
        public ImageConditioning.ImageLightingCorrectionValue VideoImageLightingCorrection
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video lighting correction, forwarded after the guard and camera check.
                return VideoImageConditioning.ImageLightingCorrection;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.ImageLightingCorrection = value;
            }
        }

        /// <summary>
        /// Color or grayscale mode selection of video preview image.
        /// </summary>
        /// <remarks>
        /// ColorModeValue.FullColor
        /// ColorModeValue.Grayscale
        /// ColorModeValue.MonochromePhotometric
        /// </remarks>
        public ImageConditioning.ColorModeValue VideoColorMode
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video color mode is read from VideoImageConditioning.
                return VideoImageConditioning.ColorMode;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.ColorMode = value;
            }
        }
        /// <summary>
        /// Index value of the brightness threshold for video preview image.
        /// </summary>
        public ImageConditioning.ColorModeBrightnessThresholdValue VideoColorModeBrightnessThreshold
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video threshold is read from VideoImageConditioning.
                return VideoImageConditioning.ColorModeBrightnessThreshold;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.ColorModeBrightnessThreshold = value;

            }
        }
        /// <summary>
        /// Compression type of video preview image data in JPEG format.
        /// </summary>
        /// <remarks>
        /// OutputCompressionValue.Baseline
        /// OutputCompressionValue.Progressive
        /// OutputCompressionValue.None
        /// </remarks>
        public ImageConditioning.OutputCompressionValue VideoOutputCompression
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video compression type is read from VideoImageConditioning.
                return VideoImageConditioning.OutputCompression;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.OutputCompression = value;
            }
        }
        /// <summary>
        /// Output compression quality of video preview image in JPEG format.
        /// </summary>
        public int VideoOutputCompressionQuality
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video compression quality is read from VideoImageConditioning.
                return VideoImageConditioning.OutputCompressionQuality;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.OutputCompressionQuality = value;
            }
        }
        /// <summary>
        /// Brightness adjustment for video preview image.
        /// </summary>
        public int VideoBrightness
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Video brightness is read from VideoImageConditioning.
                return VideoImageConditioning.Brightness;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                VideoImageConditioning.Brightness = value;
            }
        }


        /// <summary>
        /// Contrast enhancement processing to improve the dark parts of the snapshot image.
        /// </summary>
        /// <remarks>
        /// ContrastEnhancementValue.Disable
        /// ContrastEnhancementValue.MinimumRange
        /// ContrastEnhancementValue.MediumRange
        /// ContrastEnhancementValue.MaximumRange
        /// </remarks>
        public ImageConditioning.ContrastEnhancementValue SnapShotContrastEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // SnapShotImageConditioning exists only on camera clients. As with the video
                // properties, the throwing unsupported check keeps the access below from hitting a
                // null field.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }

                // Read from the snapshot object, whose command buffer differs from the video one
                // only in byte 1.
                return SnapShotImageConditioning.ContrastEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Forwarded to the snapshot conditioning object on camera clients only.
                SnapShotImageConditioning.ContrastEnhancement = value;
            }

        }
        /// <summary>
        /// Text enhancement processing to make text legible text within the snapshot image.
        /// </summary>
        /// <remarks>
        /// TextEnhancementValue.Disable
        /// TextEnhancementValue.Enable
        /// </remarks>
        public ImageConditioning.TextEnhancementValue SnapShotTextEnhancement
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }

                return SnapShotImageConditioning.TextEnhancement;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.TextEnhancement = value;
            }
        }
        /// <summary>
        /// Subsampling to optimize performance.
        /// </summary>
        /// <remarks>
        /// SubsamplingValue.None
        /// SubsamplingValue.XY_1_2
        /// SubsamplingValue.XY_1_4
        /// </remarks>
        public ImageConditioning.SubsamplingValue SnapShotSubsampling
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                } 
                // Snapshot subsampling, read after the camera check.
                return SnapShotImageConditioning.Subsampling;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.Subsampling = value;
            }
        }

        /// <summary>
        /// Noise reduction in snapshot image.
        /// </summary>
        public int SnapShotNoiseReduction
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot noise reduction, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.NoiseReduction;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.NoiseReduction = value;
            }
        }
        /// <summary>
        /// Snapshot image compensation for irregular lighting.
        /// </summary>
        /// <remarks>
        /// ImageLightingCorrectionValue.Off
        /// ImageLightingCorrectionValue.Low
        /// ImageLightingCorrectionValue.Medium
        /// ImageLightingCorrectionValue.High
        /// </remarks>
        public ImageConditioning.ImageLightingCorrectionValue SnapShotImageLightingCorrection
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot lighting correction, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.ImageLightingCorrection;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.ImageLightingCorrection = value;
            }
        }

        /// <summary>
        /// Color or gray scale mode selection of snapshot image.
        /// </summary>
        /// <remarks>
        /// ColorModeValue.FullColor
        /// ColorModeValue.Grayscale
        /// ColorModeValue.MonochromePhotometric
        /// </remarks>
        public ImageConditioning.ColorModeValue SnapShotColorMode
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot color mode, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.ColorMode;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.ColorMode = value;
            }
        }
        /// <summary>
        /// Index value of the brightness threshold for snapshort image. 
        /// </summary>
        public ImageConditioning.ColorModeBrightnessThresholdValue SnapShotColorModeBrightnessThreshold
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot threshold, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.ColorModeBrightnessThreshold;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.ColorModeBrightnessThreshold = value;

            }
        }
        /// <summary>
        /// Compression type of snapshot image data in JPEG format.
        /// </summary>
        /// <remarks>
        /// OutputCompressionValue.Baseline
        /// OutputCompressionValue.Progressive
        /// OutputCompressionValue.None
        /// </remarks>
        public ImageConditioning.OutputCompressionValue SnapShotOutputCompression
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot compression type, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.OutputCompression;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.OutputCompression = value;
            }
        }
        /// <summary>
        /// Output compression quality of snapshot image in JPEG format.
        /// </summary>
        public int SnapShotOutputCompressionQuality
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot compression quality, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.OutputCompressionQuality;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.OutputCompressionQuality = value;
            }
        }
        /// <summary>
        /// Brightness adjustment for snapshot image. 
        /// </summary>
        public int SnapShotBrightness
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                // Snapshot brightness, read from SnapShotImageConditioning.
                return SnapShotImageConditioning.Brightness;
            }

            set
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY; 
                }
                SnapShotImageConditioning.Brightness = value;
            }
        }
        /// <summary>
        /// Get the firmware image conditioning version.
        /// </summary>
        public double CurrentImageConditioningVersion
        {
            get
            {
                if ((ImageOpenSuccess == false) || (CalledDispose == true))
                {
                    throw new NullReferenceException();
                }
                // DocCapInit compares this value with 1.0 when an area imager opens, and the
                // firmware exception message quotes it.
                return MDIImageConditioning.CurrentImageConditioningVersion;
            }
        }
        #endregion

        /// <summary>
        /// Reads the focus capability block once, at construction, through a status read. It
        /// decodes the block into the fields every focus member uses. On a failed read only
        /// FocusConfigSupported is cleared, and the other fields keep their previous values.
        /// </summary>
        private void GetFocusConfigValue()
        {
            bool ret;
            int sizeToSend = 2;

            // Two-byte command and a 1024-byte reply buffer. The flash and torch reads use the
            // same layout with a different second byte.
            byte[] rgbCommandBuff = new byte[sizeToSend];
            byte[] retBuffer = new byte[1024];
            Int32 retBufferSize = -1;

            rgbCommandBuff[0] = 0x6C;
            rgbCommandBuff[1] = 0xD0;



            // Goes through ReadStatus, which returns false instead of throwing, so an unsupported
            // device does not break construction.
            ret = ReadStatus(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);

            // The offsets below are read without checking retBufferSize.
            if (ret)
            {
                FocusConfigSupported = true;
                //"Convert bytes to Int16
                byte[] TempBytesFocus = new byte[2];
                // Bytes 4–5 hold the default value with the high byte first. Reversing them on a
                // little-endian host lets BitConverter read it; for example, 0x01, 0x2C gives 300.
                TempBytesFocus[0] = (byte)retBuffer[4];
                TempBytesFocus[1] = (byte)retBuffer[5];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFocus);

                // DefaultFocusValue returns this value without asking the device again.
                DefaultFocusValueData = BitConverter.ToInt16(TempBytesFocus, 0);

                // Byte 7 is a bit set: 0x01 automatic, 0x02 manual, 0x04 set allowed, 0x08 get
                // allowed, 0x10 single focus. For example, 0x1B sets every flag except set
                // allowed.
                int SupportInformation = (int)retBuffer[7];
                if ((SupportInformation & 0x01) != 0)
                {
                    AutomaticControlSupported = true;
                }
                else
                {
                    AutomaticControlSupported = false;
                }
                if ((SupportInformation & 0x02) != 0)
                {
                    ManualControlSupported = true;
                }
                else
                {
                    ManualControlSupported = false;
                }
                if ((SupportInformation & 0x04) != 0)
                {
                    SetConfigSupported = true;
                }
                else
                {
                    SetConfigSupported = false;
                }
                if ((SupportInformation & 0x08) != 0)
                {
                    GetConfigSupported = true;
                }
                else
                {
                    GetConfigSupported = false;
                }
                if ((SupportInformation & 0x10) != 0)
                {
                    SingleFocusSupported = true;
                }
                else
                {
                    SingleFocusSupported = false;
                }

                //"Convert bytes to Int16
                byte[] TempBytesFocusIncrement = new byte[2];
                // The increment sits in bytes 8–9, with the high byte first like the default
                // value.
                TempBytesFocusIncrement[0] = (byte)retBuffer[8];
                TempBytesFocusIncrement[1] = (byte)retBuffer[9];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFocusIncrement);
                FocusIncrementData = BitConverter.ToInt16(TempBytesFocusIncrement, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMinimumFocusValueAllowed = new byte[2];
                // Bytes 10–11 give the lowest manual focus value. ManualFocusSetting's setter
                // rejects anything below it.
                TempBytesMinimumFocusValueAllowed[0] = (byte)retBuffer[10];
                TempBytesMinimumFocusValueAllowed[1] = (byte)retBuffer[11];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMinimumFocusValueAllowed);

                MinimumManualFocusValueAllowed = BitConverter.ToInt16(TempBytesMinimumFocusValueAllowed, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMaximumFocusValueAllowed = new byte[2];
                // Bytes 12–13 give the highest manual focus value, the upper bound for
                // ManualFocusSetting.
                TempBytesMaximumFocusValueAllowed[0] = (byte)retBuffer[12];
                TempBytesMaximumFocusValueAllowed[1] = (byte)retBuffer[13];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMaximumFocusValueAllowed);
                MaximumManualFocusValueAllowed = BitConverter.ToInt16(TempBytesMaximumFocusValueAllowed, 0);
            }
            else
            {
                // Every focus member then throws the unsupported code before touching the device.
                FocusConfigSupported = false;
            }

        }

        /// <summary>
        /// Method to Get Default Focus Value.
        /// </summary>
        /// <returns>Default Focus Value</returns>
        public Int16 DefaultFocusValue
        {
            get
            {
                // Throws the unsupported code when the capability read failed. Otherwise it
                // returns the value decoded at construction, without a new device query.
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return DefaultFocusValueData;
            }
        }
        /// <summary>
        /// Get the Focus Increment Value.
        /// </summary>
        public Int16 FocusIncrementValue
        {
            // Returns the increment from the capability block, with the same support check.
            get
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return FocusIncrementData;
            }
        }
        /// <summary>
        /// Get Minimum Focus Value Allowed.
        /// </summary>
        public Int16 MinimumFocusValue
        {
            // Returns the lower bound used by ManualFocusSetting's setter.
            get
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return MinimumManualFocusValueAllowed;
            }
        }
        /// <summary>
        /// Get Maximum Focus Value Allowed.
        /// </summary>
        public Int16 MaximumFocusValue
        {
            // Returns the upper bound used by ManualFocusSetting's setter.
            get
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return MaximumManualFocusValueAllowed;
            }
        }
        /// <summary>
        /// Enumerator for Focus Method.
        /// ManualFocus = 0
        /// AutomaticContinuousFocus = 1
        /// AutomaticSingleFocus = 2
        /// </summary>
        public enum FocusMethodType
        {
            /// <summary>
            /// The values are sent as the third command byte. The FocusMethod setter checks each
            /// against its own capability bit, so they must stay 0–2.
            /// </summary>
            ManualFocus = 0,
            AutomaticContinuousFocus = 1,
            AutomaticSingleFocus = 2
        }
        /// <summary>
        /// Method to Get & Set Focus Method.
        /// </summary>
        public FocusMethodType FocusMethod
        {
            get
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Requires at least one of the three focus modes to be reported. The current mode
                // is then read through GetConfigInfo.
                if (!(AutomaticControlSupported | ManualControlSupported | SingleFocusSupported))
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetFocusBuffer = new byte[1024];
                Int32 GetFocusBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x65;
                // ReadConfigInfo writes the size only on success. The getter does not use the size
                // and reads byte 2 directly.
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetFocusBuffer, ref GetFocusBufferSize);

                if (ret)
                {
                    // A plain cast, so a device value outside 0–2 yields an undefined
                    // FocusMethodType.
                    FocusMethodData =(FocusMethodType) TempGetFocusBuffer[2 + 0];
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FOCUS_METHOD;
                }
                return FocusMethodData;
            }
            set
            {
                // Unlike the getter, the setter also requires the camera source.
                if (!CameraSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                int Temp = (int)value;
                // Each mode needs its own capability bit: 0 manual, 1 automatic continuous, 2
                // automatic single. TestValues then rejects values outside 0–2; for example, 3
                // skips all three checks and throws ArgumentException.
                if (Temp == 0)
                {
                    if (!ManualControlSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }
                if (Temp == 1)
                {

                    if (!AutomaticControlSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }
                if (Temp == 2)
                {
                    if (!SingleFocusSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }

                // Runs after the capability checks, so an unsupported but in-range mode throws the
                // unsupported code before this.
                TestValues((int)value, 0, 2, "FocusMethod");

                int sizeToSend = 3;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x65;
                rgbCommandBuff[2] = ((byte)(int)value);
                // Sends the same two command bytes the getter used, followed by the mode.
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_FOCUS_METHOD;
                }
            }
        }
        /// <summary>
        /// Method to Provide Focus Check.
        /// </summary>
        /// <returns></returns>
        public bool isFocusConfigSupported
        {
            get
            {
                // The is* properties return flags decoded at construction, without a guard or
                // native call, so they stay readable after Dispose.
                return FocusConfigSupported;
            }
         }
        /// <summary>
        /// Manual Focus Check.
        /// </summary>
        public bool isManualFocusSupported
        {
            get
            {
                // True when bit 0x02 of the focus capability byte was set.
                return ManualControlSupported;
            }
        }
        /// <summary>
        /// Provides Automatic Continuous Focus Check.
        /// </summary>
        public bool isAutomaticContinuousFocusSupported
        {
            get
            {
                return AutomaticControlSupported;
            }
        }
        /// <summary>
        /// Provides Automatic Single Focus Check.
        /// </summary>
        public bool isAutomaticSingleFocusSupported
        {
            get
            {
                return SingleFocusSupported;
            }
        }
        /// <summary>
        /// Enumerator for focus control type.
        /// SingleFocus = 0
        /// </summary>
        public enum FocusControlType
        {
            /// <summary>
            /// The only defined value is 0. FocusControl's range check accepts 0–0.
            /// </summary>
            SingleFocus = 0,
        }
        /// <summary>
        /// Method to Set Focus control type.
        /// </summary>

        public void FocusControl(FocusControlType Focus)
        {
            // Needs both the focus block and the single-focus bit (0x10), and each check throws on
            // failure.
            if (!FocusConfigSupported)
            {
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }

            if (!SingleFocusSupported)
            {
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }
            // Only SingleFocus (0) passes. Any other cast value throws ArgumentException.
            TestValues((int)Focus, 0, 0, "FocusControl");

            int sizeToSend = 3;
            byte[] rgbCommandBuff = new byte[sizeToSend];
            bool ret;

            rgbCommandBuff[0] = 0x7B;
            rgbCommandBuff[1] = 0x65;
            rgbCommandBuff[2] = ((byte)(int)Focus);

            // Shares its first two bytes with FocusMethod's command but goes through
            // WriteStatusCommand (ControlCommandSettings) rather than WriteConfigInfo.
            ret = WriteStatusCommand(rgbCommandBuff, sizeToSend);
            if (!ret)
            {
                DocCapResult = DOCCAP_COM_FAIL_SET_FOCUS_CONTROL;
            }
        }

        /// <summary>
        /// Method to Get & Set Manual Focus Setting.
        /// </summary>
        public Int16 ManualFocusSetting
        {
            get
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Requires the get-allowed bit (0x08) from the capability block.
                if (!GetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetFlashBuffer = new byte[1024];
                Int32 GetFlashBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x95;
                // The current setting comes back in bytes 2–3 of the reply.
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetFlashBuffer, ref GetFlashBufferSize);

                if (ret)
                {
                    byte[] TempBytesFocusIncrement = new byte[2];
                    // Bytes 2–3, high byte first, reversed on little-endian hosts before
                    // conversion.
                    TempBytesFocusIncrement[0] = (byte)TempGetFlashBuffer[2];
                    TempBytesFocusIncrement[1] = (byte)TempGetFlashBuffer[3];
                    if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFocusIncrement);

                    ManualFocusSettingData = BitConverter.ToInt16(TempBytesFocusIncrement, 0);

                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FOCUS_SETTING;
                }
                return ManualFocusSettingData ;
            }
            set
            {
                if (!FocusConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                if (!SetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // The bounds come from GetFocusConfigValue. For example, with minimum 0 and
                // maximum 1000, a value of 1200 throws ArgumentException and nothing is sent.
                TestInt16tValues((Int16)value, MinimumManualFocusValueAllowed, MaximumManualFocusValueAllowed, "FocusSetting");

                int sizeToSend = 4;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;
                // Convert Int16 to bytes
                byte[] FlashValue;
                // GetBytes yields the host's little-endian order, so the two bytes are reversed to
                // send the high byte first; 300 goes out as 0x01, 0x2C.
                FlashValue = BitConverter.GetBytes(value);
                if (BitConverter.IsLittleEndian) Array.Reverse(FlashValue);

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x95;
                rgbCommandBuff[2] = FlashValue[0];
                rgbCommandBuff[3] = FlashValue[1];
                // A four-byte config write: the two prefix bytes followed by the Int16.
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_FOCUS_SETTING;
                }
            }
        }

        /// <summary>
        /// Same block layout as the focus read, with its own second command byte and without a
        /// single-focus bit. Bits 0x01–0x08 of byte 7 map to automatic, manual, set-allowed and
        /// get-allowed.
        /// </summary>
        private void GetFlashConfigValue()
        {
            bool ret;
            int sizeToSend = 2;

            byte[] rgbCommandBuff = new byte[sizeToSend];
           
            byte[] retBuffer = new byte[1024];
            Int32 retBufferSize = -1;

            rgbCommandBuff[0] = 0x6C;
            rgbCommandBuff[1] = 0xD1;



            // As with focus, a failed read only clears FlashConfigSupported and does not throw.
            ret = ReadStatus(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);

            if (ret)
            {
                FlashConfigSupported = true;
                //"Convert bytes to Int16
                byte[] TempBytesFlash = new byte[2];
                TempBytesFlash[0] = (byte)retBuffer[4];
                TempBytesFlash[1] = (byte)retBuffer[5];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFlash);

                FlashDefaultValueData =  BitConverter.ToInt16(TempBytesFlash, 0);

                // Only bits 0x01 to 0x08 are examined. Any higher bits in this byte are ignored.
                int SupportInformation = (int)retBuffer[7];
                if ((SupportInformation & 0x01) != 0)
                {
                    FlashAutomaticSupported = true;
                }
                else
                {
                    FlashAutomaticSupported = false;
                }
                if ((SupportInformation & 0x02) != 0)
                {
                    FlashManualSupported = true;
                }
                else
                {
                    FlashManualSupported = false;
                }
                if ((SupportInformation & 0x04) != 0)
                {
                    FlashSetConfigSupported = true;
                }
                else
                {
                    FlashSetConfigSupported = false;
                }
                if ((SupportInformation & 0x08) != 0)
                {
                    FlashGetConfigSupported = true;
                }
                else
                {
                    FlashGetConfigSupported = false;
                }

                //"Convert bytes to Int16
                byte[] TempBytesFlashIncrement = new byte[2];
                // Increment, minimum and maximum follow in bytes 8–13, each high byte first.
                TempBytesFlashIncrement[0] = (byte)retBuffer[8];
                TempBytesFlashIncrement[1] = (byte)retBuffer[9];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFlashIncrement);
                FlashIntensityIncrementData = BitConverter.ToInt16(TempBytesFlashIncrement, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMinimumFlashValueAllowed = new byte[2];
                TempBytesMinimumFlashValueAllowed[0] = (byte)retBuffer[10];
                TempBytesMinimumFlashValueAllowed[1] = (byte)retBuffer[11];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMinimumFlashValueAllowed);

                FlashIntensityMinimumValueAllowed = BitConverter.ToInt16(TempBytesMinimumFlashValueAllowed, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMaximumFlashValueAllowed = new byte[2];
                TempBytesMaximumFlashValueAllowed[0] = (byte)retBuffer[12];
                TempBytesMaximumFlashValueAllowed[1] = (byte)retBuffer[13];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMaximumFlashValueAllowed);
                FlashIntensityMaximumValueAllowed = BitConverter.ToInt16(TempBytesMaximumFlashValueAllowed, 0);
            }
            else
            {
                // The flash getters and setters then throw the unsupported code.
                FlashConfigSupported = false;
            }

        }
        /// <summary>
        /// Get Default Flash Value.
        /// </summary>
        public Int16 DefaultFlashValue
        {
            get
            {
                // Returns the value decoded at construction once support is confirmed.
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return FlashDefaultValueData;
            }
        }
        /// <summary>
        /// Get the Flash Increment Value.
        /// </summary>
        public Int16 FlashIncrementValue
        {
            get
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return FlashIntensityIncrementData;
            }
        }
        /// <summary>
        /// Provides Flash Check.
        /// </summary>
        /// <returns></returns>
        public bool isFlashConfigSupported
        {
            get
            {
                // These flash flags are returned without a guard or native call.
                return FlashConfigSupported;
            }
        }
        /// <summary>
        /// Automatic Flash Check.
        /// </summary>
        public bool isAutomaticFlashSupported
        {
            get
            {
                return FlashAutomaticSupported;
            }
        }
        /// <summary>
        /// Manual Flash Check.
        /// </summary>
        public bool isManualFlashSupported
        {
            get
            {
                return FlashManualSupported;
            }
        }
        /// <summary>
        /// Get Minimum Flash Value Allowed.
        /// </summary>
        public Int16 MinimumFlashValue
        {
            get
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // The lower bound FlashSetting's setter enforces.
                return FlashIntensityMinimumValueAllowed;
            }
        }
        /// <summary>
        /// Get Maximum Flash Value Allowed.
        /// </summary>
        public Int16 MaximumFlashValue
        {
            get
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return FlashIntensityMaximumValueAllowed;
            }
        }
        /// <summary>
        /// Enumerator for Flash Method.
        /// NoFlash = 0
        /// AlwaysFlash = 1
        /// AutomaticallyFlash = 2
        /// </summary>
        public enum FlashMethodType
        {
            /// <summary>
            /// FlashMethod's setter maps 1 to the manual bit and 2 to the automatic bit. 0 needs no
            /// bit.
            /// </summary>
            NoFlash = 0,
            AlwaysFlash = 1,
            AutomaticallyFlash = 2
        }
        /// <summary>
        /// Method to Get & Set Flash Method.
        /// </summary>
        public FlashMethodType FlashMethod
        {
            get
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // At least one of the automatic and manual bits must be set before the method is
                // queried.
                if (!(FlashAutomaticSupported | FlashManualSupported))
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetFlashBuffer = new byte[1024];
                Int32 GetFlashBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x66;
                // Same config read as the focus method, with its own second command byte.
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetFlashBuffer, ref GetFlashBufferSize);

                if (ret)
                {
                    // A plain cast of byte 2, so the value is not range-checked on the way out.
                    FlashMethodData = (FlashMethodType)TempGetFlashBuffer[2 + 0];
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FLASH_METHOD;
                }
                return FlashMethodData;
            }
            set
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
               
                int Temp = (int)value;
                    // Here the range check runs before the capability checks, so an out-of-range
                    // value always throws ArgumentException. NoFlash (0) needs no capability bit.
                    TestValues((int)value, 0, 2, "FlashMethod");
             
                // AlwaysFlash requires the manual bit and AutomaticallyFlash the automatic bit.
                // Each missing bit throws the unsupported code.
                if (Temp == 1)
                {
                    if (!FlashManualSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }
                if (Temp == 2)
                {
                    if (!FlashAutomaticSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }

                int sizeToSend = 3;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x66;
                rgbCommandBuff[2] = ((byte)(int)value);
                // Written through SetConfigInfo with the method as the third byte.
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_FLASH_METHOD;
                }
            }
        }

        /// <summary>
        /// Method to Get & Set Flash Setting.
        /// </summary>
        public Int16 FlashSetting
        {
            get
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Requires the get-allowed bit (0x08) from the flash block.
                if (!FlashGetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetFlashBuffer = new byte[1024];
                Int32 GetFlashBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x96;
                // The intensity comes back in bytes 2–3, high byte first.
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetFlashBuffer, ref GetFlashBufferSize);

                if (ret)
                {
                    // Reversed on little-endian hosts, as in ManualFocusSetting.
                    byte[] TempBytesFlashIntensity = new byte[2];
                    TempBytesFlashIntensity[0] = (byte)TempGetFlashBuffer[2];
                    TempBytesFlashIntensity[1] = (byte)TempGetFlashBuffer[3];
                    if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesFlashIntensity);

                    FlashSettingData = BitConverter.ToInt16(TempBytesFlashIntensity, 0);
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_FLASH_SETTING;
                }
                return FlashSettingData;
            }
            set
            {
                if (!FlashConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                if (!FlashSetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Checked against the bounds from GetFlashConfigValue before any bytes are built.
                TestInt16tValues((Int16)value, FlashIntensityMinimumValueAllowed, FlashIntensityMaximumValueAllowed, "ManualFlashSetting");

                int sizeToSend = 4;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;
                // Convert Int16 to bytes
                byte[] FlashValue;
                // Converted to big-endian order before being placed at bytes 2–3 of the command.
                FlashValue = BitConverter.GetBytes(value);
                if (BitConverter.IsLittleEndian) Array.Reverse(FlashValue);

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x96;
                rgbCommandBuff[2] = FlashValue[0];
                rgbCommandBuff[3] = FlashValue[1];
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_FLASH_SETTING;
                }
            }
        }


        /// <summary>
        /// Reads the torch capability block with the same layout as the flash block, at
        /// construction only. A failed read clears TorchConfigSupported without throwing.
        /// </summary>
        private void GetTorchConfigValue()
        {
            bool ret;
            int sizeToSend = 2;

            byte[] rgbCommandBuff = new byte[sizeToSend];

            byte[] retBuffer = new byte[1024];
            Int32 retBufferSize = -1;

            rgbCommandBuff[0] = 0x6C;
            rgbCommandBuff[1] = 0xD2;



            // Goes through the non-throwing ReadStatus wrapper, as the focus and flash reads do.
            ret = ReadStatus(rgbCommandBuff, sizeToSend, retBuffer, ref retBufferSize);

            if (ret)
            {
                TorchConfigSupported = true;
                //"Convert bytes to Int16
                byte[] TempBytesTorch = new byte[2];
                TempBytesTorch[0] = (byte)retBuffer[4];
                TempBytesTorch[1] = (byte)retBuffer[5];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesTorch);

                TorchDefaultValueData = BitConverter.ToInt16(TempBytesTorch, 0);

                // Bits 0x01 automatic, 0x02 manual, 0x04 set allowed and 0x08 get allowed.
                // TorchMethod and ManualTorchControl test the first two.
                int SupportInformation = (int)retBuffer[7];
                if ((SupportInformation & 0x01) != 0)
                {
                    TorchAutomaticSupported = true;
                }
                else
                {
                    TorchAutomaticSupported = false;
                }
                if ((SupportInformation & 0x02) != 0)
                {
                    TorchManualSupported = true;
                }
                else
                {
                    TorchManualSupported = false;
                }
                if ((SupportInformation & 0x04) != 0)
                {
                    TorchSetConfigSupported = true;
                }
                else
                {
                    TorchSetConfigSupported = false;
                }
                if ((SupportInformation & 0x08) != 0)
                {
                    TorchGetConfigSupported = true;
                }
                else
                {
                    TorchGetConfigSupported = false;
                }

                //"Convert bytes to Int16
                byte[] TempBytesTorchIncrement = new byte[2];
                TempBytesTorchIncrement[0] = (byte)retBuffer[8];
                TempBytesTorchIncrement[1] = (byte)retBuffer[9];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesTorchIncrement);
                TorchIntensityIncrementData = BitConverter.ToInt16(TempBytesTorchIncrement, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMinimumTorchValueAllowed = new byte[2];
                TempBytesMinimumTorchValueAllowed[0] = (byte)retBuffer[10];
                TempBytesMinimumTorchValueAllowed[1] = (byte)retBuffer[11];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMinimumTorchValueAllowed);

                TorchIntensityMinimumValueAllowed = BitConverter.ToInt16(TempBytesMinimumTorchValueAllowed, 0);

                //"Convert bytes to Int16
                byte[] TempBytesMaximumTorchValueAllowed = new byte[2];
                TempBytesMaximumTorchValueAllowed[0] = (byte)retBuffer[12];
                TempBytesMaximumTorchValueAllowed[1] = (byte)retBuffer[13];
                if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesMaximumTorchValueAllowed);
                TorchIntensityMaximumValueAllowed = BitConverter.ToInt16(TempBytesMaximumTorchValueAllowed, 0);
            }
            else
            {
                // The torch members then throw the unsupported code before any device access.
                TorchConfigSupported = false;
            }

        }
        /// <summary>
        /// Get Default Torch Value.
        /// </summary>
        public Int16 DefaultTorchValue
        {
            get
            {
                // Returns the decoded default once torch support is confirmed.
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return TorchDefaultValueData;
            }
        }
        /// <summary>
        /// Get the Torch Increment Value.
        /// </summary>
        public Int16 TorchIncrementValue
        {
            get
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return TorchIntensityIncrementData;
            }
        }
        /// <summary>
        /// Get Minimum Torch Value Allowed.
        /// </summary>
        public Int16 TorchIntensityMinimumValue
        {
            get
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return TorchIntensityMinimumValueAllowed;
            }
        }
        /// <summary>
        /// Get Maximum Torch Value Allowed.
        /// </summary>
        public Int16 TorchIntensityMaximumValue
        {
            get
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                return TorchIntensityMaximumValueAllowed;
            }
        }
        /// <summary>
        /// Enumerator for Torch Method.
        /// ManualTorch = 0
        /// AutomaticTorch = 1
        /// </summary>
        public enum TorchMethodType
        {
            /// <summary>
            /// The values are sent as the third command byte. The setter maps 0 to the manual bit
            /// and 1 to the automatic bit.
            /// </summary>
            ManualTorch = 0,
            AutomaticTorch = 1            
        }
        /// <summary>
        /// Method to Get & Set Torch Method.
        /// </summary>
        public TorchMethodType TorchMethod
        {
            get
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Requires at least one torch mode bit before querying.
                if (!(TorchAutomaticSupported | TorchManualSupported))
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetTorchBuffer = new byte[1024];
                Int32 GetTorchBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x67;
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetTorchBuffer, ref GetTorchBufferSize);

                if (ret)
                {
                    // A plain cast of byte 2 of the reply.
                    TorchMethodData = (TorchMethodType)TempGetTorchBuffer[2 + 0];
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_TORCH_METHOD;
                }
                return TorchMethodData;
            }
            set
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int Temp = (int)value;
                // ManualTorch needs the manual bit and AutomaticTorch the automatic bit. The 0–1
                // range check follows.
                if (Temp == 0)
                {
                    if (!TorchManualSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }
                if (Temp == 1)
                {
                    if (!TorchAutomaticSupported)
                    {
                        DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                    }
                }

                // An out-of-range value skips both capability checks above and throws
                // ArgumentException here.
                TestValues((int)value, 0, 1, "TorchMethod");

                int sizeToSend = 3;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x67;
                rgbCommandBuff[2] = ((byte)(int)value);
                // Written through SetConfigInfo with the method as the third byte.
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_TORCH_METHOD;
                }
            }
        }

        /// <summary>
        /// Method to Get & Set Torch Intensity Setting.
        /// </summary>
        public Int16 TorchIntensitySetting
        {
            get
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Requires the get-allowed bit (0x08) from the torch block.
                if (!TorchGetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }

                int sizeTosend = 2;
                byte[] rgbCommandBuff = new byte[sizeTosend];
                bool ret;

                byte[] TempGetTorchBuffer = new byte[1024];
                Int32 GetTorchBufferSize = -1;

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x97;
                ret = ReadConfigInfo(rgbCommandBuff, sizeTosend, TempGetTorchBuffer, ref GetTorchBufferSize);

                if (ret)
                {
                    // Bytes 2–3 of the reply, high byte first.
                    byte[] TempBytesTorchIntensity = new byte[2];
                    TempBytesTorchIntensity[0] = (byte)TempGetTorchBuffer[2];
                    TempBytesTorchIntensity[1] = (byte)TempGetTorchBuffer[3];
                    if (BitConverter.IsLittleEndian) Array.Reverse(TempBytesTorchIntensity);

                    TorchIntensitySettingData = BitConverter.ToInt16(TempBytesTorchIntensity, 0);
                }
                else
                {
                    DocCapResult = DOCCAP_COM_FAIL_GET_TORCH_SETTING;
                }
                return TorchIntensitySettingData;
            }
            set
            {
                if (!TorchConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                if (!TorchSetConfigSupported)
                {
                    DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
                }
                // Bounds come from GetTorchConfigValue. A value outside them throws before any
                // bytes are sent.
                TestInt16tValues((Int16)value, TorchIntensityMinimumValueAllowed, TorchIntensityMaximumValueAllowed, "TorchIntensitySetting");

                int sizeToSend = 4;
                byte[] rgbCommandBuff = new byte[sizeToSend];
                bool ret;
                // Convert Int16 to bytes
                byte[] TorchValue;
                // Reversed into big-endian order before being copied into bytes 2–3.
                TorchValue = BitConverter.GetBytes(value);
                if (BitConverter.IsLittleEndian) Array.Reverse(TorchValue);

                rgbCommandBuff[0] = 0x7B;
                rgbCommandBuff[1] = 0x97;
                rgbCommandBuff[2] = TorchValue[0];
                rgbCommandBuff[3] = TorchValue[1];
                ret = WriteConfigInfo(rgbCommandBuff, sizeToSend);
                if (!ret)
                {
                    DocCapResult = DOCCAP_COM_FAIL_SET_TORCH_SETTING;
                }
            }
        }

        /// <summary>
        /// Enumerator for Manual Torch Control.
        /// TorchOff = 0
        /// TorchOn = 1
        /// </summary>
        public enum ManualTorchControlType
        {            
            /// <summary>
            /// The value becomes the third byte of the control command.
            /// </summary>
            TorchOff = 0,
            TorchOn = 1
        }

        /// <summary>
        /// Method to provide Manual Torch Control.
        /// </summary>

        public void ManualTorchControl(ManualTorchControlType TorchStatus)
        {
            // Needs the torch block and the manual bit. Each missing one throws the unsupported
            // code.
            if (!TorchConfigSupported)
            {
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }

            if (!TorchManualSupported)
            {
                DocCapResult = DOCCAP_COM_UNSUPPORTED_METHOD_PROPERTY;
            }
            // Only 0 and 1 pass. Other cast values throw ArgumentException.
            TestValues((int)TorchStatus, 0, 1, "ManualTorchControl");

            int sizeToSend = 3;
            byte[] rgbCommandBuff = new byte[sizeToSend];
            bool ret;

            rgbCommandBuff[0] = 0x7B;
            rgbCommandBuff[1] = 0x67;
            rgbCommandBuff[2] = ((byte)(int)TorchStatus);

            // Same first two bytes as TorchMethod, but sent as a control command through
            // WriteStatusCommand. TorchOff (0) or TorchOn (1) is the third byte.
            ret = WriteStatusCommand(rgbCommandBuff, sizeToSend);
            if (!ret)
            {
                DocCapResult = DOCCAP_COM_FAIL_SET_TORCH_CONTROL;
            }
        }


        /// <summary>
        /// Method to provide Status Information.
        /// </summary>
        /// <returns></returns>
        public bool ReadStatus(byte[] InputCommand, int InputCommandSize, Byte[] retBuffer, ref Int32 retBufferSize)
        {
            // Public wrapper over StatusReadCommand that never throws. The caller's retBufferSize
            // is written only on success.
            bool ret;
            ret = false;
            Int32 RetSize =-1;

            // The local size starts at −1 and is copied out only when the call succeeds.
            ret = StatusReadCommand(InputCommand, InputCommandSize, retBuffer, ref RetSize);
            if (ret)
            {
                // On failure the caller's retBufferSize keeps its prior value, which is −1 in
                // every caller in this class.
                retBufferSize = RetSize;
            }

            return ret;
        }

        /// <summary>
        /// Method to Write Status Command.
        /// </summary>
        /// <returns></returns>
        public bool WriteStatusCommand(byte[] InputCommand, int InputCommandSize)
        {
            // Public wrapper over ControlCommandSettings. The bool result is returned as is, and
            // callers turn false into their own failure code.
            bool ret;
            ret = false;

            ret = ControlCommandSettings(InputCommand, InputCommandSize);
            return ret;
       }

       /// <summary>
        /// Method to Read Configuration Information.
        /// </summary>
        /// <returns></returns>
        public bool ReadConfigInfo(byte[] InputCommand, int InputCommandSize, Byte[] retBuffer, ref Int32 retBufferSize)
        {
            // Public wrapper over GetConfigInfo. The caller's size is updated only on success, and
            // nothing is thrown.
            bool ret;
            ret = false;
            Int32 RetSize=-1;

            ret = GetConfigInfo(InputCommand, InputCommandSize, retBuffer, ref RetSize);
            if (ret)
            {
                // Only reached on success, so callers that start the size at −1 still see −1 after
                // a failure.
                retBufferSize = RetSize;
            }

            return ret;
        }

        /// <summary>
        /// Method to Write Configuration Information.
        /// </summary>
        /// <returns></returns>
        public bool WriteConfigInfo(byte[] InputCommand, int InputCommandSize)
        {
            // Public wrapper over SetConfigInfo. Callers test the bool and assign their own
            // failure code.
            bool ret;
            ret = false;

            ret = SetConfigInfo(InputCommand, InputCommandSize);
            return ret;
        }

        #region Enumerators
   
        /// <summary>
        /// Capture Attribute ID
        /// </summary>
        private enum CaptureAttributeID
        {
            /// <summary>
            /// Numeric IDs passed as eAttribId to SetPDCAttribute and GetPDCAttribute. The numbers,
            /// not the names, reach the native layer, so each must keep its value.
            /// </summary>
            PREFIX_DOC_FILE_LOC = 1,
            DOC_FILE_NAME_SPEC = 2,
            SNAPSHOT_FILE_NAME_SPEC = 3,
            FILE_LOC_MEM_LIMIT = 5,
            SNAPSHOT_NOTIFICATION = 6,
            DOCCAP_MAX_SEQUENCE_NUM = 8,
            SNAPSHOT_MAX_SEQUENCE_NUM = 10,
            DOCCAP_NEXT_SEQUENCE_NUM = 11,
            SNAPSHOT_NEXT_SEQUENCE_NUM = 13,
            ALLOW_LOCATION_TAGGING = 14,
            VIEWFINDER_ENABLE = 15,
            VIEWFINDER_RECT = 16
        }

        /// <summary>
        /// Enumerator for Snapshot event notification
        /// </summary>
        private enum SnapshotNotificationType { ReadImage = 0, StoredInFiles = 1 }

        /// <summary>
        /// Enumerator for enabling document capture
        /// </summary>
        public enum EnableDocumentCaptureValue { Disable = 0, EnableWithDecodes = 1, EnableWithoutDecodes = 2 }

        /// <summary>
        /// Enumerator for Trigger
        /// </summary>
        public enum TriggerEnableValue { Disable=0, Enable= 1 }

        /// <summary>
        /// Enumerator for focus check
        /// </summary>
        public enum FocusCheckValue { Disable = 0, Medium = 1, High = 2 }

        /// <summary>
        /// Enumerator for perspective correction
        /// </summary>
        public enum PerspectiveCorrectionValue { Disable = 0, Enable = 1 }

        /// <summary>
        /// Enumerator for predefined trigger modes
        /// </summary>
        public enum TriggerPredefinedModeValue { EdgedMode = 0, LevelMode = 1, AimMode = 2 }
    
        /// <summary>
        /// Enumerator for device defined buttons
        /// </summary>
        public enum ButtonID { Handle=0, RightFront=1, Left=2, Center=3, LeftFront=4 };

        /// <summary>
        /// Enumerator for button actions
        /// </summary>
        public enum ButtonActionType { Scan = 1, RFIDWedge = 2, BRI = 3, Camera = 4 };

        #endregion
    }

}
