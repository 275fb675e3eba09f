// Stand-in for the vendor's criteria language: parses criteria text into an operator tree.
using System.Globalization;
using System.Text;

namespace DevExpress.Data.Filtering
{
    public class CriteriaParserException : Exception
    {
        public CriteriaParserException(string message, int position) : base(message) { Position = position; }
        public int Position { get; }
    }

    internal sealed class CriteriaParser
    {
        enum Kind { End, Ident, Property, Keyword, String, Number, Date, Guid, Enum, Param, Symbol, Open, Close, CondOpen, CondClose, Comma, Dot }

        sealed class Token
        {
            public Kind Kind;
            public string Text;   // identifier, keyword (lower case), symbol or literal text
            public object Value;  // literal value
            public int Pos;
        }

        /// <summary>
        /// Like is not in this keyword set, so criteria such as [Name] Like 'A%' fail here with an
        /// "unexpected 'Like'" error, whereas the DevExpress criteria parser accepts Like as an
        /// operator.
        /// </summary>
        static readonly HashSet<string> Keywords = new(StringComparer.OrdinalIgnoreCase) { "and", "or", "not", "is", "null", "in", "between", "true", "false" };
        static readonly Dictionary<string, Aggregate> Aggregates = Enum.GetValues(typeof(Aggregate)).Cast<Aggregate>()
            .ToDictionary(a => a.ToString(), a => a, StringComparer.OrdinalIgnoreCase);

        readonly string text;
        readonly object[] parameters;
        readonly List<Token> tokens = new();
        int index, paramIndex;

        public CriteriaParser(string text, object[] parameters)
        {
            this.text = text ?? string.Empty;
            this.parameters = parameters ?? Array.Empty<object>();
        }

        public CriteriaOperator ParseAll()
        {
            Tokenize();
            if (Peek.Kind == Kind.End) return null;
            var result = ParseOr();
            if (Peek.Kind != Kind.End) throw Error("unexpected '" + Peek.Text + "'", Peek.Pos);
            return result;
        }

        CriteriaParserException Error(string what, int pos)
            => new CriteriaParserException($"Criteria syntax error at position {pos + 1}: {what} in \"{text}\"", pos);

        // ---- tokens ----

