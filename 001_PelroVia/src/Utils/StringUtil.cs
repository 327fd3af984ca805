/*
 * String helpers: trimming repeated leading or trailing symbols, blank checks, case-insensitive
 * comparison, fixed-width padding and truncation, line-ending normalization and a numeric-format
 * test. IsStringEmpty defines blank as null or whitespace-only, and the other helpers that test
 * for blank rely on it. Several helpers return the input unchanged or an empty string instead of
 * throwing.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;

namespace PelroVia.Utils
{
    public class StringUtil
    {
        public static string RemoveSymbolFromString(string str,string symbol)
        {
            // Trims first so trailing whitespace does not hide the symbol. Each pass drops the
            // symbol and trims again, so " a , , " with "," gives "a".
            str = str.Trim();
            while (str.EndsWith(symbol))
            {
                str = str.Remove(str.Length - symbol.Length);
                str = str.Trim();
            }
            return str;
        }

        /// <summary>
        /// Round-trips through a string and returns a new builder; the argument builder is not
        /// modified.
        /// </summary>
        public static StringBuilder RemoveSymbolFromStringBuilder(StringBuilder sqlStr,string symbol)
        {
            return new StringBuilder(RemoveSymbolFromString(sqlStr.ToString(), symbol));
        }

        /// <summary>
        /// Mirror of RemoveSymbolFromString for the start: " , ,a" with "," gives "a".
        /// </summary>
        public static string RemoveFirstSymbolFromString(string str, string symbol)
        {
            str = str.Trim();
            while (str.StartsWith(symbol))
            {
                str = str.Substring(symbol.Length);
                str = str.Trim();
            }
            return str;
        }

        /// <summary>
        /// Char form of the method above, dropping one character per pass.
        /// </summary>
        public static string RemoveFirstSymbolFromString(string str,char symbol)
        {
            str = str.Trim();
            while (str.StartsWith(symbol.ToString()))
            {
                str = str.Substring(1);
                str = str.Trim();
            }
            return str;
        }

        public static bool IsStringEmpty(string str)
        {
            if(str == null)
            {
                return true;
            }
            if ("".Equals(str.Trim()))
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Unlike string.Trim, this throws on null or whitespace-only input instead of returning an
        /// empty string.
        /// </summary>
        public static string Trim(string str)
        {
            if (IsStringEmpty(str))
            {
                throw new Exception("allavo:the string is null");
            }
            return str.Trim();
        }

        /// <summary>
        /// b is a length, not an end index. Returns an empty string when the range runs past the
        /// end: ("abc",1,2) gives "bc", ("abc",2,2) gives an empty string. A negative argument
        /// still reaches Substring and throws.
        /// </summary>
        public static string SubString(string str,int a,int b)
        {
            if(str.Length>=(a+b))
                return str.Substring(a, b);
            return "";
        }

        /// <summary>
        /// Case-insensitive equality, but a blank argument on either side makes the result false,
        /// so two null strings do not count as the same.
        /// </summary>
        public static bool IsStringSame(string str1,string str2)
        {
            bool isEmpty1 = StringUtil.IsStringEmpty(str1);
            bool isEmpty2 = StringUtil.IsStringEmpty(str2);
            if (isEmpty1)
            {
                if (isEmpty2)
                    return false;
            }
            else
            {
                if (!isEmpty2)
                {
                    if (str1.ToLower().Equals(str2.ToLower()))
                        return true;
                    else
                        return false;
                }
            }
            return false;
        }

        /// <summary>
        /// Null maps to 0.0; anything else goes to Double.Parse with the current culture and throws
        /// on empty or non-numeric text.
        /// </summary>
        public static double String2Double(string doubleStr)
        {
            if (doubleStr == null)
                return 0.0;
            else
                return Double.Parse(doubleStr);
        }

        /// <summary>
        /// Pads with spaces or cuts to exactly length characters: ("ab",4) gives "ab  ",
        /// ("abcdef",4) gives "abcd".
        /// </summary>
        public static string StrMatchHandle(string orgiStr,int length)
        {
            string newStr = "";
            int orgIstrLen = orgiStr.Length;
            if (orgIstrLen < length)//if the length of orgiStr is less than length，then add space to it
            {
                int subNum = length - orgIstrLen;
                newStr = orgiStr + StringUtil.AddStr2Length(subNum, " ");
            }
            else
            {
                newStr = orgiStr.Substring(0, length);
            }
            return newStr;
        }

        /// <summary>
        /// Concatenates addStr len times; a zero or negative len gives an empty string.
        /// </summary>
        public static string AddStr2Length(int len,string addStr)
        {
            string result="";
            for(int i=0;i<len;i++)
            {
                result = result + addStr;
            }
            return result;
        }

        /// <summary>
        /// Normalizes line breaks to CR LF, picking one rule by the first separator found in the
        /// order CR LF, LF CR, LF, CR. Content that already contains CR LF is returned as is, even
        /// if it also holds lone LFs; "a\nb" becomes "a\r\nb". Blank input is returned unchanged.
        /// </summary>
        public static string EnterOperate(string oldContent)
        {
            if(!IsStringEmpty(oldContent))
            {
                string result = null;
                if (oldContent.Contains("\r\n"))
                {
                    result = oldContent;
                    return result;
                }
                if (oldContent.Contains("\n\r"))
                {
                    result = oldContent.Replace("\n\r", "\r\n");
                    return result;
                }
                if(oldContent.Contains("\n"))
                {
                    result = oldContent.Replace("\n", "\r\n");
                    return result;
                }
                if(oldContent.Contains("\r"))
                {
                    result = oldContent.Replace("\r", "\r\n");
                    return result;
                }
            }
            return oldContent;
        }

        /// <summary>
        /// Same decision order as EnterOperate, but converts line breaks to a lone CR.
        /// </summary>
        public static string EnterOperateR(string oldContent)
        {
            if (!IsStringEmpty(oldContent))
            {
                string result = null;
                if (oldContent.Contains("\r\n"))
                {
                    result = oldContent.Replace("\r\n", "\r");
                    return result;
                }
                if (oldContent.Contains("\n\r"))
                {
                    result = oldContent.Replace("\n\r", "\r");
                    return result;
                }
                if (oldContent.Contains("\n"))
                {
                    result = oldContent.Replace("\n", "\r");
                    return result;
                }
                if (oldContent.Contains("\r"))
                {
                    result = oldContent;
                    return result;
                }
            }
            return oldContent;
        }

        /// <summary>
        /// Same decision order, but converts line breaks to a lone LF.
        /// </summary>
        public static string EnterOperateN(string oldContent)
        {
            if (!IsStringEmpty(oldContent))
            {
                string result = null;
                if (oldContent.Contains("\r\n"))
                {
                    result = oldContent.Replace("\r\n","\n");
                    return result;
                }
                if (oldContent.Contains("\n\r"))
                {
                    result = oldContent.Replace("\n\r", "\n");
                    return result;
                }
                if (oldContent.Contains("\n"))
                {
                    result = oldContent;
                    return result;
                }
                if (oldContent.Contains("\r"))
                {
                    result = oldContent.Replace("\r", "\n");
                    return result;
                }
            }
            return oldContent;
        }

        /// <summary>
        /// Accepts digits with an optional dot and 1 to 9 fractional digits: "12.5" passes, while
        /// "-1", "1." and "1e3" fail. Null makes Match throw, and the catch turns that into false.
        /// </summary>
        public static bool IsStrNum(string str)
        {
            try
            {
                Regex r = new Regex(@"^[0-9]+(\.[0-9]{1,9})?$");
                Match m = r.Match(str);
                if (m.Success)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            catch (Exception) 
            {
                return false;
            }
            

        }

        /// <summary>
        /// Gives the same fixed-width result as StrMatchHandle, built character by character:
        /// shorter input is space-padded to compareLen and longer input is cut.
        /// </summary>
        public static string ConvertStrWithLength(string orgiStr,int compareLen)
        {
            if (orgiStr.Length<compareLen)
            {
                char[] padChars = new char[compareLen];
                char[] charArray = orgiStr.ToCharArray();
                for(int i=0;i<compareLen;i++)
                {
                    padChars[i] = ' ';
                }
                int j = 0;
                for(j=0;j<charArray.Length;j++)
                {
                    padChars[j] = charArray[j];
                }
                StringBuilder convertedStr = new StringBuilder();
                for(int k=0;k<compareLen;k++)
                {
                    convertedStr.Append(padChars[k]);
                }
                return convertedStr.ToString();
            }
            if (orgiStr.Length> compareLen)
            {
                return orgiStr.Substring(0,compareLen);
            }
            return orgiStr;
        }
    }
}
