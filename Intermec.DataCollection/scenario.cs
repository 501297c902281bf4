/*
 * Presents one numbered signature-capture scenario of a native imager as properties, staging most
 * writes and sending them in a batch. Device-backed getters query GetConfigInfo on every read with
 * a two-byte request (0x76, then a per-property base ID plus Index) and decode the reply. Their
 * setters range-check through TestValues and only store the value in a ...DataSet field with a
 * dirty flag. Apply packs every dirty value into one SetConfigInfo buffer, pushes the flip and
 * mirror flags, and, when the static SigCapImageConditioningStatus flag reports support, forwards
 * staged image-conditioning values to the ImageConditioning object built in the constructor. File
 * name, padding, caption and date-time setters skip staging and call the native library at once.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;  // Required for PInvoke

using Intermec.DataCollection;

namespace Intermec.DataCollection
{
    /// <summary>
    /// Staged values are not visible through the getters until Apply sends them, because
    /// device-backed getters read back from the device rather than from the ...DataSet fields. When
    /// image conditioning is supported, the contrast, sharpening, filtering, output-format, quality
    /// and file-format properties redirect to the matching IC* setting instead of their own field
    /// IDs.
    /// </summary>
    public class scenario
    {
        #region DoublePInvoke
        /// <summary>
        /// Fills every scenario parameter through ref ints in one native call, and writes the
        /// barcode mask into the caller's StringBuilder, whose length is passed as LenBarcodeMask.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "GetScenarioParameters")]
         internal static extern int GetScenarioParameters(
            int ScenarioIndex,
            ref int iMode,
            ref int iBCID,
            ref int FocusCheck,
            ref int ImageRatio,
            ref int AutoCorrection,
            ref int QualitySettings,
            ref int ProjectiveMapping,
            ref int OutputFormat,
            ref int OutputCompression,
            ref int ContrastEnhancement,
            ref int EdgeEnhancement,
            ref int Filtering,
            ref int BarcodeLength,
            ref int HorizontalOffset,
            ref int VerticalOffset,
            ref int AreaWidth,
            ref int AreaHeight,
            ref int BarcodeWidth,
            ref int BarcodeHeight,
            System.Text.StringBuilder BarcodeMask,
            int LenBarcodeMask
            );

        /// <summary>
        /// Per-field command builders that take a scenario number, a field ID byte and a value of
        /// the width in the name; the Int16 variant still takes an int on the managed side.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "AddCommandInt")]
        internal static extern void AddCommandInt(int Scenario, byte FID, int value);

        [DllImport("ITCImager.DLL", EntryPoint = "AddCommandInt16")]
        internal static extern void AddCommandInt16(int Scenario, byte FID, int value);

        [DllImport("ITCImager.DLL", EntryPoint = "AddCommandByte")]
        internal static extern void AddCommandByte(int Scenario, byte FID, byte value);

        [DllImport("ITCImager.DLL", EntryPoint = "AddCommandString")]
        internal static extern void AddCommandString(int Scenario, byte FID, string value);

        /// <summary>
        /// Parameterless native calls that bracket and run a batch built with the AddCommand
        /// functions.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "BeginCommands")]
        internal static extern void BeginCommands();

        [DllImport("ITCImager.DLL", EntryPoint = "EndCommands")]
        internal static extern void EndCommands();

        [DllImport("ITCImager.DLL", EntryPoint = "ExecuteCommands")]
        internal static extern void ExecuteCommands();

        /// <summary>
        /// Immediate-effect scenario setters keyed by scenario index; the Filename, FilePadding,
        /// caption, date-time and quality code below calls these directly instead of staging
        /// through Apply.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioFilename")]
        internal static extern void SetScenarioFilename(int scenario, string Filename);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioFileType")]
        internal static extern void SetScenarioFileType(int scenario, int FileOutputFormat);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioFilePadding")]
        internal static extern void SetScenarioFilePadding(int scenario, int filePad);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioCaptionString")]
        internal static extern void SetScenarioCaptionString(int scenario, string caption);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioDateTimePos")]
        internal static extern void SetScenarioDateTimePos(int scenario, int pos);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioCaptionPos")]
        internal static extern void SetScenarioCaptionPos(int scenario, int pos);

        [DllImport("ITCImager.DLL", EntryPoint = "SetScenarioImageQuality")]
        internal static extern void SetScenarioImageQuality(int scenario, int ImageQuality);

        /// <summary>
        /// Boolean arguments use default P/Invoke marshalling; Apply calls both of these on every
        /// run, whether or not the flags changed.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "SetSigCapFlipPicture")]
        internal static extern void SetSigCapFlipPicture(int scenario, Boolean FlipPic);

        [DllImport("ITCImager.DLL", EntryPoint = "SetSigCapMirrorPicture")]
        internal static extern void SetSigCapMirrorPicture(int scenario, Boolean MirrorPic);

        /// <summary>
        /// Takes a buffer of concatenated records plus its used length; Apply is the only caller in
        /// this class and builds each record as 0x76, a field ID, then the value bytes.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "SetConfigInfo")]
        internal static extern Boolean SetConfigInfo(byte[] commandBuff, int commandSize);

        /// <summary>
        /// Each device-backed getter sends a two-byte request here and reads the reply from
        /// retBuffer; retBufferSize comes back as the reply length, which the 16-bit getters
        /// require to be exactly 4.
        /// </summary>
        [DllImport("ITCImager.DLL", EntryPoint = "GetConfigInfo")]
        internal static extern Boolean GetConfigInfo(byte[] commandBuff, int commandSize, byte[] retBuffer, ref int retBufferSize);
        #endregion

        #region PrivateFields
        /// <summary>
        /// Holds the 24-byte template built by CreateSigCapImageConditioningCommand, which is then
        /// handed to the ImageConditioning constructor.
        /// </summary>
        private byte[] ImageSettingCommand;
        /// <summary>
        /// Created only when image conditioning is supported at construction; every IC* getter and
        /// the image-conditioning branch of Apply dereference it, so those paths depend on the
        /// support flag having been true when the constructor ran.
        /// </summary>
        internal ImageConditioning sigCapImageConditioning;

        /// <summary>
        /// Each image-conditioning setting uses three fields: a ...Data cache filled by the getter,
        /// a ...DataSet value staged by the setter, and an update flag that tells Apply to push the
        /// staged value.
        /// </summary>
        private ImageConditioning.ContrastEnhancementValue ICContrastEnhancementData;
        private ImageConditioning.ContrastEnhancementValue ICContrastEnhancementDataSet;
        private bool updateICContrastEnhancement = false;
        
        private ImageConditioning.TextEnhancementValue ICTextEnhancementData;
        private ImageConditioning.TextEnhancementValue ICTextEnhancementDataSet;
        private bool updateICTextEnhancement = false;

        private ImageConditioning.ImageRotationValue ICImageRotationData;
        private ImageConditioning.ImageRotationValue ICImageRotationDataSet;
        private bool updateICImageRotation = false;

        private int ICNoiseReductionData;
        private int ICNoiseReductionDataSet;
        private bool updateICNoiseReduction = false;

        private ImageConditioning.ImageLightingCorrectionValue ICImageLightingCorrectionData;
        private ImageConditioning.ImageLightingCorrectionValue ICImageLightingCorrectionDataSet;
        private bool updateICImageLightingCorrection = false;

        private int ICBrightnessData;
        private int ICBrightnessDataSet;
        private bool updateICBrightness = false;

        private ImageConditioning.ColorModeValue ICColorModeData;
        private ImageConditioning.ColorModeValue ICColorModeDataSet;
        private bool updateICColorMode = false;

        private ImageConditioning.ColorModeBrightnessThresholdValue ICColorModeBrightnessThresholdData;
        private ImageConditioning.ColorModeBrightnessThresholdValue ICColorModeBrightnessThresholdDataSet;
        private bool updateICColorModeBrightnessThreshold = false;

        /// <summary>
        /// Output compression keeps no ...Data cache; its getter returns the ImageConditioning
        /// value directly.
        /// </summary>
        private ImageConditioning.OutputCompressionValue ICOutputCompressionDataSet;
        private bool updateICOutputCompression = false;

        private int ICOutputCompressionQualityData;
        private int ICOutputCompressionQualityDataSet;
        private bool updateICOutputCompressionQuality = false;

        /// <summary>
        /// Scenario number added to each property's base field ID. The bases sit four apart (0x40,
        /// 0x44, 0x48, ...), so only Index 0–3 keeps one property's IDs out of the next property's
        /// range; for example, Index 4 on Mode gives 0x44, which is BarcodeIdentifier's ID for
        /// scenario 0.
        /// </summary>
        public int Index;
        internal bool ModeTypeUpdatedBeforeExit = false;

        /// <summary>
        /// Legacy device settings follow one pattern: _X caches the last value read, DirtyX marks a
        /// staged write, and _XDataSet holds the value Apply will send for that field.
        /// </summary>
        private ModeType _Mode;
        private Boolean DirtyMode = false;
        private ModeType _ModeDataSet;

        private BarcodeIdentifierType _BarcodeIdentifier;
        private Boolean DirtyBarcodeIdentifier = false;
        private BarcodeIdentifierType _BarcodeIdentifierDataSet;

        private int _BarcodeLength;
        private Boolean DirtyBarcodeLength = false;
        private int _BarcodeLengthDataSet;

        private string _BarcodeMask;
        private Boolean DirtyBarcodeMask = false;
        private string _BarcodeMaskDataSet;

        private int _BarcodeWidth;
        private Boolean DirtyBarcodeWidth = false;
        private int _BarcodeWidthDataSet;

        private int _BarcodeHeight;
        private Boolean DirtyBarcodeHeight = false;
        private int _BarcodeHeightDataSet;

        private int _HorizontalOffset;
        private Boolean DirtyHorizontalOffset = false;
        private int _HorizontalOffsetDataSet;

        private int _VerticalOffset;
        private Boolean DirtyVerticalOffset = false;
        private int _VerticalOffsetDataSet;

        private int _AreaWidth;
        private Boolean DirtyAreaWidth = false;
        private int _AreaWidthDataSet;

        private int _AreaHeight;
        private Boolean DirtyAreaHeight = false;
        private int _AreaHeightDataSet;

        private AutomaticCorrectionType _AutomaticCorrection;
        private Boolean DirtyAutomaticCorrection = false;
        private AutomaticCorrectionType _AutomaticCorrectionDataSet;

        private FocusType _FocusCheck;
        private Boolean DirtyFocusCheck = false;
        private FocusType _FocusCheckDataSet;

        private int _ImageRatioCheck;
        private Boolean DirtyImageRatioCheck = false;
        private int _ImageRatioCheckDataSet;

        private ProjectiveMappingResolutionType _ProjectiveMappingResolution;
        private Boolean DirtyProjectiveMappingResolution = false;
        private ProjectiveMappingResolutionType _ProjectiveMappingResolutionDataSet;

        private OutputFormatMode _OutputFormat;
        private Boolean DirtyOutputFormat = false;
        private OutputFormatMode _OutputFormatDataSet;

        /// <summary>
        /// Quality and filtering travel as single bytes on the wire, so both are kept as byte here
        /// and in their staged copies.
        /// </summary>
        private byte _QualitySetting;
        private Boolean DirtyQualitySetting = false;
        private byte _QualitySettingDataSet;

        private EnableDisable _ContrastEnhancement;
        private Boolean DirtyContrastEnhancement = false;
        private EnableDisable _ContrastEnhancementDataSet;

        private EnableDisable _Sharpening;
        private Boolean DirtySharpening = false;
        private EnableDisable _SharpeningDataSet;

        private byte _Filtering;
        private Boolean DirtyFiltering = false;
        private byte _FilteringDataSet;

        /// <summary>
        /// Holds the name after extension stripping; the getter returns this field rather than
        /// asking the device.
        /// </summary>
        private string _Filename;

        /// <summary>
        /// Padding, date-time position, caption position and caption text are memory-only mirrors
        /// of values already sent to the native library by their setters.
        /// </summary>
        private FilePaddingType _filePad;
        /// <summary>
        /// _FileOutputFormat caches the last value read, while DirtyOutputCompression and
        /// _OutputCompressionDataSet stage a legacy file-format write that Apply sends to field
        /// 0x68 + Index.
        /// </summary>
        private FileOutputFormatType _FileOutputFormat;
        private Boolean DirtyOutputCompression = false;
        private FileOutputFormatType _OutputCompressionDataSet;
        private DateTimePositionType _DateTimePosition;
        private CaptionPositionType _CaptionPosition;
        private string _CaptionString;

        /// <summary>
        /// Flip and mirror flags are only stored by their properties and reach the native library
        /// during each Apply call.
        /// </summary>
        private Boolean _FlipPicture = false;
        private Boolean _MirrorPicture = false;
        #endregion

        #region utility functions
        /// <summary>
        /// Fills ImageSettingCommand with a fixed 24-byte template and reports that size through
        /// CommandSize. Bytes 2–3 hold 0x0014 = 20, which is the 24-byte total minus the four bytes
        /// at offsets 0–3. The remaining bytes are constants labelled by the comments beside them.
        /// </summary>
        private void CreateSigCapImageConditioningCommand(int idx, ref int CommandSize)
        {
            // Set the ImageConditioningCommand based on Scenario selected
            try
            {
                CommandSize = 24;
                ImageSettingCommand = new byte[CommandSize];

                ImageSettingCommand[0] = 0x76; //"v"

                // Byte 1 selects the scenario; an idx outside 0–3 hits no case and leaves the byte
                // at zero from the freshly allocated array.
                switch (idx)
                {
                    case 0:
                        ImageSettingCommand[1] = 0xc4; //"Scenario number 0"
                        break;
                    case 1:
                        ImageSettingCommand[1] = 0xc5; //"Scenario number 1"
                        break;
                    case 2:
                        ImageSettingCommand[1] = 0xc6; //"Scenario number 2"
                        break;
                    case 3:
                        ImageSettingCommand[1] = 0xc7; //"Scenario number 3"
                        break;
                    default:
                        break;
                }

                ImageSettingCommand[2] = 0x00; //"length high bits"
                ImageSettingCommand[3] = 0x014; //"length low bits"
                ImageSettingCommand[4] = 0x00; //"Version update"
                ImageSettingCommand[5] = 0x01; //"Contrast enhancement"
                ImageSettingCommand[6] = 0x00; //"Text Enhancement"
                ImageSettingCommand[7] = 0x02; //"Image Rotation"
                ImageSettingCommand[8] = 0x00; //"Noise Reduction"
                ImageSettingCommand[9] = 0x03; //"Image lighting correction"

                ImageSettingCommand[10] = 0x00; //"Brightness level"
                ImageSettingCommand[11] = 0x05; //"Color mode"
                ImageSettingCommand[12] = 0x00; //"Color mode brightness threshold"
                ImageSettingCommand[13] = 0x07; //"Output file type"
                ImageSettingCommand[14] = 0x00; //"filter"
                ImageSettingCommand[15] = 0x40; //"background top r"

                ImageSettingCommand[16] = 0x00; //"background top g"
                ImageSettingCommand[17] = 0x00; //"background top b"
                ImageSettingCommand[18] = 0x41; //"background bottom r"
                ImageSettingCommand[19] = 0x00; //"background bottom g"
                ImageSettingCommand[20] = 0x00; //"background bottom b"
                ImageSettingCommand[21] = 0x42; //"Projective mapping resolution"

                ImageSettingCommand[22] = 0x00; //"Output compression"
                ImageSettingCommand[23] = 0x00; //"Output image quality"
            }
            catch (Exception ex)
            {
                string s = ex.Message;
            }
        }

        /// <summary>
        /// Builds the template, then passes it, its size, a version byte and the scenario's command
        /// ID to a new ImageConditioning instance. The switch repeats the 0xc4–0xc7 mapping used
        /// for byte 1 of the template, so both mappings must change together.
        /// </summary>
        private void InitSigCapImageConditioing(int Idx)
        {
            //Build the command
            int CmdSize = 0;
            CreateSigCapImageConditioningCommand(Idx, ref CmdSize);

            //Initialize ImageConditioning class
            byte Version = 0x76;
            byte CommandID = 0x00;
            // An Idx outside 0–3 keeps CommandID at 0x00, matching the zero left in byte 1 of the
            // template for that case.
            switch (Idx)
            {
                case 0:
                    //Scenario number 0
                    CommandID = 0xc4;
                    break;
                case 1:
                    //Scenario number 1
                    CommandID = 0xc5;
                    break;
                case 2:
                    //Scenario number 2
                    CommandID = 0xc6;
                    break;
                case 3:
                    //Scenario number 3
                    CommandID = 0xc7;
                    break;
                default:
                    break;
            }
            sigCapImageConditioning = new ImageConditioning(ImageSettingCommand, CmdSize, Version, CommandID);
        }


        #endregion utility functions

        #region ImageConditioningProperties
        /// <summary>
        /// Each IC* setter only validates support, stages the value and raises its update flag;
        /// nothing reaches sigCapImageConditioning until Apply. Each getter reads
        /// sigCapImageConditioning rather than the staged field.
        /// </summary>
        public ImageConditioning.ContrastEnhancementValue ICContrastEnhancement
        {
            set
            {
                // Both accessors throw SignatureCaptureException -21 when the static support flag
                // is false, which also keeps the getter from touching sigCapImageConditioning when
                // the constructor never created it.
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICContrastEnhancementDataSet = value;
                updateICContrastEnhancement = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICContrastEnhancementData = sigCapImageConditioning.ContrastEnhancement;
                return ICContrastEnhancementData;
            }
        }
        /// <summary>
        /// Sharpening reads and writes through this setting when image conditioning is supported,
        /// with Enable mapped to Medium.
        /// </summary>
        public ImageConditioning.TextEnhancementValue ICTextEnhancement
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICTextEnhancementDataSet = value;
                updateICTextEnhancement = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICTextEnhancementData = sigCapImageConditioning.TextEnhancement;
                return ICTextEnhancementData;
            }
        }
        /// <summary>
        /// Only this property and Apply touch image rotation; no legacy property maps onto it.
        /// </summary>
        public ImageConditioning.ImageRotationValue ICImageRotation
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICImageRotationDataSet = value;
                updateICImageRotation = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICImageRotationData = sigCapImageConditioning.ImageRotation;
                return ICImageRotationData;
            }
        }
        /// <summary>
        /// Filtering maps onto this level by dividing its 0–255 value by 30 and reads it back
        /// multiplied by 30.
        /// </summary>
        public int ICNoiseReduction
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICNoiseReductionDataSet = value;
                updateICNoiseReduction = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICNoiseReductionData = sigCapImageConditioning.NoiseReduction;
                return ICNoiseReductionData;
            }
        }
        public ImageConditioning.ImageLightingCorrectionValue ICImageLightingCorrection
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICImageLightingCorrectionDataSet = value;
                updateICImageLightingCorrection = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICImageLightingCorrectionData = sigCapImageConditioning.ImageLightingCorrection;
                return ICImageLightingCorrectionData;
            }
        }
        /// <summary>
        /// Only this property and Apply set brightness; no legacy property maps onto it.
        /// </summary>
        public int ICBrightness
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICBrightnessDataSet = value;
                updateICBrightness = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICBrightnessData = sigCapImageConditioning.Brightness;
                return ICBrightnessData;
            }
        }
        /// <summary>
        /// OutputFormat reads and writes through this setting when image conditioning is supported:
        /// zero means GrayScale and any value above zero means Binary.
        /// </summary>
        public ImageConditioning.ColorModeValue ICColorMode
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICColorModeDataSet = value;
                updateICColorMode = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICColorModeData = sigCapImageConditioning.ColorMode;
                return ICColorModeData;
            }
        }
        public ImageConditioning.ColorModeBrightnessThresholdValue ICColorModeBrightnessThreshold
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICColorModeBrightnessThresholdDataSet = value;
                updateICColorModeBrightnessThreshold = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICColorModeBrightnessThresholdData = sigCapImageConditioning.ColorModeBrightnessThreshold;
                return ICColorModeBrightnessThresholdData;
            }
        }
        /// <summary>
        /// Apply also passes the staged value to SetScenarioFileType, so the scenario's file type
        /// follows the compression; the constructor reads this getter to choose the initial file
        /// type.
        /// </summary>
        public ImageConditioning.OutputCompressionValue ICOutputCompression
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICOutputCompressionDataSet = value;
                updateICOutputCompression = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                return sigCapImageConditioning.OutputCompression;
            }
        }
        /// <summary>
        /// Apply sends the staged quality to SetScenarioImageQuality and then to
        /// sigCapImageConditioning; QualitySetting also stages through this setting when image
        /// conditioning is supported.
        /// </summary>
        public int ICOutputCompressionQuality
        {
            set
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICOutputCompressionQualityDataSet = value;
                updateICOutputCompressionQuality = true;
            }
            get
            {
                if (!SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                    throw new SignatureCaptureException(-21, "Property is not supported");
                ICOutputCompressionQualityData = sigCapImageConditioning.OutputCompressionQuality;
                return ICOutputCompressionQualityData;
            }
        }
        #endregion

        /// <summary>
        /// Order matters: image conditioning is initialised first, because the file-type and
        /// quality lookups below read ICOutputCompression and ICOutputCompressionQuality from
        /// sigCapImageConditioning when support is on.
        /// </summary>
        public scenario(int Idx)
        {
            Index = Idx;

            if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                InitSigCapImageConditioing(Idx);

            //Initialize the scenario default values
            FilePadding = FilePaddingType.None;
            // Like FilePadding just above, this setter sends the name to the native library
            // immediately, so construction already writes a default name for this scenario; the
            // default has no dot, so nothing is stripped.
            Filename = "\\SigCap";

            // The initial file type comes from the image-conditioning compression when supported,
            // otherwise from a device read of the legacy file-format field, which throws on
            // failure. Any index above TIFF (2) is sent as JPG: for example 3 becomes 1, while 0–2
            // pass through unchanged.
            int CompressIndex = 0;
            if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                CompressIndex = (int)ICOutputCompression;
            else
                CompressIndex = (int)FileOutputFormat;
            if (CompressIndex > (int)FileOutputFormatType.TIFF)
                SetScenarioFileType(Index, (int)FileOutputFormatType.JPG);
            else
                SetScenarioFileType(Index, CompressIndex);

            // The initial quality uses the same source choice; on the legacy path QualitySetting
            // queries the device and throws SignatureCaptureException -45 if that read fails.
            int qset = 0;
            if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                qset = ICOutputCompressionQuality;
            else
                qset = QualitySetting;
            SetScenarioImageQuality(Index, qset);
        }

        ~scenario()
        {
        }

        #region enums

        /// <summary>
        /// Sent as the single Mode byte; the setter's 0–2 range matches these members.
        /// </summary>
        public enum ModeType : int
        {
            Disabled = 0,
            Regular = 1,
            Framing = 2,
        }

        /// <summary>
        /// Numbers are sent unchanged as the identifier byte and are not contiguous; the setter's
        /// 0–74 range also admits numbers with no member here.
        /// </summary>
        public enum BarcodeIdentifierType : int
        {
            ID_NULL    = 0,
            ID_EAN13   = 1,
            ID_EAN8    = 2,  
            ID_UPCA    = 3,
            ID_UPCE    = 4,
            ID_ITF     = 15,
            ID_128     = 23,
            ID_93      = 25,
            ID_PDF     = 33,
            ID_EAN128  = 34,
            ID_DATAMATRIX = 40,
            ID_QR      = 41,
            ID_MAXICODE = 42,
        }

        /// <summary>
        /// Setter range 0–3 matches these members; sent as one byte.
        /// </summary>
        public enum AutomaticCorrectionType : int
        {
            Disabled = 0,
            HorizontalOnly = 1,
            VerticalOnly = 2,
            Both = 3,
        }

        public enum FocusType : int
        {
            Disabled = 0,
            Medium = 1,
            High = 2,
        }

        /// <summary>
        /// Setter range 0–5 matches these members; sent as one byte.
        /// </summary>
        public enum ProjectiveMappingResolutionType : int
        {
            Disabled = 0,
            Automatic = 1,
            Fixed_1Pixel = 2,
            Fixed_2Pixels = 3,
            Fixed_3Pixels = 4,
            Fixed_4Pixels = 5,
        }

        public enum OutputFormatMode : int
        {
            GrayScale = 0,
            Binary = 1,
        }

        public enum EnableDisable : int
        {
            Disable = 0,
            Enable = 1,
        }

        /// <summary>
        /// Passed as an int to SetScenarioFilePadding by the FilePadding setter.
        /// </summary>
        public enum FilePaddingType : int
        {
            None = 0,
            IncrementalCounter = 1,
            DateTime = 2,
        }

        /// <summary>
        /// TIFF is the upper bound the constructor applies; these numbers go to SetScenarioFileType
        /// and, on the legacy path, into the file-format byte.
        /// </summary>
        public enum FileOutputFormatType : int
        {
            BMP = 0,
            JPG = 1,
            TIFF = 2,
        }

        /// <summary>
        /// Setter range 0–4 matches these members.
        /// </summary>
        public enum DateTimePositionType : int
        {
            Disabled = 0,
            LowerRight = 1,
            LowerLeft = 2,
            UpperRight = 3,
            UpperLeft = 4,
        }

        /// <summary>
        /// Setter range 0–7 matches these members.
        /// </summary>
        public enum CaptionPositionType : int
        {
            Disabled = 0,
            LowerRight = 1,
            LowerLeft = 2,
            LowerCenter = 3,
            UpperRight = 4,
            UpperLeft = 5,
            UpperCenter = 6,
            Center = 7,
        }

        internal enum ISCPreturnValues: int
        {
            Error = 0,
            Success = 1,
        }
        #endregion
        #region Properties

        //10	Mode	ModeType	Enum	0x0	0x00	OFF
        public ModeType Mode
        {
            // Each read asks the device using request bytes 0x76 and 0x40 + Index; the value byte
            // at offset 2 is cast to the enum without a range check.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x40 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _Mode = (ModeType)retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-30, "Failed on get Mode");
                }

                return _Mode;
            }

            // Validated and staged only; Apply writes it as a three-byte record.
            set
            {
                TestValues((int)value, 0, 2, "Mode");
                _ModeDataSet = value;
                DirtyMode = true;
            }
        }

        //11	Barcode	BarcodeIdentifier	Enum	0x0	0x00	OFF
        public BarcodeIdentifierType BarcodeIdentifier
        {
            // Reads the device at 0x44 + Index; the byte at offset 2 is cast straight to the enum,
            // so unnamed numbers come back as plain values.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x44 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _BarcodeIdentifier = (BarcodeIdentifierType)retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-31, "Failed on get BarcodeIdentifier");
                }

                return _BarcodeIdentifier;
            }

            set
            {
                // The range is checked on the integer, so a number such as 5 that has no named
                // member still passes and is staged.
                TestValues((int)value, 0, 74, "BarcodeIdentifier");
                _BarcodeIdentifierDataSet = value;
                DirtyBarcodeIdentifier = true;
            }
        }

        //12	Barcode	BarcodeLength	Number	0	0x00	65535
        public int BarcodeLength
        {
            // The two value bytes at offsets 2–3 are treated as high byte first and reversed on a
            // little-endian host before ToUInt16; for example, 0x01, 0x2C decodes to 300.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x80 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    // A reply whose size is not 4 skips decoding, and the getter returns
                    // _BarcodeLength from the previous successful read.
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _BarcodeLength = BitConverter.ToUInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-32, "Failed on get BarcodeLength");
                }
                return _BarcodeLength;
            }

            set
            {
                // Apply sends only the low two bytes of this int, so the 0–65535 check keeps the
                // value from being truncated.
                TestValues(value, 0, 65535, "BarcodeLength");
                _BarcodeLengthDataSet = value;
                DirtyBarcodeLength = true;
            }
        }

        //13	Barcode	BarcodeMask	String(26)	NULL		NULL
        public string BarcodeMask
        {
            // Reads the text length from byte 3 and decodes that many ASCII bytes starting at byte
            // 4, the same layout Apply writes as 0x00, length, then the text.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0xc0 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    int len = (int)retBuff[3];

                    ASCIIEncoding encoding = new ASCIIEncoding();
                    _BarcodeMask = encoding.GetString(retBuff, 4, len);
                }
                else
                {
                    throw new SignatureCaptureException(-33, "Failed on get BarcodeMask");
                }

                return _BarcodeMask;
            }

            set
            {
                // A null value throws on value.Length before anything is staged; the 26-character
                // cap also keeps the single length byte that Apply writes in range.
                TestValues(value.Length, 0, 26, "Barcode Mask Length");
                _BarcodeMaskDataSet = value;
                DirtyBarcodeMask = true;
            }
        }

        //14	Barcode	BarcodeWidth	Number	255	0x00	65535
        public int BarcodeWidth
        {
            // Same unsigned 16-bit decoding as BarcodeLength, at base ID 0x94; a reply that is not
            // 4 bytes leaves the cached width unchanged.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x94 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _BarcodeWidth = BitConverter.ToUInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-34, "Failed on get BarcodeWidth");
                }

                return _BarcodeWidth;
            }

            set
            {
                TestValues(value, 0, 65535, "BarcodeWidth");
                _BarcodeWidthDataSet = value;
                DirtyBarcodeWidth = true;
            }
        }

        //15	Barcode	BarcodeHeight	Number	5	0x00	65535
        public int BarcodeHeight
        {
            // Same unsigned 16-bit decoding at base ID 0x98.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x98 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _BarcodeHeight = BitConverter.ToUInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-35, "Failed on get BarcodeHeight");
                }

                return _BarcodeHeight;
            }

            set
            {
                TestValues(value, 0, 65535, "BarcodeHeight");
                _BarcodeHeightDataSet = value;
                DirtyBarcodeHeight = true;
            }
        }

        //16	Barcode	HorizontalOffset	Number	-175	-32,767	32,767
        public int HorizontalOffset
        {
            // Decoded with ToInt16, so the two bytes are read as signed; 0xFF, 0x51 reads back as
            // -175.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x84 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _HorizontalOffset = BitConverter.ToInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-36, "Failed on get HorizontalOffset");
                }

                return _HorizontalOffset;
            }

            set
            {
                // The −32767..32767 range fits signed 16 bits; Apply emits the low two bytes of
                // the two's-complement int, which keeps the sign.
                TestValues(value, -32767, 32767, "HorizontalOffset");
                _HorizontalOffsetDataSet = value;
                DirtyHorizontalOffset = true;
            }
        }

        //17	Barcode	VerticalOffset	Number	-175	-32,767	32,767
        public int VerticalOffset
        {
            // Same signed decoding as HorizontalOffset, at base ID 0x88.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x88 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _VerticalOffset = BitConverter.ToInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-37, "Failed on get VerticalOffset");
                }

                return _VerticalOffset;
            }

            set
            {
                TestValues(value, -32767, 32767, "VerticalOffset");
                _VerticalOffsetDataSet = value;
                DirtyVerticalOffset = true;
            }
        }

        //18	Barcode	AreaWidth	Number	10	0x00	30,355
        public int AreaWidth
        {
            // Unsigned 16-bit like BarcodeWidth; the setter accepts up to 65535.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x8c + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _AreaWidth = BitConverter.ToUInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-38, "Failed on get AreaWidth");
                }

                return _AreaWidth;
            }

            set
            {
                TestValues(value, 0, 65535, "AreaWidth");
                _AreaWidthDataSet = value;
                DirtyAreaWidth = true;
            }
        }

        //19	Barcode	AreaHeight	Number	5	0x00	30,355
        public int AreaHeight
        {
            // Unsigned 16-bit at base ID 0x90; the setter accepts up to 65535.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x90 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    if (retSize == 4)
                    {
                        byte[] tempArray = new byte[2];
                        tempArray[0] = retBuff[2];
                        tempArray[1] = retBuff[3];
                        if (BitConverter.IsLittleEndian == true)
                        {
                            Array.Reverse(tempArray);
                        }
                        _AreaHeight = BitConverter.ToUInt16(tempArray, 0);
                    }
                }
                else
                {
                    throw new SignatureCaptureException(-39, "Failed on get AreaHeight");
                }

                return _AreaHeight;
            }

            set
            {
                TestValues(value, 0, 65535, "AreaHeight");
                _AreaHeightDataSet = value;
                DirtyAreaHeight = true;
            }
        }

        //30	AnalysisSetting	AutomaticCorrection	Enum	3	0x00	3
        public AutomaticCorrectionType AutomaticCorrection
        {
            // Reads one byte at 0x54 + Index and casts it to the enum.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x54 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _AutomaticCorrection = (AutomaticCorrectionType)retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-40, "Failed on get AutomaticCorrection");
                }

                return _AutomaticCorrection;
            }

            set
            {
                TestValues((int)value, 0, 3, "AutomaticCorrection");
                _AutomaticCorrectionDataSet = value;
                DirtyAutomaticCorrection = true;
            }
        }

        //31	AnalysisSetting	FocusCheck	Enum	2	0x00	2
        public FocusType FocusCheck
        {
            // Reads one byte at 0x48 + Index and casts it to the enum.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x48 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _FocusCheck = (FocusType)retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-41, "Failed on get FocusCheck");
                }

                return _FocusCheck;
            }

            set
            {
                TestValues((int)value, 0, 2, "FocusCheck");
                _FocusCheckDataSet = value;
                DirtyFocusCheck = true;
            }
        }

        //32	AnalysisSetting	ImageRatioCheck	Number	0	0x00	100
        public int ImageRatioCheck
        {
            // Reads one raw byte at 0x50 + Index; Apply writes it back as one byte, which the
            // 0–100 range keeps intact.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x50 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _ImageRatioCheck = retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-42, "Failed on get ImageRatioCheck");
                }

                return _ImageRatioCheck;
            }

            set
            {
                TestValues(value, 0, 100, "ImageRatioCheck");
                _ImageRatioCheckDataSet = value;
                DirtyImageRatioCheck = true;
            }
        }

        //34	AnalysisSetting	ProjectiveMappingResolution	Enum	0	0x00	5
        public ProjectiveMappingResolutionType ProjectiveMappingResolution
        {
            // Reads one byte at 0x60 + Index and casts it to the enum.
            get
            {
                byte[] fID = new byte[2];
                byte[] retBuff = new byte[200];
                int retSize = 0;

                fID[0] = (byte)0x76;
                fID[1] = (byte)(0x60 + Index);

                if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                {
                    _ProjectiveMappingResolution = (ProjectiveMappingResolutionType)retBuff[2];
                }
                else
                {
                    throw new SignatureCaptureException(-43, "Failed on get ProjectiveMappingResolution");
                }

                return _ProjectiveMappingResolution;
            }

            set
            {
                TestValues((int)value, 0, 5, "ProjectiveMappingResolution");
                _ProjectiveMappingResolutionDataSet = value;
                DirtyProjectiveMappingResolution = true;
            }
        }

        //35	AnalysisSetting	OutputFormat	Enum	0	0x00	1
        public OutputFormatMode OutputFormat
        {
            get
            {
                // With image conditioning, the format is derived from ICColorMode: any value above
                // zero reads as Binary, zero as GrayScale. Otherwise the format byte is read from
                // the device at 0x64 + Index.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Get the color mode and determine if this setting is binary or not
                    int test = (int)ICColorMode;
                    if (test > 0)
                        _OutputFormat = OutputFormatMode.Binary;
                    else
                        _OutputFormat = OutputFormatMode.GrayScale;
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = (byte)0x76;
                    fID[1] = (byte)(0x64 + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _OutputFormat = (OutputFormatMode)retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-44, "Failed on get OutputFormat");
                    }
                }

                return _OutputFormat;
            }

            set
            {
                TestValues((int)value, 0, 1, "OutputFormat");
                // With image conditioning, GrayScale stages ColorMode None and Binary stages
                // Monochrome_Normal; DirtyOutputFormat is cleared so Apply writes no legacy record
                // for this field.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Set the color mode to monochrome default for this enum
                    if ((int)value == (int)OutputFormatMode.GrayScale)
                        ICColorModeDataSet = ImageConditioning.ColorModeValue.None;
                    else if (value == OutputFormatMode.Binary)
                        ICColorModeDataSet = ImageConditioning.ColorModeValue.Monochrome_Normal;
                    updateICColorMode = true;
                    DirtyOutputFormat = false;
                }
                else
                {
                    _OutputFormatDataSet = value;
                    DirtyOutputFormat = true;
                }
            }
        }

        //36	AnalysisSetting	QualitySetting	Enum	100	0x00	100
        public byte QualitySetting
        {
            get
            {
                // With image conditioning, the value is ICOutputCompressionQuality cast to byte;
                // otherwise one byte is read at 0x5c + Index.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    _QualitySetting = (byte) ICOutputCompressionQuality;
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = (byte)0x76;
                    fID[1] = (byte)(0x5c + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _QualitySetting = retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-45, "Failed on get QualitySetting");
                    }
                }

                return _QualitySetting;
            }

            set
            {
                //Take care of image conditioning property while this call is made
                TestValues(value, 0, 100, "QualitySetting");

                //To set image quality by DCT
                SetScenarioImageQuality(Index, value);
                // Quality has already gone to SetScenarioImageQuality immediately, before staging.
                // On the image-conditioning path the legacy flag is cleared so Apply does not also
                // write field 0x5c + Index.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    ICOutputCompressionQualityDataSet = value;
                    updateICOutputCompressionQuality = true;
                    DirtyQualitySetting = false;
                }
                else
                {
                    _QualitySettingDataSet = value;
                    DirtyQualitySetting = true;
                }
            }
        }

        //37	AnalysisSetting	ContrastEnhancement	Enum	0	0x00	1
        public EnableDisable ContrastEnhancement
        {
            get
            {
                // Any ICContrastEnhancement above zero reads as Enable, not only the Photo value
                // the setter stages.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    int test = (int)ICContrastEnhancement;
                    if (test > 0)
                        _ContrastEnhancement = EnableDisable.Enable;
                    else
                        _ContrastEnhancement = EnableDisable.Disable;
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = (byte)0x76;
                    fID[1] = (byte)(0x6c + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _ContrastEnhancement = (EnableDisable)retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-46, "Failed on get ContrastEnhancement");
                    }
                }
                return _ContrastEnhancement;
            }

            set
            {
                TestValues((int)value, 0, 1, "ContrastEnhancement");
                // Enable stages the Photo contrast setting and Disable stages None; the legacy
                // flag is cleared so only the image-conditioning value is sent.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Actually disables or enables according to on or off
                    if ((int)value == (int)EnableDisable.Disable)
                        ICContrastEnhancementDataSet = ImageConditioning.ContrastEnhancementValue.None;
                    else if (value == EnableDisable.Enable)
                        ICContrastEnhancementDataSet = ImageConditioning.ContrastEnhancementValue.Photo;
                    updateICContrastEnhancement = true;
                    DirtyContrastEnhancement = false;
                }
                else
                {
                    _ContrastEnhancementDataSet = value;
                    DirtyContrastEnhancement = true;
                }
            }
        }

        //38	AnalysisSetting	Sharpening (Edge Enhancement)	Enum	1	0x00	1
        public EnableDisable Sharpening
        {
            get
            {
                // Reads through ICTextEnhancement: any value above zero counts as Enable.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    int test = (int)ICTextEnhancement;
                    if (test > 0)
                        _Sharpening = EnableDisable.Enable;
                    else
                        _Sharpening = EnableDisable.Disable;
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = (byte)0x76;
                    fID[1] = (byte)(0x70 + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _Sharpening = (EnableDisable)retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-47, "Failed on get Sharpening");
                    }
                }

                return _Sharpening;
            }

            set
            {
                TestValues((int)value, 0, 1, "Sharpening");
                // Enable stages Medium text enhancement and Disable stages None; the legacy flag
                // is cleared so field 0x70 + Index is not written.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Actually disables or enables according to on or off
                    if ((int)value == (int)EnableDisable.Disable)
                        ICTextEnhancementDataSet = ImageConditioning.TextEnhancementValue.None;
                    else if (value == EnableDisable.Enable)
                        ICTextEnhancementDataSet = ImageConditioning.TextEnhancementValue.Medium;
                    updateICTextEnhancement = true;
                    DirtySharpening = false;
                }
                else
                {
                    _SharpeningDataSet = value;
                    DirtySharpening = true;
                }
            }
        }

        //39	AnalysisSetting	Filtering	Number	0	0x00	255
        public byte Filtering
        {
            get
            {
                // The noise level is scaled back by 30; a level of 2 reads as 60.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    int test = ICNoiseReduction;
                    // We multiply the noise reduction level by 30 to get the same range for the end user.
                    _Filtering = (byte)((test * 30));
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = (byte)0x76;
                    fID[1] = (byte)(0x74 + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _Filtering = retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-48, "Failed on get Filtering");
                    }
                }

                return _Filtering;
            }

            set
            {
                TestValues(value, 0, 255, "Filtering");
                // Integer division turns the 0–255 input into a noise level: 0–29 gives 0, 30–59
                // gives 1, 95 gives 3 and 255 gives 8. Reading back multiplies by 30, so 95
                // returns 90.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //The value is read as 0-3, but would have been sent by the user as 0, 30, 60, or 90
                    ICNoiseReductionDataSet = value / 30;
                    updateICNoiseReduction = true;
                    DirtyFiltering = false;
                }
                else
                {
                    _FilteringDataSet = value;
                    DirtyFiltering = true;
                }
            }
        }

        //41	FileSetting	Filename	String(100)	\SigCap		NULL
        public string Filename
        {
            // Returns the stored, stripped name rather than querying the device.
            get
            {
                return _Filename;
            }

            set
            {
                // A null value throws on value.Length; the length is checked before the character
                // check, so both limits apply.
                TestValues(value.Length, 0, 100, "Filename");

                //Reject any filename containing invalid file characters i.e. '/', ':', '*', '<', '>', '|'
                //while allowing the folder path separator '\\'
                string filename = value;
                if (isInvalidFileName(filename))
                {
                    throw new SignatureCaptureException(-49, "File name cannot be used it contains one of the characters: /?:*<>| and no image file will be saved");
                }

                //Remove any File extensions i.e. .bmp from the end of the file name
                string tempExt = filename;
                // Only the text before the first '.' is kept, wherever that dot occurs:
                // "\\Sig.bmp" becomes "\\Sig", and a name with no dot is kept whole.
                string[] splitfile = tempExt.Split('.');
                if (splitfile.Length > 1)
                    _Filename = splitfile[0];
                else
                    _Filename = value;
                // Sent to the native library at once; no Apply call is needed.
                SetScenarioFilename(Index, _Filename);
            }
        }

        /// <summary>
        /// Returns true when any listed character appears; backslash is not in the list, so folder
        /// paths pass. IndexOfAny returns -1 only when none is found.
        /// </summary>
        private bool isInvalidFileName(string FileName)
        {
            string filename = "";
            char[] invalidchars = { '/', '?', ':', '*', '<', '>', '|', '\"' };

            filename = FileName;

            if (-1 == filename.IndexOfAny(invalidchars, 0))
                return false;
            else
                return true;
        }

        //42	FileSetting	FilePadding	Enum	0	0x00	2
        public FilePaddingType FilePadding
        {
            // Memory-backed; the setter validates 0–2 and calls SetScenarioFilePadding
            // immediately.
            get
            {
                return _filePad;
            }

            set
            {
                TestValues((int)value, 0, 2, "FilePadding");
                _filePad = value;
                SetScenarioFilePadding(Index, (int)_filePad);
            }
        }

        //43	FileSetting	FileOutputFormat	Enum	1	0x00	2
        public FileOutputFormatType FileOutputFormat
        {
            get
            {
                // With image conditioning, the compression maps to BMP, JPG or TIFF; a compression
                // value matching none of the three leaves _FileOutputFormat at its previous value.
                // Otherwise one byte is read at 0x68 + Index.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Get the Image conditioning property and map it to the file type output
                    int test = (int)ICOutputCompression;
                    if (test == (int)ImageConditioning.OutputCompressionValue.Bitmap)
                        _FileOutputFormat = FileOutputFormatType.BMP;
                    else if (test == (int)ImageConditioning.OutputCompressionValue.Jpeg)
                        _FileOutputFormat = FileOutputFormatType.JPG;
                    else if (test == (int)ImageConditioning.OutputCompressionValue.TIFF)
                        _FileOutputFormat = FileOutputFormatType.TIFF;
                }
                else
                {
                    byte[] fID = new byte[2];
                    byte[] retBuff = new byte[200];
                    int retSize = 0;

                    fID[0] = 0x76;
                    fID[1] = (byte)(0x68 + Index);

                    if (GetConfigInfo(fID, 2, retBuff, ref retSize))
                    {
                        _FileOutputFormat = (FileOutputFormatType)retBuff[2];
                    }
                    else
                    {
                        throw new SignatureCaptureException(-50, "Failed on FileOutputFormat");
                    }
                }
                return _FileOutputFormat;
            }

            set
            {
                TestValues((int)value, 0, 2, "FileOutputFormat");
                // With image conditioning, stages the matching OutputCompressionValue and clears
                // the legacy flag. On the legacy path Apply writes the byte to 0x68 + Index and
                // also calls SetScenarioFileType.
                if (SigCapImageConditioningStatus.SigCapImageConditioningSupported)
                {
                    //Convert to the proper output compression type
                    if (value == FileOutputFormatType.JPG)  //These three options are the same as listed in the old imagequality property
                        ICOutputCompressionDataSet = ImageConditioning.OutputCompressionValue.Jpeg;
                    else if ((int)value == (int)FileOutputFormatType.BMP)
                        ICOutputCompressionDataSet = ImageConditioning.OutputCompressionValue.Bitmap;
                    else if (value == FileOutputFormatType.TIFF)
                        ICOutputCompressionDataSet = ImageConditioning.OutputCompressionValue.TIFF;
                    updateICOutputCompression = true;
                    DirtyOutputCompression = false;
                }
                else
                {
                    _OutputCompressionDataSet = value;
                    DirtyOutputCompression = true;
                }
            }
        }

        /// <summary>
        /// Memory-backed; the setter validates 0–4 and calls SetScenarioDateTimePos immediately.
        /// </summary>
        public DateTimePositionType DateTimePosition
        {
            get
            {
                return _DateTimePosition;
            }

            set
            {
                TestValues((int)value, 0, 4, "DateTimePosition");
                _DateTimePosition = value;

                SetScenarioDateTimePos(Index, (int)_DateTimePosition);
            }
        }

        /// <summary>
        /// Memory-backed; the setter validates 0–7 and calls SetScenarioCaptionPos immediately.
        /// </summary>
        public CaptionPositionType CaptionPosition
        {
            get
            {
                return _CaptionPosition;
            }

            set
            {
                TestValues((int)value, 0, 7, "CaptionPosition");
                _CaptionPosition = value;

                SetScenarioCaptionPos(Index, (int)_CaptionPosition);
            }
        }

        /// <summary>
        /// Up to 64 characters, sent at once; a null value throws on value.Length before anything
        /// is stored.
        /// </summary>
        public string CaptionString
        {
            get
            {
                return _CaptionString;
            }

            set
            {
                TestValues(value.Length, 0, 64, "CaptionString");
                _CaptionString = value;

                SetScenarioCaptionString(Index, _CaptionString);
            }
        }

        /// <summary>
        /// Both bounds are inclusive; a failure throws ArgumentException whose message names the
        /// property, the range and the value, for example "allowed value: 0 - 2, current Value: 3".
        /// </summary>
        private void TestValues(int value, int min, int max, string PropertieName)
        {
            if (value < min || value > max)
            {
                throw new System.ArgumentException("Invalid Input Exception - Property Name: " +
                                                   PropertieName + ", allowed value: " +
                                                   min.ToString() + " - " +
                                                   max.ToString() + ", current Value: " +
                                                   value.ToString());
            }
        }

        /// <summary>
        /// Runs three phases in a fixed order: it packs the legacy records and sends them in one
        /// SetConfigInfo call, pushes flip and mirror, then assigns staged image-conditioning
        /// values to sigCapImageConditioning. Legacy dirty flags are cleared after the send;
        /// image-conditioning flags are cleared only inside the supported branch.
        /// </summary>
        public void Apply()
        {
            // Each record is 0x76, base ID + Index, then one value byte, two high-first bytes, or
            // 0x00, length and text for the mask. With every flag set the records total 94 bytes
            // (12 one-byte records × 3, 7 two-byte × 4, mask 4 + 26), within the 255 allocated.
            Byte[] retBuff = new Byte[255];
            int retSize = 0;


            // Records go into the buffer in this fixed order, each appended at retSize, which ends
            // as the used length passed to SetConfigInfo.
            if (DirtyMode == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x40 + Index);
                retBuff[retSize++] = (Byte)_ModeDataSet;
            }

            if (DirtyBarcodeIdentifier == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x44 + Index);
                retBuff[retSize++] = (Byte)_BarcodeIdentifierDataSet;
            }

            if (DirtyBarcodeLength == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x80 + Index);
                // GetBytes gives the four bytes of the int; after reversal on a little-endian host
                // they are high byte first, so b[2] and b[3] are the upper and lower bytes of the
                // low 16 bits. For example, 300 gives 00 00 01 2C, so 0x01, 0x2C are sent.
                byte[] b = BitConverter.GetBytes(_BarcodeLengthDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyBarcodeMask == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0xc0 + Index);
                // The length goes out as 0x00 followed by one byte; ASCII encoding yields one byte
                // per character, so len matches the encoded byte count.
                int len = _BarcodeMaskDataSet.Length;
                Byte[] tempA = new byte[len];
                ASCIIEncoding encoding = new ASCIIEncoding();
                tempA = encoding.GetBytes(_BarcodeMaskDataSet);
                retBuff[retSize++] = (byte)0x00;
                retBuff[retSize++] = (byte)len;
                for (int i = 0; i < len; i++)
                {
                    retBuff[retSize++] = tempA[i];
                }
                tempA = null;
                encoding = null;
            }

            if (DirtyBarcodeWidth == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x94 + Index);
                byte[] b = BitConverter.GetBytes(_BarcodeWidthDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyBarcodeHeight == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x98 + Index);
                byte[] b = BitConverter.GetBytes(_BarcodeHeightDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyHorizontalOffset == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x84 + Index);
                // A negative offset such as -175 becomes FF FF FF 51 after reversal, so 0xFF, 0x51
                // are sent and ToInt16 in the getter restores -175.
                byte[] b = BitConverter.GetBytes(_HorizontalOffsetDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyVerticalOffset == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x88 + Index);
                byte[] b = BitConverter.GetBytes(_VerticalOffsetDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyAreaWidth == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x8c + Index);
                byte[] b = BitConverter.GetBytes(_AreaWidthDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyAreaHeight == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x90 + Index);
                byte[] b = BitConverter.GetBytes(_AreaHeightDataSet);
                if (BitConverter.IsLittleEndian == true)
                {
                    Array.Reverse(b);
                }
                retBuff[retSize++] = b[2];
                retBuff[retSize++] = b[3];
            }

            if (DirtyAutomaticCorrection == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x54 + Index);
                retBuff[retSize++] = (Byte)_AutomaticCorrectionDataSet;
            }

            if (DirtyFocusCheck == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x48 + Index);
                retBuff[retSize++] = (Byte)_FocusCheckDataSet;
            }

            if (DirtyImageRatioCheck == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x50 + Index);
                retBuff[retSize++] = (Byte)_ImageRatioCheckDataSet;
            }

            if (DirtyProjectiveMappingResolution == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x60 + Index);
                retBuff[retSize++] = (Byte)_ProjectiveMappingResolutionDataSet;
            }

            // Set only on the legacy path; with image conditioning the format travels as ColorMode
            // instead.
            if (DirtyOutputFormat == true)
            {
                retBuff[retSize++] = 0x76;
                retBuff[retSize++] = (Byte)(0x64 + Index);
                retBuff[retSize++] = (Byte)_OutputFormatDataSet;
            }

            if (DirtyOutputCompression == true)
            {
                retBuff[retSize++] = 0x76; //76 ('v')
                retBuff[retSize++] = (Byte)(0x68 + Index); //68 + Index for compression
                retBuff[retSize++] = (Byte)_OutputCompressionDataSet;
                SetScenarioFileType(Index, (int)_OutputCompressionDataSet);
            }

            // Set only on the legacy path; the setter already called SetScenarioImageQuality on
            // both paths.
            if (DirtyQualitySetting == true)
            {
                retBuff[retSize++] = 0x76; //76 ('v')
                retBuff[retSize++] = (Byte)(0x5c + Index); //5c + Index for quality
                retBuff[retSize++] = (Byte)_QualitySettingDataSet; //Value - 1 to 100
            }

            if (DirtyContrastEnhancement == true)
            {
                retBuff[retSize++] = 0x76; //76 ('v')
                retBuff[retSize++] = (Byte)(0x6c + Index);
                retBuff[retSize++] = (Byte)_ContrastEnhancementDataSet;
            }

            if (DirtySharpening == true)
            {
                retBuff[retSize++] = 0x76; //76 ('v')
                retBuff[retSize++] = (Byte)(0x70 + Index);
                retBuff[retSize++] = (Byte)_SharpeningDataSet;
            }

            // Raw 0–255 value on the legacy path, without the division by 30 used for image
            // conditioning.
            if (DirtyFiltering== true)
            {
                retBuff[retSize++] = 0x76; //76 ('v')
                retBuff[retSize++] = (Byte)(0x74 + Index); // for noise value
                retBuff[retSize++] = (Byte)_FilteringDataSet; //Value 0 - 255
            }

            // Called even when no flag is set, in which case the size passed is zero.
            SetConfigInfo(retBuff, retSize);

            // The flags are cleared without checking SetConfigInfo's return value, so a later
            // Apply does not resend these values.
            DirtyMode = false;
            DirtyBarcodeIdentifier = false;
            DirtyBarcodeLength = false;
            DirtyBarcodeMask = false;
            DirtyBarcodeWidth = false;
            DirtyBarcodeHeight = false;
            DirtyHorizontalOffset = false;
            DirtyVerticalOffset = false;
            DirtyAreaWidth = false;
            DirtyAreaHeight = false;
            DirtyAutomaticCorrection = false;
            DirtyFocusCheck = false;
            DirtyImageRatioCheck = false;
            DirtyProjectiveMappingResolution = false;
            DirtyOutputFormat = false;
            DirtyOutputCompression = false;
            DirtyQualitySetting = false;
            DirtyContrastEnhancement = false;
            DirtySharpening = false;
            DirtyFiltering = false;

            retBuff = null;
            retSize = 0;

            // Flip and mirror are pushed on every Apply; a MissingMethodException from either
            // native call is rethrown as a new one naming that entry point.
            try
            {
                SetSigCapFlipPicture(Index, _FlipPicture);
            }
            catch (MissingMethodException e)
            {
                e.ToString();
                throw new MissingMethodException("The SetSigCapFlipPicture method does not exist");
            }

            try
            {
                SetSigCapMirrorPicture(Index, _MirrorPicture);
            }
            catch (MissingMethodException e)
            {
                e.ToString();
                throw new MissingMethodException("The SetSigCapMirrorPicture method does not exist");
            }

            // Only flagged settings are assigned. Compression and quality also update the
            // scenario's file type and image quality, so saved files follow the conditioning
            // values.
            if(SigCapImageConditioningStatus.SigCapImageConditioningSupported)
            {
                if( updateICContrastEnhancement)
                    sigCapImageConditioning.ContrastEnhancement = ICContrastEnhancementDataSet;
                if( updateICTextEnhancement)
                    sigCapImageConditioning.TextEnhancement = ICTextEnhancementDataSet;
                if( updateICImageRotation)
                    sigCapImageConditioning.ImageRotation = ICImageRotationDataSet;
                if( updateICNoiseReduction)
                    sigCapImageConditioning.NoiseReduction = ICNoiseReductionDataSet;
                if( updateICImageLightingCorrection)
                    sigCapImageConditioning.ImageLightingCorrection = ICImageLightingCorrectionDataSet;
                if( updateICBrightness)
                    sigCapImageConditioning.Brightness = ICBrightnessDataSet;
                if( updateICColorMode)
                    sigCapImageConditioning.ColorMode = ICColorModeDataSet;
                if( updateICColorModeBrightnessThreshold)
                    sigCapImageConditioning.ColorModeBrightnessThreshold = ICColorModeBrightnessThresholdDataSet;
                if( updateICOutputCompression )
                {
                    sigCapImageConditioning.OutputCompression = ICOutputCompressionDataSet;
                    SetScenarioFileType(Index, (int)ICOutputCompressionDataSet);
                }
                // SetScenarioImageQuality runs before the ImageConditioning assignment for the
                // same staged value.
                if (updateICOutputCompressionQuality)
                {
                    SetScenarioImageQuality(Index, ICOutputCompressionQualityDataSet);
                    sigCapImageConditioning.OutputCompressionQuality = ICOutputCompressionQualityDataSet;
                }
                //Reset flags
                updateICContrastEnhancement = false;
                updateICTextEnhancement = false;
                updateICImageRotation = false;
                updateICNoiseReduction = false;
                updateICImageLightingCorrection = false;
                updateICBrightness = false;
                updateICColorMode = false;
                updateICColorModeBrightnessThreshold = false;
                updateICOutputCompression = false;
                updateICOutputCompressionQuality = false;
            }
        }

        /// <summary>
        /// Stored only; the value reaches the native library at the next Apply.
        /// </summary>
        public Boolean FlipPicture
        {
            get
            {
                return _FlipPicture;
            }

            set
            {
                _FlipPicture = value;
            }
        }

        /// <summary>
        /// Stored only; the value reaches the native library at the next Apply.
        /// </summary>
        public Boolean MirrorPicture
        {
            get
            {
                return _MirrorPicture;
            }

            set
            {
                _MirrorPicture = value;
            }
        }
        #endregion
    }
}
