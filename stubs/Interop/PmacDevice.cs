// Stand-in for the motion controller's communication driver (outside code that can't be had here): a controller kept in memory, started from a text file.
namespace PCOMMSERVERLib
{
    using System;
    using System.Collections.Generic;
    using System.Configuration;
    using System.Globalization;
    using System.IO;
    using System.Text;

    /// <summary>
    /// Keeps I, P and M variables, M-variable definitions, written memory words and gather
    /// samples, and answers the controller commands the program sends. Its start values come
    /// from the text file named by the appSettings key PmacStartFile (a relative path is taken
    /// from the program's folder), read again on every Open. Each line of that file is either
    /// controller commands, as the program sends them:
    ///     I130=2000  P6009=10  M6000->Y:$700,0,24,s  M6000=1  wx$78000,$8000  (several may share a line)
    /// or one of two plain forms of the file's own:
    ///     GATHER n = v0, v1, v2 ...   the samples source n gives after CollectGatherData;
    ///                                 more GATHER lines for the same source add on in order
    ///     TYPE = n                    what GetPmacType answers
    /// Text after ';' is a comment. What was never set or loaded reads as 0.
    /// </summary>
    public class PmacDevice
    {
        const string StartFileKey = "PmacStartFile";

        readonly SortedDictionary<int, double> iVariables = new SortedDictionary<int, double>();
        readonly SortedDictionary<int, double> pVariables = new SortedDictionary<int, double>();
        readonly SortedDictionary<int, double> mVariables = new SortedDictionary<int, double>();
        readonly SortedDictionary<int, string> mDefinitions = new SortedDictionary<int, string>();
        readonly Dictionary<string, double> memory = new Dictionary<string, double>();
        readonly SortedDictionary<int, List<double>> gatherBuffers = new SortedDictionary<int, List<double>>();
        readonly SortedDictionary<int, string> gatherSources = new SortedDictionary<int, string>();
        readonly Dictionary<int, double[]> collected = new Dictionary<int, double[]>();
        int collectedSamples;
        /// <summary>Downloaded files by name, kept as text; their PLC programs are not run.</summary>
        readonly Dictionary<string, string> downloadedFiles = new Dictionary<string, string>();
        /// <summary>Start-file lines that PmacSave writes back as they were (all but variable lines).</summary>
        readonly List<string> keptLines = new List<string>();
        int pmacType;
        /// <summary>True while a program buffer is open: lines are then program text, not commands.</summary>
        bool bufferOpen;

        public void SelectDevice(int hwnd, ref int device, ref bool success)
        {
            // There is one controller; the caller's device number stays as it is.
            success = true;
        }

        public void Open(int device, ref bool success)
        {
            success = Load();
        }

        public void Close(int device)
        {
            // Nothing is held open; the variables stay as they are until the next Open.
        }

        public void DPRBackground(int device, int on, int period, int coord, ref bool result)
        {
            // No dual-ported memory is kept: background updates are on exactly when asked for.
            result = on != 0;
        }

        public void GetPmacType(int device, ref int type)
        {
            type = pmacType;
        }

        /// <summary>
        /// Carries out the commands in question. Each query answers one line ending in CR (CR LF
        /// when lineFeed is set); status is 0, or -1 after a command it doesn't know, which ends
        /// the line with an "ERR" line.
        /// </summary>
        public void GetResponseEx(int device, string question, bool lineFeed, ref string response, ref int status)
        {
            var answer = new StringBuilder();
            status = Run(question ?? "", answer, lineFeed ? "\r\n" : "\r") ? 0 : -1;
            response = answer.ToString();
        }

        public void GetControlResponseEx(int device, int question, ref string response, ref int status)
        {
            // Ctrl+K (11) kills all motors; nothing moves here, so it only answers.
            bool known = question == 11;
            response = known ? "" : "ERR unknown control character " + question + "\r";
            status = known ? 0 : -1;
        }

        public void GetControlResponse(int device, int question, ref string response)
        {
            int status = 0;
            GetControlResponseEx(device, question, ref response, ref status);
        }

        /// <summary>A read here never fails, so def is never the answer.</summary>
        public void GetIVariableLong(int device, int num, int def, ref int value)
        {
            value = (int)Math.Round(Get('I', num));
        }

        public void SetIVariableLong(int device, int num, int value)
        {
            iVariables[num] = value;
        }

        public void GetIVariableDouble(int device, int num, double def, ref double value)
        {
            value = Get('I', num);
        }

        /// <summary>
        /// Keeps the file's text and carries out its lines as the controller would: commands
        /// outside OPEN ... CLOSE take effect, program lines inside are kept but never run.
        /// </summary>
        public void DownloadFile(int device, string file)
        {
            if (!File.Exists(file)) return;
            string text = File.ReadAllText(file);
            downloadedFiles[file] = text;
            foreach (string line in text.Split('\n'))
                Run(line, new StringBuilder(), "\r");
        }

