/*
 * Checks input strings against numeric patterns and returns the input unchanged on a match, or
 * null otherwise.
 */
using System;
using System.Text.RegularExpressions; 
namespace FenreRex.Function
{
    class Regular
    {
        public static String IntRegular(String text)
        { 
            // Zero digits also match, so empty input is returned as is; "-5" or "1.0" return null.
            String regexString="^[0-9]*$";
            String resultText=null;
            Match m = Regex.Match(text, regexString);
            if (m.Success)
            {
                resultText = text;
            }
            else
            {
                text = resultText;
            }
            return text;
        }
        public static String MoneyRegular(String text)
        {
            // Blank or whitespace-only input skips the check and is returned unchanged.
            if (text.Trim() != "")
            {
                // Accepts "12" and "12.50", but ".5" or "12." return null.
                String regexString = @"^\d+$|^\d+\.\d+$";
                String resultText = null;
                Match m = Regex.Match(text, regexString);
                if (m.Success)
                {
                    resultText = text;
                }
                else
                {
                    text = resultText;
                }
            }
            return text;
        }
    }
}
