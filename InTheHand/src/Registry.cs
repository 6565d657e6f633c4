/*
 * Declares the coredll.dll registry functions, root keys and value types that Device and Owner use
 * to read device identity and owner data and to write owner data back.
 */
using System.Runtime.InteropServices;



namespace InTheHand 
{
    /// <summary>
    /// DllImports Registry calls and declares the key changes requrired by the Pocket PC Owner Information Screen
    /// </summary>
    internal class Registry {
        internal const uint HKEY_LOCAL_MACHINE = 0x80000002;
        internal const uint HKEY_CURRENT_USER = 0x80000001;
        internal const int REG_SZ = 1;
        internal const int REG_BINARY = 3;

        /// <summary>
        /// Each function returns a native status code, which callers here ignore; phkResult
        /// receives the handle the other calls take.
        /// </summary>
        [DllImport("coredll.dll")]
        internal static extern int RegOpenKeyEx(
            uint hKey,    
            string lpSubKey,   
            int ulOptions,                                         
            int samDesired,     
            ref uint phkResult    
            );

        /// <summary>
        /// lpcbData is a byte count on input and receives the bytes read, so a char[] buffer needs
        /// twice its length.
        /// </summary>
        [DllImport("coredll.dll")]
        internal static extern int RegQueryValueEx(
            uint hKey,
            string lpValueName,
            int lpReserved,
            ref int lpType,
            char[] lpData,
            ref int lpcbData
            );

        /// <summary>
        /// Binds to RegSetValueExW; lpcbData is the byte count written from lpData.
        /// </summary>
        [DllImport("coredll.dll", EntryPoint = "RegSetValueExW")]
        internal static extern int RegSetValueEx(
            uint hKey,         
            string lpValueName,   
            int lpReserved,      
            int lpType,             
            char[] lpData,        
            int lpcbData       
            );


        [DllImport("coredll.dll")]
        internal static extern int RegCloseKey(
            uint hKey   
            );

    }

}
