/*
 * Holds the device owner record and the owner notes, read from the binary Owner and Notes values
 * under \ControlPanel\Owner in HKEY_CURRENT_USER. The constructor loads both into char buffers
 * once. The properties then read and write fixed-width char fields inside those buffers. Nothing
 * reaches the registry until Save writes both buffers back, and Clear blanks them in memory only,
 * so it too needs a Save to take effect.
 */
using System;

namespace InTheHand 
{
    public class Owner
    {
        /// <summary>
        /// Field layout in chars within data: Name 0–35, Company 36–71, Address 72–257, Telephone
        /// 258–282 and Email 283–383. Email ends exactly at the 384-char end of the buffer.
        /// </summary>
        private const ushort NameLength = 36;
        private const ushort CompanyOffset = 36;
        private const ushort CompanyLength = 36;
        private const ushort AddressOffset = 72;
        private const ushort AddressLength = 186;
        private const ushort TelephoneOffset = 258;
        private const ushort TelephoneLength = 25;
        private const ushort EmailOffset = 283;
        private const ushort EmailLength = 101;
        private char[] data;
        private char[] notes;

        /// <summary>
        /// Sizes are in bytes, two per char: the whole buffers, which Save writes back.
        /// </summary>
        private int OwnerLength = 768;
        private int NotesLength = 512;

        public Owner() 
        {
            // New arrays are all '\0', so a value that is missing or shorter than the buffer
            // leaves the rest blank; the registry return codes are not checked.
            data = new char[OwnerLength/2];
            notes = new char[NotesLength/2];
            uint phkResult = 0;  
            int lpType = Registry.REG_BINARY;
            Registry.RegOpenKeyEx(Registry.HKEY_CURRENT_USER,"\\ControlPanel\\Owner",0,0,ref phkResult);    
            // The calls get copies of the sizes, since they overwrite them with the byte count read.
            int ownerRead = OwnerLength, notesRead = NotesLength;
            Registry.RegQueryValueEx(phkResult,"Owner",0,ref lpType,data,ref ownerRead);
            Registry.RegQueryValueEx(phkResult,"Notes",0,ref lpType,notes,ref notesRead);
            Registry.RegCloseKey(phkResult);         
        }
        public string Name 
        {	
            get 
            {
                // Cuts at the first '\0' inside the field, then trims trailing nulls and spaces;
                // the other record fields only trim trailing nulls.
                string thisString = (new String(data,0,NameLength));
                int i = thisString.IndexOf('\0');
                if (i > -1)
                    thisString = thisString.Substring(0,i);
                return thisString.TrimEnd(new char[] {'\0', ' '});                
            }
            set 
            {
                // A value of 35 or more chars has its first 35 copied, and char 35 keeps whatever
                // it held. A shorter value is copied and the rest of the field nulled, so 'Bob'
                // leaves chars 3–35 as '\0'.
                if (value.Length > (NameLength - 1)) 
                    value.CopyTo(0,data,0,NameLength - 1);
                else 
                { 
                    value.CopyTo(0,data,0,value.Length);
                    PadWithNulls(data,value.Length,NameLength);
                }
            }
        }
        public string Company 
        {
            get 
            {
                              // Company, Address, Telephone and Email follow the Name setter
                              // pattern at their own offsets, writing at most Length-1 chars;
                              // their getters return the whole field minus trailing nulls.
                              string thisString = (new String(data,CompanyOffset,CompanyLength));
                return thisString.TrimEnd(new char[] {'\0'});
            }
            set 
            {
                if (value.Length > (CompanyLength - 1))
                    value.CopyTo(0,data,CompanyOffset,CompanyLength-1);
                else {
                    value.CopyTo(0,data,CompanyOffset,value.Length);
                    PadWithNulls(data,CompanyOffset+value.Length,CompanyOffset + CompanyLength);
                }
            }
        }
        public string Address 
        {
            get 
            {
                string thisString = (new String(data,AddressOffset,AddressLength));
                return thisString.TrimEnd(new char[] {'\0'});
            }
            set 
            {
                if (value.Length > (AddressLength - 1))
                    value.CopyTo(0,data,AddressOffset,AddressLength-1);
                else 
                {
                    value.CopyTo(0,data,AddressOffset,value.Length);
                    PadWithNulls(data,AddressOffset+value.Length,AddressOffset + AddressLength);
                }
            }


        }
        public string Telephone 
        {			
            get 
            {
                string thisString = (new String(data,TelephoneOffset,TelephoneLength));
                return thisString.TrimEnd(new char[] {'\0'});
            }
            set 
            {
                if (value.Length > (TelephoneLength - 1))
                    value.CopyTo(0,data,TelephoneOffset,TelephoneLength-1);
                else 
                {
                    value.CopyTo(0,data,TelephoneOffset,value.Length);
                    PadWithNulls(data,TelephoneOffset+value.Length,TelephoneOffset + TelephoneLength);
                }
            }
        }
        public string Email 
        {			
            get 
            {
                string thisString = (new String(data,EmailOffset,EmailLength));
                return thisString.TrimEnd(new char[] {'\0'});
            }
            set 
            {
                if (value.Length > (EmailLength - 1))
                    value.CopyTo(0,data,EmailOffset,EmailLength-1);
                else 
                {
                    value.CopyTo(0,data,EmailOffset,value.Length);
                    PadWithNulls(data,EmailOffset+value.Length,EmailOffset + EmailLength);
                }
            }
        }
        public string Notes 
        {		
            get 
            {
                string thisString = new String(notes);
                return thisString.TrimEnd(new char[] {'\0'});
            }
            set 
            {
                // Unlike the record fields, notes may fill all 256 chars with none held back;
                // longer text is cut at 256.
                if (value.Length >= (NotesLength/2))
                    value.CopyTo(0,notes,0,(NotesLength/2));
                else 
                {
                    value.CopyTo(0,notes,0,value.Length);
                    PadWithNulls(notes,value.Length,(NotesLength/2));
                }
            }
        }
        public void Save() 
        {
            uint phkResult = 0;  
            Registry.RegOpenKeyEx(Registry.HKEY_CURRENT_USER,"\\ControlPanel\\Owner",0,0,ref phkResult);    
            // Writes the whole record and notes buffers, whatever size they were read at.
            Registry.RegSetValueEx(phkResult,"Owner",0,Registry.REG_BINARY,data,OwnerLength);
            Registry.RegSetValueEx(phkResult,"Notes",0,Registry.REG_BINARY,notes,NotesLength);
            Registry.RegCloseKey(phkResult);         
        }
        public void Clear() 
        {
            // Only the in-memory buffers change; the registry keeps its values until Save.
            PadWithNulls(data,0,data.Length);
            PadWithNulls(notes,0,notes.Length);
        }
        /// <summary>
        /// Nulls array[startPosition] up to but not including array[endPosition]; nothing happens
        /// when start is not below end.
        /// </summary>
        private void PadWithNulls(char[] array, int startPosition, int endPosition) 
        {
            for (int i=startPosition;i<endPosition;i++)
                array[i] = '\0';
        }
    }

}
