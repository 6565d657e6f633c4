/*
 * Validates a registration key against the device owner's name. The key must equal a five-digit
 * number, which comes from running a caller-supplied postfix expression over that name. Check and
 * RegistrationForm both reach CheckRPN, which reads the name through a new Owner, decodes the
 * expression bytes as ASCII and hands both to DoRPN. DoRPN evaluates the expression once per
 * character of a shortened name, feeding each result into the next run as 'key'. The last result,
 * zero-padded, is the code compared with the key.
 */
using System;
using System.Collections;
using System.Text;

namespace InTheHand {

    public class Registration {
        /// <summary>
        /// The private constructor stops code outside the class from creating instances; every
        /// member is static.
        /// </summary>
        private Registration()
        {
        }

        /// <summary>
        /// Names of 10 chars or fewer are used whole; longer ones keep their first 5 and last 5
        /// chars. For example, 'ABCDEFGHIJKL' has 12 chars, so j = 2, and indices 0–4 and 7–11 give
        /// 'ABCDEHIJKL'.
        /// </summary>
        private static char[] TrimName(string sName)
        {
            if (sName.Length <= 10) 
            {
                return sName.ToCharArray();
            }
            char[] myarray = sName.ToCharArray();
            char[] myarray2 = new char[10];
            int i;
            for (i=0;i<5;i++) 
            {
                myarray2[i] = myarray[i];
            }
            int j = myarray.Length - 10;
            for (i = 5; i < 10; i++) 
            {
                myarray2[i] = myarray[i + j];
            }
            return myarray2;
        }

        /// <summary>
        /// True only for non-empty text that int.Parse accepts; null, empty or unparsable text
        /// gives false instead of an exception.
        /// </summary>
        private static bool IsInteger(string str)
        {
            if (str == null) 
                return false;
            if (str.Length == 0)
                return false;
            try 
            {
                int.Parse(str);
                return true;
            }
            catch 
            {
                return false;
            }
        }
          
        /// <summary>
        /// Use this function to check if basic registration requirements have been met
        /// </summary>
        /// <param name="RPN">RPN is an ASCII encoded expression in reverse Polish notation</param>
        /// <param name="key">The serial key the that is to be validated</param>
        /// <returns>true or false</returns>
        public static bool Check(byte[] RPN,string key) 
        {
            // GetCallingAssembly here names the assembly that called Check.
            return CheckRPN(System.Reflection.Assembly.GetCallingAssembly().FullName,RPN,key);
        }

        /// <summary>
        /// Evaluates the expression over the device owner's name and compares the result with the key.
        /// </summary>
        /// <param name="byref">Full name of the calling assembly</param>
        internal static bool CheckRPN(string byref,byte[] RPN,string key) 
        {
            // Owner's constructor reads the registry, so the name is read fresh on every check.
            Owner o = new Owner();
            string testString = Encoding.ASCII.GetString(RPN,0,RPN.Length);

            // DoRPN overwrites this once the name is non-empty. The string comparison is exact, so
            // the key must carry all five digits with leading zeros: '00131', not '131'.
            string calcString = "00000";

            // A failed evaluation rejects the key even if the digits would match.
            if (!DoRPN(testString,o.Name,ref calcString)) 
            {
                return false;
            }
            else
            {
                if (key == calcString)
                    return true;
                else return false;
            }
        }