        void Tokenize()
        {
            int i = 0;
            while (true)
            {
                while (i < text.Length && char.IsWhiteSpace(text[i])) i++;
                var t = new Token { Pos = i };
                if (i >= text.Length) { t.Kind = Kind.End; t.Text = "end of text"; tokens.Add(t); return; }
                char c = text[i];
                var prev = tokens.Count > 0 ? tokens[tokens.Count - 1].Kind : Kind.End;
                if (c == '[')
                {
                    // After a property or a condition, '[' opens an element condition; elsewhere it quotes a property name.
                    if (prev == Kind.Ident || prev == Kind.Property || prev == Kind.CondClose)
                    {
                        t.Kind = Kind.CondOpen; t.Text = "["; i++;
                    }
                    else
                    {
                        int end = text.IndexOf(']', i + 1);
                        if (end < 0) throw Error("missing ']'", i);
                        t.Kind = Kind.Property; t.Text = text.Substring(i + 1, end - i - 1).Trim(); i = end + 1;
                    }
                }
                else if (c == ']') { t.Kind = Kind.CondClose; t.Text = "]"; i++; }
                else if (c == '(') { t.Kind = Kind.Open; t.Text = "("; i++; }
                else if (c == ')') { t.Kind = Kind.Close; t.Text = ")"; i++; }
                else if (c == ',') { t.Kind = Kind.Comma; t.Text = ","; i++; }
                else if (c == '?') { t.Kind = Kind.Param; t.Text = "?"; i++; }
                else if (c == '\'')
                {
                    var sb = new StringBuilder();
                    i++;
                    while (true)
                    {
                        if (i >= text.Length) throw Error("unterminated string", t.Pos);
                        if (text[i] == '\'')
                        {
                            if (i + 1 < text.Length && text[i + 1] == '\'') { sb.Append('\''); i += 2; continue; }
                            i++; break;
                        }
                        sb.Append(text[i++]);
                    }
                    t.Kind = Kind.String; t.Value = sb.ToString(); t.Text = "'" + sb + "'";
                }
                else if (c == '#') i = ReadHashLiteral(t, i);
                else if (c == '{')
                {
                    int end = text.IndexOf('}', i);
                    if (end < 0 || !Guid.TryParse(text.Substring(i + 1, end - i - 1), out var g)) throw Error("bad guid literal", i);
                    t.Kind = Kind.Guid; t.Value = g; t.Text = text.Substring(i, end - i + 1); i = end + 1;
                }
                else if (char.IsDigit(c) || (c == '.' && i + 1 < text.Length && char.IsDigit(text[i + 1]) && prev != Kind.CondClose && prev != Kind.Close))
                    i = ReadNumber(t, i);
                else if (char.IsLetter(c) || c == '_' || (c == '^' && i + 1 < text.Length && (text[i + 1] == '.' || char.IsLetter(text[i + 1]))))
                {
                    int start = i;
                    while (i < text.Length && (char.IsLetterOrDigit(text[i]) || text[i] == '_' || text[i] == '.' || text[i] == '^')) i++;
                    t.Text = text.Substring(start, i - start).TrimEnd('.');
                    i = start + t.Text.Length;
                    t.Kind = Keywords.Contains(t.Text) ? Kind.Keyword : Kind.Ident;
                    if (t.Kind == Kind.Keyword) t.Text = t.Text.ToLowerInvariant();
                }
                else if (c == '.') { t.Kind = Kind.Dot; t.Text = "."; i++; }
                else
                {
                    string two = i + 1 < text.Length ? text.Substring(i, 2) : null;
                    if (two is "==" or "!=" or "<>" or "<=" or ">=" or "&&" or "||") { t.Text = two; i += 2; }
                    else if ("=<>!+-*/%&|^~".IndexOf(c) >= 0) { t.Text = c.ToString(); i++; }
                    else throw Error("unexpected character '" + c + "'", i);
                    t.Kind = Kind.Symbol;
                }
                tokens.Add(t);
            }
        }

        int ReadNumber(Token t, int i)
        {
            int start = i;
            while (i < text.Length && char.IsDigit(text[i])) i++;
            bool real = false;
            if (i + 1 < text.Length && text[i] == '.' && char.IsDigit(text[i + 1])) { real = true; i++; while (i < text.Length && char.IsDigit(text[i])) i++; }
            if (i < text.Length && (text[i] == 'e' || text[i] == 'E') && i + 1 < text.Length && (char.IsDigit(text[i + 1]) || ((text[i + 1] == '-' || text[i + 1] == '+') && i + 2 < text.Length && char.IsDigit(text[i + 2]))))
            {
                real = true; i += 2;
                while (i < text.Length && char.IsDigit(text[i])) i++;
            }
            string digits = text.Substring(start, i - start);
            char suffix = i < text.Length ? char.ToLowerInvariant(text[i]) : '\0';
            var inv = CultureInfo.InvariantCulture;
            try
            {
                switch (suffix)
                {
                    case 'm': t.Value = decimal.Parse(digits, NumberStyles.Float, inv); i++; break;
                    case 'd': t.Value = double.Parse(digits, NumberStyles.Float, inv); i++; break;
                    case 'f': t.Value = float.Parse(digits, NumberStyles.Float, inv); i++; break;
                    case 'l': t.Value = long.Parse(digits, inv); i++; break;
                    default:
                        if (real) t.Value = double.Parse(digits, NumberStyles.Float, inv);
                        else if (int.TryParse(digits, NumberStyles.None, inv, out var n)) t.Value = n;
                        else if (long.TryParse(digits, NumberStyles.None, inv, out var l)) t.Value = l;
                        else t.Value = decimal.Parse(digits, inv);
                        break;
                }
            }
            catch (FormatException) { throw Error("bad number '" + digits + "'", start); }
            catch (OverflowException) { throw Error("number out of range '" + digits + "'", start); }
            if (i < text.Length && (char.IsLetterOrDigit(text[i]) || text[i] == '_')) throw Error("bad number", start);
            t.Kind = Kind.Number; t.Text = text.Substring(start, i - start);
            return i;
        }

