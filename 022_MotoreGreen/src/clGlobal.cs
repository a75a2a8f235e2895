/*
 * Static slot for the loaded input: caricaDati fills clInput and Calcola reads it.
 */
namespace MotoreGreen
{
    public class clGlobal
    {
        public static clInput clInput;
        public static string Folder_Archivi;
    }
    

}
