// Stand-in for the MSScriptControl COM type library (Microsoft Script Control 1.0): the interfaces
// that 009_AxMSScriptControl's wrapper names, and ScriptControlClass, which the wrapper takes as its
// ocx off Windows. It is no script engine: Eval works out the VBScript-style arithmetic the parts
// pass (numbers, + - * / ^, unary signs, parentheses, Sin Cos Tan Atn Sqr Abs Int Fix Round Exp
// Log Sgn); the plain arithmetic is handed to System.Data.DataTable.Compute.
namespace MSScriptControl
{
    using System;
    using System.Data;
    using System.Globalization;
    using System.Runtime.InteropServices;

    public enum ScriptControlStates { Initialized = 0, Connected = 1 }

    public interface Modules { }
    public interface Error { }
    public interface Procedures { }

    // The control's event sink: 009's multicaster implements it.
    public interface DScriptControlSource
    {
        void Error();
        void Timeout();
    }

    public interface IScriptControl
    {
        [DispId(1500)] string Language { get; set; }
        [DispId(1501)] ScriptControlStates State { get; set; }
        [DispId(1502)] int SitehWnd { get; set; }
        [DispId(1503)] int Timeout { get; set; }
        [DispId(1504)] bool AllowUI { get; set; }
        [DispId(1505)] bool UseSafeSubset { get; set; }
        [DispId(1506)] Modules Modules { get; }
        [DispId(1507)] Error Error { get; }
        [DispId(1000)] object CodeObject { get; }
        [DispId(1001)] Procedures Procedures { get; }
        void _AboutBox();
        void AddObject(string Name, object Object, bool AddMembers);
        void Reset();
        void AddCode(string Code);
        object Eval(string Expression);
        void ExecuteStatement(string Statement);
        object Run(string ProcedureName, ref object[] Parameters);
    }

    [ProgId("MSScriptControl.ScriptControl")]
    public class ScriptControlClass : IScriptControl
    {
        public string Language { get; set; } = "VBScript";
        public ScriptControlStates State { get; set; }
        public int SitehWnd { get; set; }
        public int Timeout { get; set; } = 10000;
        public bool AllowUI { get; set; } = true;
        public bool UseSafeSubset { get; set; }
        public Modules Modules { get { return null; } }
        public Error Error { get { return null; } }
        public object CodeObject { get { return null; } }
        public Procedures Procedures { get { return null; } }
        public void _AboutBox() { }
        public void Reset() { }
        // Statements and script code need a script engine, which this stand-in is not.
        public void AddObject(string Name, object Object, bool AddMembers) { throw new NotSupportedException("AddObject"); }
        public void AddCode(string Code) { throw new NotSupportedException("AddCode"); }
        public void ExecuteStatement(string Statement) { throw new NotSupportedException("ExecuteStatement"); }
        public object Run(string ProcedureName, ref object[] Parameters) { throw new NotSupportedException("Run"); }

        private readonly DataTable table = new DataTable();
        private string text;
        private int pos;

        // Returns a Double; throws on bad syntax, division by zero or an invalid function argument.
        public object Eval(string Expression)
        {
            text = Expression ?? "";
            pos = 0;
            if (text.Trim().Length == 0) return 0.0;
            string expr = ParseSum();
            SkipBlanks();
            if (pos < text.Length) throw new SyntaxErrorException("Syntax error at '" + text.Substring(pos) + "'");
            return Compute(expr);
        }

        private double Compute(string expr)
        {
            double d = Convert.ToDouble(table.Compute(expr, ""), CultureInfo.InvariantCulture);
            if (double.IsInfinity(d) || double.IsNaN(d)) throw new DivideByZeroException("Division by zero");
            return d;
        }

        // Each Parse* returns DataTable expression text with every number written as a Double.
        private static string Literal(double d)
        {
            string s = d.ToString("R", CultureInfo.InvariantCulture);
            if (s.IndexOf('E') < 0) s += "E+00";
            return "(" + s + ")";
        }

        private string ParseSum()
        {
            string s = ParseProduct();
            while (Peek('+') || Peek('-')) s += " " + text[pos++] + " " + ParseProduct();
            return s;
        }

        private string ParseProduct()
        {
            string s = ParseSigned();
            while (Peek('*') || Peek('/')) s += " " + text[pos++] + " " + ParseSigned();
            return s;
        }

        // VBScript binds ^ tighter than a sign: -2^2 is -4, 2^-1 is 0.5.
        private string ParseSigned()
        {
            if (Peek('-') || Peek('+')) return text[pos++] + "(" + ParseSigned() + ")";
            string s = ParsePrimary();
            while (Peek('^'))
            {
                pos++;
                string sign = "";
                while (Peek('-') || Peek('+')) sign += text[pos++];
                s = Literal(Math.Pow(Compute(s), Compute(sign + "(" + ParsePrimary() + ")")));
            }
            return s;
        }

        private string ParsePrimary()
        {
            SkipBlanks();
            if (pos >= text.Length) throw new SyntaxErrorException("Missing operand");
            char c = text[pos];
            if (Peek('('))
            {
                pos++;
                string s = ParseSum();
                if (!Peek(')')) throw new SyntaxErrorException("Expected ')'");
                pos++;
                return "(" + s + ")";
            }
            int start = pos;
            if (char.IsDigit(c) || c == '.')
            {
                while (pos < text.Length && (char.IsDigit(text[pos]) || text[pos] == '.')) pos++;
                if (pos < text.Length && (text[pos] == 'E' || text[pos] == 'e'))
                {
                    pos++;
                    if (pos < text.Length && (text[pos] == '+' || text[pos] == '-')) pos++;
                    while (pos < text.Length && char.IsDigit(text[pos])) pos++;
                }
                double d;
                if (!double.TryParse(text.Substring(start, pos - start), NumberStyles.Float, CultureInfo.InvariantCulture, out d))
                    throw new SyntaxErrorException("Bad number '" + text.Substring(start, pos - start) + "'");
                return Literal(d);
            }
            if (!char.IsLetter(c)) throw new SyntaxErrorException("Syntax error at '" + text.Substring(pos) + "'");
            while (pos < text.Length && (char.IsLetterOrDigit(text[pos]) || text[pos] == '_')) pos++;
            string name = text.Substring(start, pos - start).ToUpperInvariant();
            if (Peek('.')) throw new InvalidOperationException("Object required: '" + name + "'");
            if (!Peek('(')) return Literal(0); // an unknown variable is Empty, that is 0
            pos++;
            double x = Compute(ParseSum());
            if (!Peek(')')) throw new SyntaxErrorException("Expected ')'");
            pos++;
            return Literal(Function(name, x));
        }

        private static double Function(string name, double x)
        {
            switch (name)
            {
                case "SIN": return Math.Sin(x);
                case "COS": return Math.Cos(x);
                case "TAN": return Math.Tan(x);
                case "ATN": return Math.Atan(x);
                case "ABS": return Math.Abs(x);
                case "INT": return Math.Floor(x);
                case "FIX": return Math.Truncate(x);
                case "ROUND": return Math.Round(x);
                case "EXP": return Math.Exp(x);
                case "SGN": return Math.Sign(x);
            }
            if (name == "SQR" && x >= 0) return Math.Sqrt(x);
            if (name == "LOG" && x > 0) return Math.Log(x);
            throw new ArgumentException("Invalid procedure call or argument: '" + name + "'");
        }

        private bool Peek(char c)
        {
            SkipBlanks();
            return pos < text.Length && text[pos] == c;
        }

        private void SkipBlanks()
        {
            while (pos < text.Length && char.IsWhiteSpace(text[pos])) pos++;
        }
    }
}