        /// <summary>
        /// Writes the start file anew: its kept lines (comments, GATHER, TYPE, memory writes)
        /// as they were, then every I, P and M variable and M definition now held.
        /// </summary>
        public void PmacSave(int device, string command, ref int status)
        {
            string path = StartFile();
            if (path == null)
            {
                status = -1;
                return;
            }
            var lines = new List<string>(keptLines);
            foreach (var v in iVariables) lines.Add("I" + v.Key + "=" + Format(v.Value));
            foreach (var v in pVariables) lines.Add("P" + v.Key + "=" + Format(v.Value));
            foreach (var d in mDefinitions) lines.Add("M" + d.Key + "->" + d.Value);
            foreach (var v in mVariables) lines.Add("M" + v.Key + "=" + Format(v.Value));
            File.WriteAllLines(path, lines.ToArray());
            status = 0;
        }

        public void ClearGather(int device)
        {
            gatherSources.Clear();
        }

        public void SetGather(int device, int num, string address, bool enable, ref bool success)
        {
            if (enable) gatherSources[num] = address;
            else gatherSources.Remove(num);
            success = true;
        }

        /// <summary>
        /// Takes up the start file's samples: sources is the number of sources set to gather,
        /// samples the length of the shortest loaded source (0 when none is loaded).
        /// </summary>
        public void CollectGatherData(int device, ref int sources, ref int samples, ref bool success)
        {
            int count = gatherBuffers.Count == 0 ? 0 : int.MaxValue;
            foreach (var buffer in gatherBuffers.Values) count = Math.Min(count, buffer.Count);
            collected.Clear();
            foreach (var buffer in gatherBuffers) collected[buffer.Key] = buffer.Value.GetRange(0, count).ToArray();
            collectedSamples = count;
            sources = gatherSources.Count;
            samples = count;
            success = true;
        }

        /// <summary>data is a Double array of the collected samples; zeros for a source with none loaded.</summary>
        public void GetGatherSamples(int device, int source, ref object data, ref bool success)
        {
            double[] values;
            success = collected.TryGetValue(source, out values);
            data = success ? (double[])values.Clone() : new double[collectedSamples];
        }

        static string StartFile()
        {
            string name = ConfigurationManager.AppSettings[StartFileKey];
            if (string.IsNullOrEmpty(name)) return null;
            return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name);
        }