        // #2026-01-01#, #2026-01-01 10:30:00# and ##Enum#Full.Type.Name,Value#
        int ReadHashLiteral(Token t, int i)
        {
            const string enumPrefix = "##Enum#";
            if (string.CompareOrdinal(text, i, enumPrefix, 0, enumPrefix.Length) == 0)
            {
                int end = text.IndexOf('#', i + enumPrefix.Length);
                if (end < 0) throw Error("unterminated enum literal", i);
                var body = text.Substring(i + enumPrefix.Length, end - i - enumPrefix.Length);
                int comma = body.LastIndexOf(',');
                if (comma < 0) throw Error("enum literal needs 'Type,Value'", i);
                t.Kind = Kind.Enum; t.Value = EnumValue(body.Substring(0, comma).Trim(), body.Substring(comma + 1).Trim());
                t.Text = text.Substring(i, end - i + 1);
                return end + 1;
            }
            int close = text.IndexOf('#', i + 1);
            if (close < 0) throw Error("unterminated date literal", i);
            var s = text.Substring(i + 1, close - i - 1).Trim();
            if (!DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d)) throw Error("bad date literal '" + s + "'", i);
            t.Kind = Kind.Date; t.Value = d; t.Text = text.Substring(i, close - i + 1);
            return close + 1;
        }

        // The enum type is looked up in the loaded assemblies; when it is not found the value's name
        // is kept, which compares equal to the enum member of that name.
        static object EnumValue(string typeName, string value)
        {
            var type = Type.GetType(typeName, false);
            if (type == null)
                foreach (var asm in AppDomain.CurrentDomain.GetAssemblies())
                {
                    try { type = asm.GetType(typeName, false); } catch { }
                    if (type != null) break;
                }
            if (type != null && type.IsEnum)
            {
                try { return Enum.Parse(type, value); } catch (ArgumentException) { }
            }
            return value;
        }

        // ---- grammar ----

        Token Peek => tokens[index];
        Token Next() => tokens[index++];
        bool IsKeyword(string kw) => Peek.Kind == Kind.Keyword && Peek.Text == kw;
        bool IsSymbol(params string[] symbols) => Peek.Kind == Kind.Symbol && symbols.Contains(Peek.Text);

        void Expect(Kind kind, string what)
        {
            if (Peek.Kind != kind) throw Error("expected " + what + " but found '" + Peek.Text + "'", Peek.Pos);
            index++;
        }

        CriteriaOperator ParseOr()
        {
            var left = ParseAnd();
            if (!(IsKeyword("or") || IsSymbol("||"))) return left;
            var list = new List<CriteriaOperator> { left };
            while (IsKeyword("or") || IsSymbol("||")) { index++; list.Add(ParseAnd()); }
            return new GroupOperator(GroupOperatorType.Or, list);
        }

        CriteriaOperator ParseAnd()
        {
            var left = ParseNot();
            if (!(IsKeyword("and") || IsSymbol("&&"))) return left;
            var list = new List<CriteriaOperator> { left };
            while (IsKeyword("and") || IsSymbol("&&")) { index++; list.Add(ParseNot()); }
            return new GroupOperator(GroupOperatorType.And, list);
        }

        CriteriaOperator ParseNot()
        {
            if (IsKeyword("not") || IsSymbol("!")) { index++; return new NotOperator(ParseNot()); }
            return ParseComparison();
        }

