/*
 * Small numeric helpers. Near picks the closest value from an array. EvaluateSimpleExpression1
 * parses a formula by recursive descent: Sum handles + and -, Product handles * and /, and Factor
 * reads signs, brackets and numbers. All three share one position index passed by ref.
 */
using System;
using System.Globalization;

namespace FenreRex.Function
{
    /// <summary>
    /// 外箱尺寸计算：取最接近的最小零售量，计算只含数字、+ - * / 和括号的公式。
    /// </summary>
    public class Expressions
    {
        /// <summary>values 中最接近 value 的一个；一样近时取较小的。</summary>
        public static int Near(int value, int[] values)
        {
            // values must hold at least one item; an empty array throws here.
            int best = values[0];
            foreach (int v in values)
            {
                // Differences are taken as long so extreme ints cannot overflow. For example,
                // Near(7, {5, 9}) finds both 2 away and keeps 5.
                long d = Math.Abs((long)v - value), bestD = Math.Abs((long)best - value);
                if (d < bestD || (d == bestD && v < best)) best = v;
            }
            return best;
        }

        /// <summary>例如 "(10+5)*2/3" 得 10。</summary>
        public static double EvaluateSimpleExpression1(string expression)
        {
            int pos = 0;
            double result = Sum(expression, ref pos);
            Skip(expression, ref pos);
            // Leftover text such as the "3" in "2 3" makes the whole formula an error instead of
            // being ignored.
            if (pos < expression.Length) throw new FormatException("公式有误: " + expression);
            return result;
        }

        static void Skip(string s, ref int pos)
        {
            while (pos < s.Length && char.IsWhiteSpace(s[pos])) pos++;
        }

        static double Sum(string s, ref int pos)
        {
            double value = Product(s, ref pos);
            for (Skip(s, ref pos); pos < s.Length && (s[pos] == '+' || s[pos] == '-'); Skip(s, ref pos))
            {
                char op = s[pos++];
                double right = Product(s, ref pos);
                value = op == '+' ? value + right : value - right;
            }
            return value;
        }

        static double Product(string s, ref int pos)
        {
            double value = Factor(s, ref pos);
            // Operators of the same level apply left to right, so "8/2/2" is 2.
            for (Skip(s, ref pos); pos < s.Length && (s[pos] == '*' || s[pos] == '/'); Skip(s, ref pos))
            {
                char op = s[pos++];
                double right = Factor(s, ref pos);
                // Dividing by zero gives infinity or NaN, as double arithmetic does, rather than
                // an exception.
                value = op == '*' ? value * right : value / right;
            }
            return value;
        }

        static double Factor(string s, ref int pos)
        {
            Skip(s, ref pos);
            // Unary signs may repeat, so "--2" is 2.
            if (pos < s.Length && (s[pos] == '-' || s[pos] == '+'))
            {
                char sign = s[pos++];
                double v = Factor(s, ref pos);
                return sign == '-' ? -v : v;
            }
            if (pos < s.Length && s[pos] == '(')
            {
                pos++;
                double v = Sum(s, ref pos);
                Skip(s, ref pos);
                if (pos >= s.Length || s[pos] != ')') throw new FormatException("公式有误: 缺少 )");
                pos++;
                return v;
            }
            int start = pos;
            while (pos < s.Length && (char.IsDigit(s[pos]) || s[pos] == '.' || s[pos] == ',')) pos++;
            if (start == pos) throw new FormatException("公式有误: " + s);
            // A comma is read as a decimal point, so "1,5" is 1.5; a malformed number such as
            // "1.2.3" makes double.Parse throw.
            return double.Parse(s.Substring(start, pos - start).Replace(',', '.'), CultureInfo.InvariantCulture);
        }
    }
}