        /// <summary>Empties the controller and loads the start file; false if a line of it is refused.</summary>
        bool Load()
        {
            iVariables.Clear();
            pVariables.Clear();
            mVariables.Clear();
            mDefinitions.Clear();
            memory.Clear();
            gatherBuffers.Clear();
            collected.Clear();
            collectedSamples = 0;
            keptLines.Clear();
            pmacType = 0;
            bufferOpen = false;
            string path = StartFile();
            if (path == null || !File.Exists(path)) return true;
            bool ok = true;
            foreach (string line in File.ReadAllLines(path))
            {
                string text = Uncomment(line).Trim();
                if (!(text.Length > 1 && "IPMipm".IndexOf(text[0]) >= 0 && char.IsDigit(text[1]))) keptLines.Add(line);
                string[] parts = text.Split(new[] { '=' }, 2);
                string key = parts[0].Trim().ToUpperInvariant();
                int n;
                if (key.StartsWith("GATHER", StringComparison.Ordinal) && parts.Length == 2)
                {
                    if (!int.TryParse(key.Substring(6), NumberStyles.Integer, CultureInfo.InvariantCulture, out n))
                    {
                        ok = false;
                        continue;
                    }
                    List<double> samples;
                    if (!gatherBuffers.TryGetValue(n, out samples)) gatherBuffers[n] = samples = new List<double>();
                    foreach (string item in parts[1].Split(new[] { ',', ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        double value;
                        if (double.TryParse(item, NumberStyles.Float, CultureInfo.InvariantCulture, out value)) samples.Add(value);
                        else ok = false;
                    }
                }
                else if (key == "TYPE" && parts.Length == 2)
                {
                    if (int.TryParse(parts[1], NumberStyles.Integer, CultureInfo.InvariantCulture, out n)) pmacType = n;
                    else ok = false;
                }
                else if (!Run(text, new StringBuilder(), "\r"))
                {
                    ok = false;
                }
            }
            return ok;
        }

        static string Uncomment(string line)
        {
            int semicolon = line.IndexOf(';');
            return semicolon < 0 ? line : line.Substring(0, semicolon);
        }

        /// <summary>
        /// Carries out one line of commands, adding each query's answer to answer. Stops at a
        /// command it doesn't know, adds an error line and returns false.
        /// </summary>
        bool Run(string line, StringBuilder answer, string eol)
        {
            line = Uncomment(line);
            int at = 0;
            while ((at = Skip(line, at)) < line.Length)
            {
                if (bufferOpen)
                {
                    if (Word(line, ref at, "CLOSE") || Word(line, ref at, "CLS")) bufferOpen = false;
                    else if (!Word(line, ref at, "CLEAR")) return true;
                }
                else
                {
                    int start = at;
                    if (!Command(line, ref at, answer, eol))
                    {
                        answer.Append("ERR unknown command: ").Append(line.Substring(start).Trim()).Append(eol);
                        return false;
                    }
                }
            }
            return true;
        }

        bool Command(string s, ref int at, StringBuilder answer, string eol)
        {
            char c = char.ToUpperInvariant(s[at]);
            if (IsVariable(s, at)) return Variable(s, ref at, answer, eol);
            if (c == '#')
            {
                // Motor commands: K kill, HMZ zero the position, O open-loop output. No motor
                // moves here, so they only need to be well formed.
                at++;
                int motor;
                double output;
                if (!Integer(s, ref at, out motor)) return false;
                if (Word(s, ref at, "K") || Word(s, ref at, "HMZ")) return true;
                return !Word(s, ref at, "O") || Number(s, ref at, out output);
            }
            // The gathered samples are the start file's, so there is no gather buffer to
            // define or delete.
            if (Word(s, ref at, "DEFGAT") || Word(s, ref at, "DELGAT")) return true;
            // PLC programs are kept, never run, so enabling or disabling one changes nothing.
            if (Word(s, ref at, "ENA") || Word(s, ref at, "DIS")) return Word(s, ref at, "PLC") && PlcList(s, ref at);
            if (Word(s, ref at, "OPEN"))
            {
                if (!Word(s, ref at, "PLC") || !PlcList(s, ref at)) return false;
                bufferOpen = true;
                return true;
            }
            if (Word(s, ref at, "CLOSE") || Word(s, ref at, "CLS") || Word(s, ref at, "CLEAR")) return true;
            if (Word(s, ref at, "W")) return Memory(s, ref at, true, answer, eol);
            if (Word(s, ref at, "R")) return Memory(s, ref at, false, answer, eol);
            return false;
        }

        /// <summary>
        /// Mn-> asks for a definition ("*" when there is none), Mn->{definition} sets one;
        /// Xn={expression} sets a variable; a bare Xn asks for its value.
        /// </summary>
        bool Variable(string s, ref int at, StringBuilder answer, string eol)
        {
            char letter = char.ToUpperInvariant(s[at++]);
            int num;
            Integer(s, ref at, out num);
            int p = Skip(s, at);
            if (letter == 'M' && string.CompareOrdinal(s, p, "->", 0, 2) == 0)
            {
                // A definition is "*" or starts with its memory space and a colon (Y:$700,0,24,s).
                at = Skip(s, p + 2);
                int end = at;
                while (end < s.Length && char.IsLetter(s[end])) end++;
                if (end < s.Length && (s[end] == ':' && end > at || s[end] == '*' && end == at))
                {
                    while (end < s.Length && !char.IsWhiteSpace(s[end])) end++;
                    string definition = s.Substring(at, end - at);
                    if (definition == "*") mDefinitions.Remove(num);
                    else mDefinitions[num] = definition;
                    at = end;
                    return true;
                }
                at = p + 2;
                string held;
                answer.Append(mDefinitions.TryGetValue(num, out held) ? held : "*").Append(eol);
                return true;
            }
            if (p < s.Length && s[p] == '=')
            {
                at = p + 1;
                double value;
                if (!Expression(s, ref at, out value)) return false;
                Store(letter)[num] = value;
                return true;
            }
            answer.Append(Format(Get(letter, num))).Append(eol);
            return true;
        }

        /// <summary>
        /// W{X|Y|D|L}[:]{address},{value}[,{value}...] writes consecutive words;
        /// R{X|Y|D|L}[:]{address} answers one word in decimal. Addresses and values take $ for hex.
        /// </summary>
        bool Memory(string s, ref int at, bool write, StringBuilder answer, string eol)
        {
            if (at >= s.Length || "XYDL".IndexOf(char.ToUpperInvariant(s[at])) < 0) return false;
            char space = char.ToUpperInvariant(s[at++]);
            if (at < s.Length && s[at] == ':') at++;
            double address;
            if (!Number(s, ref at, out address)) return false;
            if (!write)
            {
                double word;
                memory.TryGetValue(space + ":" + (long)address, out word);
                answer.Append(Format(word)).Append(eol);
                return true;
            }
            bool any = false;
            while (Next(s, ref at, ','))
            {
                double value;
                if (!Number(s, ref at, out value)) return false;
                memory[space + ":" + (long)address] = value;
                address++;
                any = true;
            }
            return any;
        }

        /// <summary>
        /// An expression as the program writes them: numbers ($ for hex), variables, unary minus,
        /// * and / before + - | &amp; (| and &amp; on whole numbers), all left to right.
        /// </summary>
        bool Expression(string s, ref int at, out double value)
        {
            if (!Term(s, ref at, out value)) return false;
            for (int p = Skip(s, at); p < s.Length && "+-|&".IndexOf(s[p]) >= 0; p = Skip(s, at))
            {
                char op = s[p];
                at = p + 1;
                double right;
                if (!Term(s, ref at, out right)) return false;
                if (op == '+') value += right;
                else if (op == '-') value -= right;
                else if (op == '|') value = (long)value | (long)right;
                else value = (long)value & (long)right;
            }
            return true;
        }

        bool Term(string s, ref int at, out double value)
        {
            if (!Factor(s, ref at, out value)) return false;
            for (int p = Skip(s, at); p < s.Length && (s[p] == '*' || s[p] == '/'); p = Skip(s, at))
            {
                char op = s[p];
                at = p + 1;
                double right;
                if (!Factor(s, ref at, out right)) return false;
                value = op == '*' ? value * right : value / right;
            }
            return true;
        }

        bool Factor(string s, ref int at, out double value)
        {
            at = Skip(s, at);
            if (at < s.Length && s[at] == '-')
            {
                at++;
                if (!Factor(s, ref at, out value)) return false;
                value = -value;
                return true;
            }
            if (IsVariable(s, at))
            {
                char letter = char.ToUpperInvariant(s[at++]);
                int num;
                Integer(s, ref at, out num);
                value = Get(letter, num);
                return true;
            }
            return Number(s, ref at, out value);
        }

        static bool IsVariable(string s, int at)
        {
            return at + 1 < s.Length && "IPMipm".IndexOf(s[at]) >= 0 && char.IsDigit(s[at + 1]);
        }

        SortedDictionary<int, double> Store(char letter)
        {
            return letter == 'I' ? iVariables : letter == 'P' ? pVariables : mVariables;
        }

        double Get(char letter, int num)
        {
            double value;
            Store(letter).TryGetValue(num, out value);
            return value;
        }

        /// <summary>Whole numbers print without a point, others with up to 12 decimals.</summary>
        static string Format(double value)
        {
            return value.ToString("0.############", CultureInfo.InvariantCulture);
        }

        /// <summary>A PLC number, a range n..m, or a comma list of those.</summary>
        static bool PlcList(string s, ref int at)
        {
            int number;
            do
            {
                if (!Integer(s, ref at, out number)) return false;
                int p = Skip(s, at);
                if (string.CompareOrdinal(s, p, "..", 0, 2) == 0)
                {
                    at = p + 2;
                    if (!Integer(s, ref at, out number)) return false;
                }
            } while (Next(s, ref at, ','));
            return true;
        }

        static bool Number(string s, ref int at, out double value)
        {
            at = Skip(s, at);
            value = 0;
            int start = at;
            if (at < s.Length && s[at] == '$')
            {
                while (++at < s.Length && Uri.IsHexDigit(s[at])) { }
                long hex;
                bool ok = long.TryParse(s.Substring(start + 1, at - start - 1), NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, out hex);
                value = hex;
                return ok;
            }
            while (at < s.Length && (char.IsDigit(s[at]) || s[at] == '.')) at++;
            if (at < s.Length && (s[at] == 'E' || s[at] == 'e'))
            {
                int e = at + 1;
                if (e < s.Length && (s[e] == '+' || s[e] == '-')) e++;
                if (e < s.Length && char.IsDigit(s[e]))
                {
                    at = e;
                    while (at < s.Length && char.IsDigit(s[at])) at++;
                }
            }
            return double.TryParse(s.Substring(start, at - start), NumberStyles.Float, CultureInfo.InvariantCulture, out value);
        }

        static bool Integer(string s, ref int at, out int value)
        {
            at = Skip(s, at);
            int start = at;
            while (at < s.Length && char.IsDigit(s[at])) at++;
            return int.TryParse(s.Substring(start, at - start), NumberStyles.None, CultureInfo.InvariantCulture, out value);
        }

        static bool Word(string s, ref int at, string word)
        {
            int p = Skip(s, at);
            if (s.Length - p < word.Length || string.Compare(s, p, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) != 0) return false;
            at = p + word.Length;
            return true;
        }

        static bool Next(string s, ref int at, char c)
        {
            int p = Skip(s, at);
            if (p >= s.Length || s[p] != c) return false;
            at = p + 1;
            return true;
        }

        static int Skip(string s, int at)
        {
            while (at < s.Length && char.IsWhiteSpace(s[at])) at++;
            return at;
        }
    }
}