        private static bool DoRPN(string RPN, string name, ref string code)
        {
            // Maps each operator or operand token to a case number for the switch below; a token
            // not in the table gets -1 and is tried as a number.
            Hashtable thisTable = new Hashtable(46,0.5f);
            thisTable.Add("+",0);
            thisTable.Add("-",1);
            thisTable.Add("*",2);
            thisTable.Add("/",3);
            thisTable.Add("%",4);
            thisTable.Add("<<",5);
            thisTable.Add(">>",6);
            thisTable.Add("~",7);
            thisTable.Add("&",8);
            thisTable.Add("|",9);
            thisTable.Add("!",10);
            thisTable.Add("&&",11);
            thisTable.Add("||",12);
            thisTable.Add("==",13);
            thisTable.Add(">",14);
            thisTable.Add("<",15);
            thisTable.Add(">=",16);
            thisTable.Add("<=",17);
            thisTable.Add("!=",18);
            thisTable.Add("i",19);
            thisTable.Add("c",20);
            thisTable.Add("key",21);
            // An empty owner name fails at once and leaves code unchanged.
            if (name.Length <1)
                return false;
            bool success = true;
            // key carries each character's result into the next run and starts at 0 for the first
            // character.
            ushort key = 0;
            char[] delimiter = new char[4] {' ','\t','\n','\r'};
            // One stack serves every character and is never cleared, so values left over from one
            // run are still there in the next.
            Stack s = new Stack();
            // Splitting on single delimiters yields empty tokens wherever whitespace repeats;
            // these are not in the table and IsInteger rejects them, so they are skipped.
            string[] tokens = RPN.Split(delimiter);
            char[] newName = TrimName(name);
                
            // Worked example with expression 'key c +' and name 'AB'. For 'A' (65) the stack gets
            // 0 and 65, and + leaves 65, which becomes key. For 'B' (66) it gets 65 and 66 and
            // ends at 131, so code is '00131'.
            for (ushort nI=0;nI<newName.Length;nI++)
            {
                // Within one run, c pushes this char's UTF-16 value and i pushes its index nI in
                // the trimmed name.
                ushort i = (ushort)newName[nI];
                foreach (string temp in tokens) 
                {
                    object op = thisTable[temp];
                    switch (op == null ? -1 : (int)op) 
                    {
                        case 0:                            // +
                            // + and - check for two operands first. The other binary operators
                            // rely on Stack.Pop throwing InvalidOperationException on an empty
                            // stack, caught below. Either way success turns false and the loop
                            // carries on.
                            if (s.Count > 1) 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                // The int sum is cast back to ushort, so in the default unchecked
                                // context it keeps the low 16 bits: 65535 + 2 gives 1, and in the
                                // next case 1 - 2 gives 65535.
                                s.Push((ushort)(left + right));
                            }
                            else success = false;
                            break;
                        case 1:                             // -
                            if (s.Count > 1) 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                s.Push((ushort)(left - right));
                            }
                            else success = false;
                            break;
                        case 2:                             // *
                            // With only one value on the stack, the first Pop succeeds and the
                            // second throws, so that value is dropped before success is set to
                            // false.
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                // Products wrap the same way, e.g. 300 * 300 = 90000 becomes
                                // 24464.
                                s.Push((ushort)(left * right));
                            }
                            catch {success = false;}
                            break;
                        case 3:                             // /
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                // Integer division truncates, so 7 / 2 gives 3. Division by zero
                                // throws DivideByZeroException, which is caught, and the popped
                                // operands are not pushed back.
                                s.Push((ushort)(left / right));
                            }
                            catch {success = false;}
                            break;
                        case 4:                             // %
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                s.Push((ushort)(left % right));
                            }
                            catch {success = false;}
                            break;
                        case 5:
                        case 6:
                        case 7:
                        case 8:
                        case 9:
                        case 10:
                            break;
                        case 11:                            // &&
                            try 
                            {
                                // Logical operators treat any non-zero value as true and push 1 or
                                // 0.
                                bool right = ((ushort)s.Pop() == 0? false : true);
                                bool left = ((ushort)s.Pop() == 0? false : true);
                                if (left && right)
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;					
                        case 12:							// ||
                            try 
                            {
                                bool right = ((ushort)s.Pop() == 0? false : true);
                                bool left =  ((ushort)s.Pop() == 0? false : true);
                                if (left || right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        // Comparisons push 1 when true and 0 when false; left is the value pushed
                        // earlier.
                        case 13:							// ==
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left == right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 14:							// >
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left > right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 15:			// <
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left < right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 16:							// >=
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left >= right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 17:							// <=
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left <= right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 18:							// !=
                            try 
                            {
                                ushort right = (ushort)s.Pop();
                                ushort left = (ushort)s.Pop();
                                if (left != right) 
                                {
                                    s.Push((ushort)1);
                                }
                                else s.Push((ushort)0);
                            }
                            catch {success = false;}
                            break;
                        case 19:							// i
                            try 
                            {
                                // nI is already a ushort, so every value on the stack is a boxed
                                // ushort, as the (ushort) unboxing casts require.
                                s.Push(nI);
                            }
                            catch {success = false;}
                            break;
                        case 20:								// c
                            try 
                            {
                                s.Push((ushort)i);
                            }
                            catch {success = false;}
                            break;
                        case 21:								// key
                            try 
                            {
                                s.Push((ushort)key);
                            }
                            catch {success = false;}
                            break;
                        default:
                            // A token that is neither an operator nor an integer is skipped
                            // silently. An integer outside 0–65535, such as '-1' or '70000',
                            // passes IsInteger but makes ushort.Parse throw, which sets success to
                            // false.
                            if (IsInteger(temp)) 
                            {
                                try 
                                {
                                    s.Push(ushort.Parse(temp));
                                }
                                catch{success = false;}
                            }
                            break;
                        }
                    }
                try 
                {
                    // The top of the stack after each run becomes key; if the stack is empty here,
                    // success turns false and key keeps its previous value.
                    key = (ushort)s.Pop();
                }
                catch{success = false;}
            }
           
            // Pads to five digits, the width of the largest ushort, 65535; e.g. 42 becomes
            // '00042'. code is set even when success is false.
            code = key.ToString().PadLeft(5,'0');
            // success stays false once any step has failed.
            return success;
        }
    }
}
