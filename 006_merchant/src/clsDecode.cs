/*
 * Checks a key string against an expected value computed from an ID, a product name, a number
 * string, a seed string and, in one variant, a kind code. Both ValidateKey methods first check the
 * ID against charID, then stretch the seed to 32 characters. They then run it through the XOR
 * passes encode/encode2 or encode_2/encode2_2, turn the character codes into digit text with
 * toHex, and compare that text with the given key. The pointer tables are static and shared by
 * every instance.
 */
using System;
using System.Collections.Generic;

namespace merchant
{
    public partial class clsDecode
    {
        /// <summary>
        /// Static XOR tables, read by index during encoding.
        /// </summary>
        private static unsafe sbyte * temp0 = null;
        private static unsafe sbyte * temp1 = null;
        private static unsafe sbyte * temp2 = null;
        private static unsafe sbyte * temp3 = null;
        private static unsafe sbyte * temp4 = null;
        private static unsafe sbyte * temp5 = null;
        private static unsafe sbyte * temp6 = null;
        private static unsafe sbyte * temp7 = null;
        private static unsafe sbyte * temp8 = null;
        private static unsafe sbyte * temp9 = null;
        private static unsafe sbyte * temp10 = null;
        private static unsafe sbyte * temp11 = null;
        private static unsafe sbyte * alpha = null;
        private static unsafe sbyte * temp12 = null;

        private static unsafe sbyte * key1 = null;

        /// <summary>
        /// Per-kind keys; encode_2 picks one of these into key2 by the first character of
        /// m_strKind.
        /// </summary>
        private static unsafe sbyte* key_gm = null;
        private static unsafe sbyte* key_dn = null;
        private static unsafe sbyte* key_en = null;
        private static unsafe sbyte* key_sf = null;
        private static unsafe sbyte* key_dm = null;
        private static unsafe sbyte* key_as = null;

        /// <summary>
        /// Static, so its choice persists across calls and across instances.
        /// </summary>
        private static unsafe sbyte * key2 = null;

        /// <summary>
        /// Set by the ValidateKey methods before their checks, so these keep their values even when
        /// a call returns 0.
        /// </summary>
        private string m_strProductName;
        private string m_strBNo;
        private string m_strKind;


        /// <summary>
        /// XORs each character in place with four sources in turn. The first is alpha, from its
        /// midpoint plus i; then the complement of key1[i]; then the complement of the product name
        /// character; then the complement of the number-string character. Both strings are cycled,
        /// so with a product name of "AB" the product index runs 0,1,0,1. An empty product name or
        /// number string throws at its first index.
        /// </summary>
        private unsafe string encode(char[] str)
        {
            char[] temp_str;
            char[] temp_product;
            char[] temp_bno;
            string temp0_str;

            temp_product = m_strProductName.ToCharArray();
            temp_bno = m_strBNo.ToCharArray();
            temp0_str = new string(alpha); 

            int n = str.Length;
            int product_count = 0;
            int product_length = m_strProductName.Length;
            int bno_count = 0;
            int bno_length = m_strBNo.Length;
            for (int i = 0; i < n; i++)
            {

                // Offset is half of alpha's length, so index i reads the second half of the table.
                str[i] = (char)(alpha[temp0_str.Length/2 + i] ^ str[i]);
                str[i] = (char)(str[i] ^ ~key1[i]);

                str[i] = (char)(~temp_product[product_count] ^ str[i]);
                product_count++;
                if (product_count == product_length)
                {
                    product_count = 0;
                }
 
                str[i] = (char)(~temp_bno[bno_count] ^ str[i]);
                bno_count++;
                if (bno_count == bno_length)
                {
                    bno_count = 0;
                }
            }
            temp_str = str;
            return new string(temp_str);
        }

