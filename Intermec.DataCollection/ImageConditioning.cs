using System;
using System.Runtime.InteropServices;

namespace Intermec.DataCollection
{
    /// <summary>
    /// Image conditioning settings of one image kind (documents, video preview, snapshots or a
    /// signature capture scenario), kept by the imager as one record.
    /// </summary>
    /// <remarks>
    /// The record is the command given to the constructor: [response ID][setting ID][length high]
    /// [length low = 20] and 20 data bytes. The data bytes are laid out as scenario.cs names them
    /// when it builds its command: 0 version update, 1 contrast enhancement, 2 text enhancement,
    /// 3 image rotation, 4 noise reduction, 5 image lighting correction, 6 brightness, 7 color mode,
    /// 8 color mode brightness threshold, 9 output file type, 10 filter, 11-16 background,
    /// 17 projective mapping resolution (subsampling), 18 output compression, 19 output image
    /// quality. Each property reads the record from the imager; each change writes it back. An
    /// imager without the record yet is given the command's own values.
    /// </remarks>
    public class ImageConditioning
    {
        [DllImport("ITCImager.DLL", EntryPoint = "GetConfigInfo")]
        internal static extern bool GetConfigInfo(byte[] rgbCommandBuff, int CommandSize, byte[] retBuffer, ref int retBufferSize);

        [DllImport("ITCImager.DLL", EntryPoint = "SetConfigInfo")]
        internal static extern bool SetConfigInfo(byte[] rgbCommandBuff, int CommandSize);

        [DllImport("ITCImager.DLL", EntryPoint = "GetImageConditioningStatus")]
        internal static extern bool GetImageConditioningStatus(byte[] rgbCommandBuff, int CommandSize, byte[] retBuffer, ref int retBufferSize);

        private const int DATA = 4;
        private const int CONTRAST_ENHANCEMENT = 1, TEXT_ENHANCEMENT = 2, IMAGE_ROTATION = 3, NOISE_REDUCTION = 4,
            IMAGE_LIGHTING_CORRECTION = 5, BRIGHTNESS = 6, COLOR_MODE = 7, COLOR_MODE_BRIGHTNESS_THRESHOLD = 8,
            SUBSAMPLING = 17, OUTPUT_COMPRESSION = 18, OUTPUT_COMPRESSION_QUALITY = 19;

        private byte[] Record;

        /// <summary>Image conditioning for the record named by ResponseID and SettingID.</summary>
        public ImageConditioning(byte[] Command, int CommandSize, byte ResponseID, byte SettingID)
        {
            Record = new byte[CommandSize];
            Array.Copy(Command, Record, CommandSize);
            Record[0] = ResponseID;
            Record[1] = SettingID;
            if (!ReadRecord())
                SetConfigInfo(Record, Record.Length);
        }

        private bool ReadRecord()
        {
            byte[] command = { Record[0], Record[1] };
            byte[] retBuffer = new byte[256];
            int retSize = 0;
            if (!GetConfigInfo(command, 2, retBuffer, ref retSize) || retSize != Record.Length)
                return false;
            Array.Copy(retBuffer, Record, retSize);
            return true;
        }

        private int Read(int index)
        {
            if (!ReadRecord())
                throw new ImagerException(-1, "Failed on get image conditioning");
            return Record[DATA + index];
        }

        private void Write(int index, int value, int min, int max, string PropertyName)
        {
            if (value < min || value > max)
                throw new ArgumentException("Invalid Input Exception - Property Name: " + PropertyName + ", allowed value: " + min.ToString() + " - " + max.ToString() + ", current Value: " + value.ToString());
            ReadRecord();
            Record[DATA + index] = (byte)value;
            if (!SetConfigInfo(Record, Record.Length))
                throw new ImagerException(-2, "Failed on set image conditioning");
        }

        private void Write(int index, Enum value, string PropertyName)
        {
            int number = Convert.ToInt32(value);
            if (!Enum.IsDefined(value.GetType(), value))
                throw new ArgumentException("Invalid Input Exception - Property Name: " + PropertyName + ", current Value: " + number.ToString());
            Write(index, number, 0, 255, PropertyName);
        }

