// Part of the SQL Server stand-in: the smallest rewrite of the program's T-SQL text that MariaDB
// runs: [names], N'...' literals, DELETE without FROM, TOP n, + on strings, CAST AS varchar/int,
// GETDATE, ISNULL, LEN, CHARINDEX, @@IDENTITY, "\" in literals. Everything else is passed as written.
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn;

static class TSql
{
    // CREATE DATABASE [name] ON (FILENAME = ...) FOR ATTACH: the name, else null.
    public static string AttachDatabase(string sql)
    {
        Match m = Regex.Match(sql, @"^\s*CREATE\s+DATABASE\s+\[?((?:[^\]\s]|\]\])+)\]?\s+ON\b.*\bFOR\s+ATTACH\s*;?\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
        return m.Success ? m.Groups[1].Value.Replace("]]", "]") : null;
    }

    enum Kind { Space, Word, Quoted, Text, Number, Symbol, Variable }

    sealed class Token
    {
        public Kind Kind;
        public string Value;
        public Token(Kind kind, string value) { Kind = kind; Value = value; }
        public bool Is(string word) => (Kind == Kind.Word || Kind == Kind.Symbol) && Value.Equals(word, StringComparison.OrdinalIgnoreCase);
        public override string ToString() => Value;
    }

    // T-SQL takes "\" in a string literal as itself. A statement runs in MariaDB's default mode,
    // where "\" escapes, so there it is doubled; text that a procedure runs keeps the procedure's
    // mode (NO_BACKSLASH_ESCAPES, set by the schema scripts).
    public static string ToMariaDb(string sql, bool inProcedure = false)
    {
        List<Token> tokens = Tokenize(sql);
        if (!inProcedure)
            foreach (Token t in tokens.Where(t => t.Kind == Kind.Text)) t.Value = t.Value.Replace("\\", "\\\\");
        var statements = new StringBuilder();
        var current = new List<Token>();
        foreach (Token t in tokens)
        {
            if (t.Is(";")) { statements.Append(Statement(current)).Append(';'); current.Clear(); }
            else current.Add(t);
        }
        statements.Append(Statement(current));
        return statements.ToString();
    }

    static string Statement(List<Token> tokens)
    {
        var code = tokens.Where(t => t.Kind != Kind.Space).ToList();
        string limit = null;
        // SELECT TOP n -> ... LIMIT n
        int select = code.FindIndex(t => t.Is("select"));
        // Only the first SELECT of a statement is checked for TOP, so a TOP after it is passed on
        // as written. The LIMIT is appended to the end of the whole statement.
        if (select >= 0 && select + 2 < code.Count && code[select + 1].Is("top"))
        {
            int at = tokens.IndexOf(code[select + 1]);
            int end = tokens.IndexOf(code[select + 2]);
            if (code[select + 2].Is("(")) end = tokens.IndexOf(code[select + 4]);
            limit = tokens.Skip(at + 1).Take(end - at).Where(t => t.Kind == Kind.Number).Select(t => t.Value).FirstOrDefault();
            tokens.RemoveRange(at, end - at + 1);
        }
        // DELETE table WHERE -> DELETE FROM table WHERE
        if (code.Count > 1 && code[0].Is("delete") && !code[1].Is("from"))
            tokens.Insert(tokens.IndexOf(code[1]), new Token(Kind.Word, "FROM "));
        string text = Render(Concatenations(tokens));
        return limit == null ? text : text.TrimEnd() + " LIMIT " + limit;
    }

    static List<Token> Tokenize(string sql)
    {
        var tokens = new List<Token>();
        int i = 0;
        while (i < sql.Length)
        {
            char c = sql[i];
            int start = i;
            if (char.IsWhiteSpace(c)) { while (i < sql.Length && char.IsWhiteSpace(sql[i])) i++; tokens.Add(new Token(Kind.Space, sql[start..i])); }
            else if (c == '-' && i + 1 < sql.Length && sql[i + 1] == '-') { while (i < sql.Length && sql[i] != '\n') i++; tokens.Add(new Token(Kind.Space, " ")); }
            else if (c == '/' && i + 1 < sql.Length && sql[i + 1] == '*') { int e = sql.IndexOf("*/", i + 2); i = e < 0 ? sql.Length : e + 2; tokens.Add(new Token(Kind.Space, " ")); }
            else if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < sql.Length && sql[i + 1] == '\'' && (i == 0 || !char.IsLetterOrDigit(sql[i - 1]))))
            {
                if (c != '\'') i++;
                int body = i;
                i++;
                while (i < sql.Length) { if (sql[i] == '\'') { if (i + 1 < sql.Length && sql[i + 1] == '\'') i += 2; else break; } else i++; }
                i = Math.Min(i + 1, sql.Length);
                tokens.Add(new Token(Kind.Text, sql[body..i]));
            }
            else if (c == '[')
            {
                int e = i + 1;
                while (e < sql.Length && !(sql[e] == ']' && (e + 1 >= sql.Length || sql[e + 1] != ']'))) e += sql[e] == ']' ? 2 : 1;
                tokens.Add(new Token(Kind.Quoted, "`" + sql[(i + 1)..Math.Min(e, sql.Length)].Replace("]]", "]").Replace("`", "``") + "`"));
                i = Math.Min(e + 1, sql.Length);
            }
            else if (c == '@')
            {
                i++;
                while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@')) i++;
                string v = sql[start..i];
                tokens.Add(v.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) ? new Token(Kind.Word, "LAST_INSERT_ID()") : new Token(Kind.Variable, v));
            }
            else if (char.IsLetter(c) || c == '_' || c == '#' || c > 127)
            {
                while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '$' || sql[i] > 127)) i++;
                tokens.Add(new Token(Kind.Word, sql[start..i]));
            }
            else if (char.IsDigit(c)) { while (i < sql.Length && (char.IsDigit(sql[i]) || sql[i] == '.')) i++; tokens.Add(new Token(Kind.Number, sql[start..i])); }
            else
            {
                string two = i + 1 < sql.Length ? sql.Substring(i, 2) : "";
                i += two is "<>" or "<=" or ">=" or "!=" ? 2 : 1;
                tokens.Add(new Token(Kind.Symbol, sql[start..i]));
            }
        }
        return tokens;
    }

    /// <summary>
    /// LEN becomes CHAR_LENGTH, which counts trailing spaces that SQL Server's LEN leaves out. A
    /// value of 'ab  ' therefore measures 4 here, not 2.
    /// </summary>
    static readonly Dictionary<string, string> Functions = new(StringComparer.OrdinalIgnoreCase)
    {
        ["getdate"] = "NOW", ["isnull"] = "IFNULL", ["len"] = "CHAR_LENGTH", ["charindex"] = "LOCATE",
    };
    static readonly HashSet<string> TextFunctions = new(StringComparer.OrdinalIgnoreCase)
    {
        "substring", "left", "right", "ltrim", "rtrim", "upper", "lower", "replace", "concat", "char", "nchar", "str",
    };

    // A primary: a literal, a name (a.b), a variable, a function call, a (group) or CASE ... END.
    sealed class Primary
    {
        public List<Token> Tokens = new();
        public bool IsText;
    }

    // Rewrites a + b chains where a term is text into CONCAT(a, b), inside every group, and renames
    // the T-SQL functions and CAST types that MariaDB spells otherwise.
    static List<Token> Concatenations(List<Token> tokens)
    {
        var code = tokens.Where(t => t.Kind != Kind.Space).ToList();
        var output = new List<Token>();
        int i = 0;
        while (i < code.Count)
        {
            var chain = new List<Primary> { ReadPrimary(code, ref i) };
            while (i + 1 < code.Count && code[i].Is("+") && CanStartPrimary(code[i + 1]))
            {
                int save = i;
                i++;
                Primary next = ReadPrimary(code, ref i);
                if (next.Tokens.Count == 0) { i = save; break; }
                chain.Add(next);
            }
            // A chain is rewritten only when some term is known to be text. So a + b over two
            // string columns stays a + in MariaDB, which adds them as numbers, where SQL Server
            // would join the strings.
            if (chain.Count > 1 && chain.Any(p => p.IsText))
            {
                output.Add(new Token(Kind.Word, " CONCAT("));
                for (int k = 0; k < chain.Count; k++)
                {
                    if (k > 0) output.Add(new Token(Kind.Symbol, ", "));
                    output.AddRange(chain[k].Tokens);
                }
                output.Add(new Token(Kind.Symbol, ") "));
            }
            else
            {
                for (int k = 0; k < chain.Count; k++)
                {
                    if (k > 0) output.Add(new Token(Kind.Symbol, " + "));
                    output.AddRange(chain[k].Tokens);
                }
            }
            if (chain[0].Tokens.Count == 0 && i < code.Count) { output.Add(code[i]); i++; }
        }
        return output;
    }

    static bool CanStartPrimary(Token t) => t.Kind is Kind.Text or Kind.Number or Kind.Quoted or Kind.Variable || t.Is("(") || (t.Kind == Kind.Word && !IsKeyword(t));

    static readonly HashSet<string> Keywords = new(StringComparer.OrdinalIgnoreCase)
    {
        "select", "from", "where", "and", "or", "not", "as", "then", "else", "when", "end", "on", "like", "in", "is",
        "order", "group", "by", "having", "set", "values", "into", "union", "join", "inner", "outer", "full", "cross",
        "insert", "update", "delete", "desc", "asc", "distinct", "between", "exists", "null", "top", "limit", "case",
    };

    static bool IsKeyword(Token t) => t.Kind == Kind.Word && Keywords.Contains(t.Value);

    static Primary ReadPrimary(List<Token> code, ref int i)
    {
        var p = new Primary();
        if (i >= code.Count) return p;
        Token t = code[i];
        if (t.Kind == Kind.Text) { p.Tokens.Add(new Token(Kind.Text, " " + t.Value + " ")); p.IsText = true; i++; return p; }
        if (t.Kind is Kind.Number or Kind.Variable) { p.Tokens.Add(Spaced(t)); i++; return p; }
        if (t.Is("case"))
        {
            int depth = 0, start = i;
            for (; i < code.Count; i++)
            {
                if (code[i].Is("case")) depth++;
                else if (code[i].Is("end") && --depth == 0) { i++; break; }
            }
            var inner = code.GetRange(start + 1, Math.Max(0, i - start - 2));
            p.Tokens.Add(new Token(Kind.Word, " CASE "));
            p.Tokens.AddRange(Concatenations(inner));
            p.Tokens.Add(new Token(Kind.Word, " END "));
            p.IsText = inner.Any(x => x.Kind == Kind.Text);
            return p;
        }
        if (t.Is("("))
        {
            List<Token> inner = Group(code, ref i);
            List<Token> rewritten = Concatenations(inner);
            p.Tokens.Add(new Token(Kind.Symbol, "("));
            p.Tokens.AddRange(rewritten);
            p.Tokens.Add(new Token(Kind.Symbol, ")"));
            p.IsText = rewritten.Count > 0 && (rewritten[0].Kind == Kind.Text || rewritten[0].Value.Trim().StartsWith("CONCAT("));
            return p;
        }
        if (t.Kind is Kind.Word or Kind.Quoted && !IsKeyword(t))
        {
            i++;
            // a.b.c names
            var name = new List<Token> { t };
            while (i + 1 < code.Count && code[i].Is(".") && (code[i + 1].Kind is Kind.Word or Kind.Quoted || code[i + 1].Is("*")))
            {
                name.Add(code[i]); name.Add(code[i + 1]); i += 2;
            }
            if (name.Count == 1 && t.Kind == Kind.Word && i < code.Count && code[i].Is("("))
            {
                List<Token> args = Group(code, ref i);
                string fn = Functions.TryGetValue(t.Value, out string renamed) ? renamed : t.Value;
                if (t.Is("cast") || t.Is("convert")) args = CastTypes(args);
                p.Tokens.Add(new Token(Kind.Word, " " + fn + "("));
                p.Tokens.AddRange(Concatenations(args));
                p.Tokens.Add(new Token(Kind.Symbol, ") "));
                p.IsText = TextFunctions.Contains(t.Value) || ((t.Is("cast") || t.Is("convert")) && args.Any(a => a.Is("char")));
                return p;
            }
            p.Tokens.Add(new Token(Kind.Word, " "));
            p.Tokens.AddRange(name);
            p.Tokens.Add(new Token(Kind.Word, " "));
            return p;
        }
        return p;
    }

    // The tokens inside the parentheses that start at code[i]; i moves past the closing one.
    static List<Token> Group(List<Token> code, ref int i)
    {
        int depth = 0, start = i;
        for (; i < code.Count; i++)
        {
            if (code[i].Is("(")) depth++;
            else if (code[i].Is(")") && --depth == 0) { i++; return code.GetRange(start + 1, i - start - 2); }
        }
        return code.GetRange(start + 1, code.Count - start - 1);
    }

    // CAST(x AS varchar(n)) / nvarchar / nchar -> CHAR(n); AS int -> SIGNED.
    static List<Token> CastTypes(List<Token> args)
    {
        var result = new List<Token>();
        foreach (Token a in args)
        {
            // bigint and smallint both become SIGNED, MariaDB's 64-bit integer. A cast to smallint
            // therefore has no 32767 limit here, unlike in SQL Server.
            if (a.Is("varchar") || a.Is("nvarchar") || a.Is("nchar")) result.Add(new Token(Kind.Word, "char"));
            else if (a.Is("int") || a.Is("bigint") || a.Is("smallint")) result.Add(new Token(Kind.Word, "SIGNED"));
            else result.Add(a);
        }
        return result;
    }

    static Token Spaced(Token t) => new(t.Kind, " " + t.Value + " ");

    static string Render(List<Token> tokens)
    {
        var sb = new StringBuilder();
        Token previous = null;
        foreach (Token t in tokens)
        {
            bool wordy = t.Kind is Kind.Word or Kind.Quoted or Kind.Number or Kind.Variable or Kind.Text;
            if (previous != null && wordy && (previous.Kind is Kind.Word or Kind.Quoted or Kind.Number or Kind.Variable or Kind.Text) && !previous.Value.EndsWith(" ") && !t.Value.StartsWith(" "))
                sb.Append(' ');
            if (previous != null && t.Kind == Kind.Symbol && !t.Value.StartsWith(" ") && !(t.Is(".") || t.Is(")") || t.Is(",") || t.Is("(")) && !previous.Value.EndsWith(" "))
                sb.Append(' ');
            sb.Append(t.Value);
            if (t.Kind == Kind.Symbol && !(t.Is(".") || t.Is("(") || t.Is(")")) && !t.Value.EndsWith(" ")) sb.Append(' ');
            previous = t;
        }
        return Regex.Replace(sb.ToString(), " {2,}", " ").Trim();
    }
}