        /// <summary>
        /// Same as encode, but adds a fourth XOR with the complement of the cycled key2 before the
        /// product and number-string passes.
        /// </summary>
        private unsafe string encode_2(char[] str)
        {
            char[] temp_str;
            char[] temp_product;
            char[] temp_bno;
            string temp0_str;
            char[] temp_kind;

            temp_product = m_strProductName.ToCharArray();
            temp_bno = m_strBNo.ToCharArray();
            temp0_str = new string(alpha);
            temp_kind = m_strKind.ToCharArray();

            // Kind '6' or any unlisted character leaves key2 as set by the previous call. An empty
            // kind string throws here.
            if (temp_kind[0] == '1')
            {
                key2 = key_gm;
                
            }else if (temp_kind[0] =='2')
            {
                key2 = key_dn;

            }else if (temp_kind[0] == '3')
            {
                key2 = key_en;

            }else if (temp_kind[0] == '4')
            {
                key2 = key_sf;

            }else if (temp_kind[0] == '5')
            {
                key2 = key_dm;

            }else if (temp_kind[0] == '7')
            {
                key2 = key_as;
            }

            // Its length sets how often kind_count wraps, just as the product and number-string
            // lengths do below.
            string temp1_str = new string(key2);


            int n = str.Length;
            int product_count = 0;
            int product_length = m_strProductName.Length;
            int bno_count = 0;
            int bno_length = m_strBNo.Length;
            int kind_count = 0;
            int kind_length = temp1_str.Length;
            for (int i = 0; i < n; i++)
            {

                str[i] = (char)(alpha[temp0_str.Length / 2 + i] ^ str[i]);
                str[i] = (char)(str[i] ^ ~key1[i]);
                str[i] = (char)(str[i] ^ ~key2[kind_count]);
                kind_count++;
                if (kind_count == kind_length)
                {
                    kind_count = 0;
                }

                str[i] = (char)(~temp_product[product_count] ^ str[i]);
                product_count++;
                if (product_count == product_length)
                {
                    product_count = 0;
                }

                str[i] = (char)(~temp_bno[bno_count] ^ str[i]);
                bno_count++;
                if (bno_count == bno_length)
                {
                    bno_count = 0;
                }
            }
            temp_str = str;
            return new string(temp_str);
        }

        

        /// <summary>
        /// Writes the decimal digits of a non-negative n least significant first, so 123 gives
        /// "321". Zero gives an empty string because the loop is skipped.
        /// </summary>
        private string toAsc(int n)
        {
            char[] first = new char[32];
            first.Initialize();
            int i = 0;
            if (n != 0)
            {
                do
                {
                    first[i] = (char)(n%10+48);
                    i++;
                    n = n / 10;
                } while (n != 0);
            }
            // Copies only the i digits filled, in the same reversed order.
            char[] result = new char[i];
            result.Initialize();
            int p3 = 0;
            for (int j = 0; j<i; j++)
            {
                result[p3] = first[j];
                p3++;
            }
            return new string(result);
        }

        /// <summary>
        /// Concatenates toAsc of each character code into a 255-character buffer. For example, 'A'
        /// (65) adds "56" and 'z' (122) adds "221". It pads the rest with spaces, which the callers
        /// trim off.
        /// </summary>
        private string toHex(char[] str)
        {
            char[] result = new char[255];
            result.Initialize();
            int i = 0;
            int p2 = 0;
            int temp = str.Length;
            string str2;
            if (0 < temp)
            {
                do
                {
                    int p3 = str[i];
                    str2 = toAsc(p3);
                    // If the digit text passes 255 characters, CopyTo throws instead of
                    // truncating.
                    str2.CopyTo(0, result, p2, str2.Length);
                    p2 = str2.Length + p2;
                    i++;
                } while (i < temp);
            }
            while (p2 < 255)
            {
                result[p2] = ' ';
                p2++;
            }
            return new string(result);
        }