        /// <summary>The imager's image conditioning version, e.g. 1.0; 0 when it reports none.</summary>
        public double CurrentImageConditioningVersion
        {
            get
            {
                byte[] command = { 0x20, 0x80 };
                byte[] retBuffer = new byte[64];
                int retSize = 0;
                if (!GetImageConditioningStatus(command, 2, retBuffer, ref retSize) || retSize < 4)
                    return 0;
                return (double)retBuffer[2] + ((double)retBuffer[3]) / 10.0;
            }
        }

        public ContrastEnhancementValue ContrastEnhancement
        {
            get { return (ContrastEnhancementValue)Read(CONTRAST_ENHANCEMENT); }
            set { Write(CONTRAST_ENHANCEMENT, value, "ContrastEnhancement"); }
        }

        public TextEnhancementValue TextEnhancement
        {
            get { return (TextEnhancementValue)Read(TEXT_ENHANCEMENT); }
            set { Write(TEXT_ENHANCEMENT, value, "TextEnhancement"); }
        }

        public ImageRotationValue ImageRotation
        {
            get { return (ImageRotationValue)Read(IMAGE_ROTATION); }
            set { Write(IMAGE_ROTATION, value, "ImageRotation"); }
        }

        /// <summary>Noise reduction level 0 - 3.</summary>
        public int NoiseReduction
        {
            get { return Read(NOISE_REDUCTION); }
            set { Write(NOISE_REDUCTION, value, 0, 3, "NoiseReduction"); }
        }

        public ImageLightingCorrectionValue ImageLightingCorrection
        {
            get { return (ImageLightingCorrectionValue)Read(IMAGE_LIGHTING_CORRECTION); }
            set { Write(IMAGE_LIGHTING_CORRECTION, value, "ImageLightingCorrection"); }
        }

        /// <summary>Brightness level 0 - 255.</summary>
        public int Brightness
        {
            get { return Read(BRIGHTNESS); }
            set { Write(BRIGHTNESS, value, 0, 255, "Brightness"); }
        }

        public ColorModeValue ColorMode
        {
            get { return (ColorModeValue)Read(COLOR_MODE); }
            set { Write(COLOR_MODE, value, "ColorMode"); }
        }

        public ColorModeBrightnessThresholdValue ColorModeBrightnessThreshold
        {
            get { return (ColorModeBrightnessThresholdValue)Read(COLOR_MODE_BRIGHTNESS_THRESHOLD); }
            set { Write(COLOR_MODE_BRIGHTNESS_THRESHOLD, value, "ColorModeBrightnessThreshold"); }
        }

        public OutputCompressionValue OutputCompression
        {
            get { return (OutputCompressionValue)Read(OUTPUT_COMPRESSION); }
            set { Write(OUTPUT_COMPRESSION, value, "OutputCompression"); }
        }

        /// <summary>Output compression quality 0 - 100.</summary>
        public int OutputCompressionQuality
        {
            get { return Read(OUTPUT_COMPRESSION_QUALITY); }
            set { Write(OUTPUT_COMPRESSION_QUALITY, value, 0, 100, "OutputCompressionQuality"); }
        }

        public SubsamplingValue Subsampling
        {
            get { return (SubsamplingValue)Read(SUBSAMPLING); }
            set { Write(SUBSAMPLING, value, "Subsampling"); }
        }

        /// <summary>Contrast enhancement; a value above None enables it.</summary>
        public enum ContrastEnhancementValue { None = 0, Photo = 1 }

        /// <summary>Text enhancement; a value above None enables it.</summary>
        public enum TextEnhancementValue { None = 0, Medium = 1 }

        public enum ImageRotationValue { No = 0, Right_90 = 1, Left_90 = 2, UpsideDown_180 = 3 }

        public enum ImageLightingCorrectionValue { Off = 0, Low = 1, Medium = 2, High = 3 }

        /// <summary>Color mode; a value above None enables it.</summary>
        public enum ColorModeValue { None = 0, Monochrome_Normal = 1 }

        /// <summary>Index value of the brightness threshold.</summary>
        public enum ColorModeBrightnessThresholdValue { Index0 = 0, Index1 = 1, Index2 = 2, Index3 = 3 }

        /// <summary>The output file type; the values are those of scenario.FileOutputFormatType.</summary>
        public enum OutputCompressionValue { Bitmap = 0, Jpeg = 1, TIFF = 2 }

        public enum SubsamplingValue { None = 0, XY_1_2 = 1, XY_1_4 = 2 }
    }
}
