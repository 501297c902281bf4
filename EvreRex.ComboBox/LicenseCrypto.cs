/// <summary>
/// Turns a date into Base64 text with Rijndael in CBC mode and turns it back. The key is the ASCII
/// text of a volume serial number, so the text only decrypts to the same date where that serial,
/// the StringTable initialization vector and the date format all match. EncryptDate and DecryptDate
/// build identical parameter sets before calling Encrypt and Decrypt.
/// </summary>
internal sealed class LicenseCrypto {
    [System.Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint = "GetVolumeInformation")]
    private static extern long GetVolumeInformation(string rootPathName, System.Text.StringBuilder volumeNameBuffer, uint volumeNameSize, ref uint volumeSerialNumber, ref uint maximumComponentLength, ref uint fileSystemFlags, System.Text.StringBuilder fileSystemNameBuffer, uint fileSystemNameSize);
    public LicenseCrypto() {
    }
    /// <summary>
    /// Encodes the plain text as UTF-8 and the key and IV as ASCII, writes the text through a CBC
    /// encryptor into memory, and returns the cipher bytes as Base64.
    /// </summary>
    public static string Encrypt(string plainText, string key, string salt, string hashName, int iterations, string initVector, int keySize) {
        byte[] initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector);
        System.Text.Encoding.ASCII.GetBytes(salt);
        byte[] plainTextBytes = System.Text.Encoding.UTF8.GetBytes(plainText);
        byte[] keyBytes = System.Text.Encoding.ASCII.GetBytes(key);
        System.Security.Cryptography.RijndaelManaged rijndael = new System.Security.Cryptography.RijndaelManaged();
        rijndael.Mode = System.Security.Cryptography.CipherMode.CBC;
        System.Security.Cryptography.ICryptoTransform encryptor = rijndael.CreateEncryptor(keyBytes, initVectorBytes);
        System.IO.MemoryStream memoryStream = new System.IO.MemoryStream();
        System.Security.Cryptography.CryptoStream cryptoStream = new System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write);
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length);
        // Writes the final padded block. Without it, ToArray would miss the last block.
        cryptoStream.FlushFinalBlock();
        byte[] cipherTextBytes = memoryStream.ToArray();
        memoryStream.Close();
        cryptoStream.Close();
        string cipherText = System.Convert.ToBase64String(cipherTextBytes);
        return cipherText;
    }
    /// <summary>
    /// Reverses Encrypt: decodes the Base64 text, decrypts it with the same key and IV bytes, and
    /// decodes the result as UTF-8. A different key or IV yields other bytes or a cryptographic
    /// exception.
    /// </summary>
    public static string Decrypt(string cipherText, string key, string salt, string hashName, int iterations, string initVector, int keySize) {
        byte[] initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector);
        System.Text.Encoding.ASCII.GetBytes(salt);
        byte[] cipherTextBytes = System.Convert.FromBase64String(cipherText);
        byte[] keyBytes = System.Text.Encoding.ASCII.GetBytes(key);
        System.Security.Cryptography.RijndaelManaged rijndael = new System.Security.Cryptography.RijndaelManaged();
        rijndael.Mode = System.Security.Cryptography.CipherMode.CBC;
        System.Security.Cryptography.ICryptoTransform decryptor = rijndael.CreateDecryptor(keyBytes, initVectorBytes);
        System.IO.MemoryStream memoryStream = new System.IO.MemoryStream(cipherTextBytes);
        System.Security.Cryptography.CryptoStream cryptoStream = new System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read);
        // The padded cipher text is at least as long as the plain text, so a buffer of the
        // cipher's length is large enough.
        byte[] plainTextBytes = new byte[cipherTextBytes.Length];
        int decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length);
        memoryStream.Close();
        cryptoStream.Close();
        // Only decryptedByteCount bytes are decoded, so the unused tail of the buffer is dropped.
        string plainText = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount);
        return plainText;
    }
    /// <summary>
    /// Appends a StringTable suffix to the drive name and asks Win32 GetVolumeInformation for that
    /// volume's serial, which it returns as a decimal string. If the call fails, serialNumber keeps
    /// its initial 0 and the result is "0".
    /// </summary>
    internal static string GetVolumeSerial(string drive) {
        uint serialNumber = 0u;
        uint maxComponentLength = 0u;
        System.Text.StringBuilder volumeName = new System.Text.StringBuilder(256);
        uint fileSystemFlags = 0u;
        System.Text.StringBuilder fileSystemName = new System.Text.StringBuilder(256);
        drive += StringTable.GetString(1078647048);
        GetVolumeInformation(drive, volumeName, (uint)volumeName.Capacity, ref serialNumber, ref maxComponentLength, ref fileSystemFlags, fileSystemName, (uint)fileSystemName.Capacity);
        return System.Convert.ToString(serialNumber);
    }
    internal static string EncryptDate(System.DateTime date) {
        // The short date uses the current culture, and DecryptDate parses it the same way, so a
        // round trip needs the same culture settings. The time of day is not kept.
        string plainText = date.ToShortDateString();
        // The key ties the cipher text to the serial of one fixed volume.
        string key = GetVolumeSerial(StringTable.GetString(1078647153));
        string salt = StringTable.GetString(1078647161);
        string hashName = StringTable.GetString(1078647145);
        int iterations = 2;
        string initVector = StringTable.GetString(1078647124);
        int keySize = 256;
        string cipherText = Encrypt(plainText, key, salt, hashName, iterations, initVector, keySize);
        return cipherText;
    }
    internal static System.DateTime DecryptDate(string cipherText) {
        string key = GetVolumeSerial(StringTable.GetString(1078647153));
        string salt = StringTable.GetString(1078647161);
        string hashName = StringTable.GetString(1078647145);
        int iterations = 2;
        string initVector = StringTable.GetString(1078647124);
        int keySize = 256;
        string plainText = Decrypt(cipherText, key, salt, hashName, iterations, initVector, keySize);
        // Convert.ToDateTime throws FormatException when the decrypted text is not a date in the
        // current culture.
        return System.Convert.ToDateTime(plainText);
    }
}