        /// <summary>
        /// XORs the seven charID characters in place with fixed values and always returns 1.
        /// Because charID is static, the change is shared, and a second call undoes the first.
        /// </summary>
        private int decodeID()
        {
            charID[0] = (char)(charID[0] ^ (char)105);
            charID[1] = (char)(charID[1] ^ (char)100);
            charID[2] = (char)(charID[2] ^ (char)108);
            charID[3] = (char)(charID[3] ^ (char)101);
            charID[4] = (char)(charID[4] ^ (char)116);
            charID[5] = (char)(charID[5] ^ (char)105);
            charID[6] = (char)(charID[6] ^ (char)109);
            return 1;
        }
        
        /// <summary>
        /// validID compares against whatever this array holds at call time.
        /// </summary>
        private static char[] charID = { 'I', 'D', '_', 'H', 'E', 'R', 'E' };
        /// <summary>
        /// Returns 1 only when strID equals the current charID text under CompareTo, otherwise 0.
        /// </summary>
        private int validID(string strID)
        {

            int n = 0;
            string strTemp1 = new string(charID);
            
            n = strTemp1.CompareTo(strID);
            
            
            if ( n == 0)
            {
                return 1;
            }
            return 0;
        }

        /// <summary>
        /// Returns 1 when the encoded, digit-converted seed strD equals strE, and 0 otherwise. That
        /// includes a bad ID in strA, an empty seed, or an empty strE.
        /// </summary>
        public int ValidateKey(string strA, string strB, string strC, string strD, string strE)
        {
            string strTemp;
            string strResult;

            int nResult = 0;

            // Works on a copy, so the caller's seed string is left alone.
            strTemp = String.Copy(strD);
            m_strProductName = strB;
            m_strBNo = strC;


            if (validID(strA) == 0)
            {


                return 0;
            }

            if (strTemp.Length == 0)
            {
                return 0;
            }

            //32 이상되야함
            if (strTemp.Length < 32)
            {
                // Doubling until the length is at least 32: length 5 grows to 10, 20, then 40, and
                // the first 32 characters are kept.
                while (strTemp.Length < 32)
                {
                    strTemp = strTemp + strTemp;
                }
            }
            
            char[] charTemp = strTemp.ToCharArray(0, 32);


            // An empty expected key skips encoding entirely and returns 0.
            if (strE.ToCharArray().Length > 0)
            {
                strResult = encode(charTemp);

                strResult = encode2(strResult.ToCharArray());
                
                strResult = toHex(strResult.ToCharArray());
                //공백 제거
                strResult = strResult.Trim();

                // The comparison needs exact equality, since the digit text has no separators and
                // any difference in order or length fails.
                if (String.Compare(strResult, strE) == 0)
                {
                    nResult = 1;
                }

            }

            return nResult;
        }

        /// <summary>
        /// Same steps as ValidateKey, but strD2 supplies the kind code, and the encode_2/encode2_2
        /// passes add the per-kind key.
        /// </summary>
        public int ValidateKeyWithKind(string strA, string strB, string strC, string strD, string strD2, string strE)
        {
            string strTemp;
            string strResult;

            int nResult = 0;

            strTemp = String.Copy(strD);
            m_strProductName = strB;
            m_strBNo = strC;
            // Must be set before encode_2, which reads its first character to choose key2.
            m_strKind = strD2;


            if (validID(strA) == 0)
            {


                return 0;
            }

            if (strTemp.Length == 0)
            {
                return 0;
            }

            //32 이상되야함
            if (strTemp.Length < 32)
            {
                while (strTemp.Length < 32)
                {
                    strTemp = strTemp + strTemp;
                }
            }

            char[] charTemp = strTemp.ToCharArray(0, 32);


            // As in ValidateKey, an empty expected key means a result of 0 without any encoding.
            if (strE.ToCharArray().Length > 0)
            {
                strResult = encode_2(charTemp);
                strResult = encode2_2(strResult.ToCharArray());
                strResult = toHex(strResult.ToCharArray());
                strResult = strResult.Trim();

                if (String.Compare(strResult, strE) == 0)
                {
                    nResult = 1;
                }

            }

            return nResult;
        }



    }
}
