/*
 * Reads identity details of a Windows CE device. Name and Description come from string values
 * under the \Ident key of HKEY_LOCAL_MACHINE, read through the Registry imports. ID asks the HAL
 * for its device-ID record through KernelIoControl and formats it as hex text. Each property
 * opens, queries and closes on every get, so no state is kept between calls.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
 
namespace InTheHand
{
    public class Device
    {
        public string Name 
        {	
            get 
            {
                // The size is given in bytes while the array is sized in chars of two bytes each,
                // so 32 bytes gives a 16-char buffer. The array starts as all '\0', and the return
                // codes of the three calls are not checked.
                uint phkResult = 0;  
		        int lpcbData = 32;
		        char[] lpData = new char[lpcbData/2];
		        int lpType = Registry.REG_SZ;
                Registry.RegOpenKeyEx(Registry.HKEY_LOCAL_MACHINE,"\\Ident",0,0,ref phkResult);    
		        Registry.RegQueryValueEx(phkResult,"Name",0,ref lpType,lpData,ref lpcbData);
		        Registry.RegCloseKey(phkResult);         
                // The buffer's trailing '\0' characters past the name are trimmed.
                return (new string(lpData)).TrimEnd('\0');                
            }
        }
        public string Description 
        {	
            get 
            {
                // Same steps as Name with a 72-byte limit, so at most 36 chars come back.
                uint phkResult = 0;  
		        int lpcbData = 72;
		        char[] lpData = new char[lpcbData/2];
		        int lpType = Registry.REG_SZ;
		        Registry.RegOpenKeyEx(Registry.HKEY_LOCAL_MACHINE,"\\Ident",0,0,ref phkResult);    
		        Registry.RegQueryValueEx(phkResult,"Desc",0,ref lpType,lpData,ref lpcbData);
		        Registry.RegCloseKey(phkResult);         
                return (new string(lpData)).TrimEnd('\0');
            }
        }
        
        static int FILE_DEVICE_HAL     = 0x00000101;
        static int FILE_ANY_ACCESS     = 0x00000000;
        static int METHOD_BUFFERED     = 0x00000000;
        
        /// <summary>
        /// Packs the fields in the Windows CTL_CODE layout: device type in the high 16 bits, access
        /// at bit 14, function number 21 at bit 2 and method in the low bits, giving 0x01010054.
        /// </summary>
        static int IOCTL_HAL_GET_DEVICEID = (FILE_DEVICE_HAL << 16) | (FILE_ANY_ACCESS << 14) | (21 << 2) | METHOD_BUFFERED;

        [DllImport("coredll.dll")]
        static extern bool KernelIoControl(int IoControlCode, IntPtr InputBuffer,
          int InputBufferSize, byte[] OutputBuffer, int OutputBufferSize,
          ref int BytesReturned);

        public string ID{	
            get {
                Console.WriteLine(IOCTL_HAL_GET_DEVICEID.ToString());
                byte[] outBuffer = new byte[256];
                int BytesReturned = 0;
                bool result = KernelIoControl(IOCTL_HAL_GET_DEVICEID, 
                      IntPtr.Zero, 0, outBuffer, outBuffer.Length,
                      ref BytesReturned);
                if (!result) return null;

                // The record keeps positions at fixed places: the int at byte 4 locates the ID
                // bytes, the int at byte 12 locates the preset bytes, and the int at byte 16 gives
                // their count. All offsets are counted from the start of outBuffer.
                int offsetID = BitConverter.ToInt32(outBuffer, 0x004);
                int offsetPresetID = BitConverter.ToInt32(outBuffer, 0x00C);
                int PresetIDBytes = BitConverter.ToInt32(outBuffer, 0x010);
                StringBuilder DeviceID = new StringBuilder();
                // The 10 bytes at offsetID become one 32-bit group and three 16-bit hex groups,
                // then each preset byte follows as two hex digits. For example, groups 12345678,
                // 0001, 0002 and 0003 with preset bytes 0A and FF give
                // 12345678-0001-0002-0003-0AFF.
                DeviceID.Append(
                    string.Format("{0:X8}-{1:X4}-{2:X4}-{3:X4}-",
                       BitConverter.ToInt32(outBuffer, offsetID),
                       BitConverter.ToInt16(outBuffer, offsetID + 4),
                       BitConverter.ToInt16(outBuffer, offsetID + 6),
                       BitConverter.ToInt16(outBuffer, offsetID + 8)));
                for (int i = offsetPresetID; 
                    i < (offsetPresetID + PresetIDBytes); 
                    i++)
                {
                    DeviceID.Append(string.Format("{0:X2}", outBuffer[i]));
                }
                return DeviceID.ToString(); 
            }
        }
    }
}