        CriteriaOperator ParseComparison()
        {
            var left = ParseBitwise();
            while (true)
            {
                if (Peek.Kind == Kind.Symbol)
                {
                    BinaryOperatorType? type = Peek.Text switch
                    {
                        "=" or "==" => BinaryOperatorType.Equal,
                        "!=" or "<>" => BinaryOperatorType.NotEqual,
                        "<" => BinaryOperatorType.Less,
                        "<=" => BinaryOperatorType.LessOrEqual,
                        ">" => BinaryOperatorType.Greater,
                        ">=" => BinaryOperatorType.GreaterOrEqual,
                        _ => null,
                    };
                    if (type == null) return left;
                    index++;
                    left = new BinaryOperator(left, ParseBitwise(), type.Value);
                    continue;
                }
                if (IsKeyword("is"))
                {
                    index++;
                    bool not = IsKeyword("not");
                    if (not) index++;
                    if (!IsKeyword("null")) throw Error("expected Null after Is", Peek.Pos);
                    index++;
                    left = not ? new NotOperator(new NullOperator(left)) : new NullOperator(left);
                    continue;
                }
                bool negate = false;
                if (IsKeyword("not") && index + 1 < tokens.Count && tokens[index + 1].Kind == Kind.Keyword && tokens[index + 1].Text is "in" or "between")
                {
                    negate = true; index++;
                }
                if (IsKeyword("in"))
                {
                    index++;
                    CriteriaOperator op = new InOperator(left, ParseInList());
                    left = negate ? new NotOperator(op) : op;
                    continue;
                }
                if (IsKeyword("between"))
                {
                    index++;
                    Expect(Kind.Open, "'('");
                    var begin = ParseOr();
                    Expect(Kind.Comma, "','");
                    var end = ParseOr();
                    Expect(Kind.Close, "')'");
                    CriteriaOperator op = new BetweenOperator(left, begin, end);
                    left = negate ? new NotOperator(op) : op;
                    continue;
                }
                return left;
            }
        }

        // In (a, b, c); a parameter is one operand, even one that holds a list.
        List<CriteriaOperator> ParseInList()
        {
            Expect(Kind.Open, "'(' after In");
            var list = new List<CriteriaOperator>();
            if (Peek.Kind != Kind.Close)
                while (true)
                {
                    list.Add(ParseOr());
                    if (Peek.Kind == Kind.Comma) { index++; continue; }
                    break;
                }
            Expect(Kind.Close, "')'");
            return list;
        }

        CriteriaOperator ParseBitwise()
        {
            var left = ParseAdditive();
            while (IsSymbol("&", "|", "^"))
            {
                var s = Next().Text;
                var type = s == "&" ? BinaryOperatorType.BitwiseAnd : s == "|" ? BinaryOperatorType.BitwiseOr : BinaryOperatorType.BitwiseXor;
                left = new BinaryOperator(left, ParseAdditive(), type);
            }
            return left;
        }

        CriteriaOperator ParseAdditive()
        {
            var left = ParseMultiplicative();
            while (IsSymbol("+", "-"))
            {
                var type = Next().Text == "+" ? BinaryOperatorType.Plus : BinaryOperatorType.Minus;
                left = new BinaryOperator(left, ParseMultiplicative(), type);
            }
            return left;
        }

        CriteriaOperator ParseMultiplicative()
        {
            var left = ParseUnary();
            while (IsSymbol("*", "/", "%"))
            {
                var s = Next().Text;
                left = new BinaryOperator(left, ParseUnary(), s == "*" ? BinaryOperatorType.Multiply : s == "/" ? BinaryOperatorType.Divide : BinaryOperatorType.Modulo);
            }
            return left;
        }

        CriteriaOperator ParseUnary()
        {
            if (IsSymbol("-"))
            {
                index++;
                var operand = ParseUnary();
                if (operand is OperandValue v && v.GetType() == typeof(OperandValue) && v.Value != null && IsNumber(v.Value)) return new OperandValue(Negate(v.Value));
                return new UnaryOperator(UnaryOperatorType.Minus, operand);
            }
            if (IsSymbol("+")) { index++; return new UnaryOperator(UnaryOperatorType.Plus, ParseUnary()); }
            if (IsSymbol("~")) { index++; return new UnaryOperator(UnaryOperatorType.BitwiseNot, ParseUnary()); }
            if (IsSymbol("!")) { index++; return new NotOperator(ParseUnary()); }
            return ParsePrimary();
        }

