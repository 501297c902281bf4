/*
 * Process-wide flag; when true, TImage.ImageFromFile stores the file name without loading the
 * image.
 */
namespace EvreRex.iMenu
{
    public class WinCESettings
    {
        public static bool UsePngLibrary;
    }
}