        static bool IsNumber(object v) => v is int or long or decimal or double or float;
        static object Negate(object v) => v switch { int i => (object)(-i), long l => -l, decimal m => -m, double d => -d, float f => -f, _ => v };

        object NextParameter()
        {
            var t = Next();
            if (paramIndex >= parameters.Length) throw Error("no value given for parameter ? number " + (paramIndex + 1), t.Pos);
            return parameters[paramIndex++];
        }

        CriteriaOperator ParsePrimary()
        {
            var t = Peek;
            switch (t.Kind)
            {
                case Kind.Open:
                    index++;
                    var inner = ParseOr();
                    Expect(Kind.Close, "')'");
                    return inner;
                case Kind.String: case Kind.Number: case Kind.Date: case Kind.Guid: case Kind.Enum:
                    index++;
                    return new OperandValue(t.Value);
                case Kind.Param:
                    var value = NextParameter();
                    return value as CriteriaOperator ?? new OperandValue(value);
                case Kind.Keyword:
                    if (t.Text == "true" || t.Text == "false") { index++; return new OperandValue(t.Text == "true"); }
                    if (t.Text == "null") { index++; return new OperandValue(null); }
                    break;
                case Kind.Property:
                    index++;
                    return ParseCollectionTail(new OperandProperty(t.Text));
                case Kind.Ident:
                    index++;
                    if (Peek.Kind == Kind.Open) return ParseFunction(t);
                    return ParseCollectionTail(new OperandProperty(t.Text));
            }
            throw Error(t.Kind == Kind.End ? "unexpected end of criteria" : "unexpected '" + t.Text + "'", t.Pos);
        }

        // Name(args): an aggregate when it is one of the aggregate names (top-level), a built-in
        // function when FunctionOperatorType names it, else a custom function.
        CriteriaOperator ParseFunction(Token name)
        {
            var args = ParseArguments();
            if (Aggregates.TryGetValue(name.Text, out var agg) && (args.Count == 0 || (args.Count == 1 && agg != Aggregate.Exists)))
                return new AggregateOperand((OperandProperty)null, args.FirstOrDefault(), agg, null);
            if (Enum.TryParse<FunctionOperatorType>(name.Text, true, out var type) && type != FunctionOperatorType.Custom && type != FunctionOperatorType.None)
                return new FunctionOperator(type, args);
            return new FunctionOperator(name.Text, args.ToArray());
        }

        List<CriteriaOperator> ParseArguments()
        {
            Expect(Kind.Open, "'('");
            var args = new List<CriteriaOperator>();
            if (Peek.Kind != Kind.Close)
                while (true)
                {
                    args.Add(ParseOr());
                    if (Peek.Kind == Kind.Comma) { index++; continue; }
                    break;
                }
            Expect(Kind.Close, "')'");
            return args;
        }

        // Collection[condition] and Collection[condition].Count() / .Sum(expr) ...; a bare
        // Collection[condition] means Exists.
        CriteriaOperator ParseCollectionTail(OperandProperty property)
        {
            if (Peek.Kind != Kind.CondOpen) return property;
            index++;
            CriteriaOperator condition = Peek.Kind == Kind.CondClose ? null : ParseOr();
            Expect(Kind.CondClose, "']'");
            if (Peek.Kind == Kind.Dot && tokens[index + 1].Kind == Kind.Ident)
            {
                var nameToken = tokens[index + 1];
                if (!Aggregates.TryGetValue(nameToken.Text, out var agg)) throw Error("unknown aggregate '" + nameToken.Text + "'", nameToken.Pos);
                index += 2;
                var args = ParseArguments();
                if (args.Count > 1) throw Error("an aggregate takes at most one argument", nameToken.Pos);
                return new AggregateOperand(property, args.FirstOrDefault(), agg, condition);
            }
            return new AggregateOperand(property, null, Aggregate.Exists, condition);
        }
    }
}
