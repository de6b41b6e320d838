// Part of the stand-in for the Windows linear barcode component: the symbologies that ZXing.Net
// lacks. Code 11, industrial 2 of 5 and matrix 2 of 5 are written and read from their tables
// here, and Plessey (which ZXing.Net only writes) is read here. A pattern lists its elements bar
// first, 0 narrow and 1 wide.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Stubs
{
    public static class Tables
    {
        /// <summary>The digits of the 2 of 5 family: five elements, two of them wide.</summary>
        private static readonly string[] twoOfFive = { "00110", "10001", "01001", "11000", "00101", "10100", "01100", "00011", "10010", "01010" };

        private const string code11Chars = "0123456789-";
        private static readonly string[] code11 = { "00001", "10001", "01001", "11000", "00101", "10100", "01100", "00011", "10010", "10000", "00100" };
        private const string code11StartStop = "00110";
        private const string industrialStart = "110", industrialStop = "101";
        private const string matrixStartStop = "10000";

        // ---- Writing ----------------------------------------------------------------------

        /// <summary>Code 11 with its C check character, and K too from ten characters on.</summary>
        public static int[] Code11(string text)
        {
            if (text.Any(c => code11Chars.IndexOf(c) < 0))
                return null;
            string full = text + Code11Check(text, 10);
            if (text.Length >= 10)
                full += Code11Check(full, 9);
            List<string> chars = new List<string> { code11StartStop };
            chars.AddRange(full.Select(c => code11[code11Chars.IndexOf(c)]));
            chars.Add(code11StartStop);
            return Separated(chars);
        }

        private static char Code11Check(string text, int maxWeight)
        {
            int sum = 0;
            for (int i = 0; i < text.Length; i++)
                sum += (i % maxWeight + 1) * code11Chars.IndexOf(text[text.Length - 1 - i]);
            return code11Chars[sum % 11];
        }

        public static int[] Industrial25(string text)
        {
            if (text.Any(c => c < '0' || c > '9'))
                return null;
            string bars = industrialStart + string.Concat(text.Select(c => twoOfFive[c - '0'])) + industrialStop;
            // Only the bars carry the data: every space is narrow.
            List<int> units = new List<int>();
            foreach (char b in bars)
            {
                units.Add(b == '1' ? 2 : 1);
                units.Add(1);
            }
            units.RemoveAt(units.Count - 1);
            return units.ToArray();
        }

        public static int[] Matrix25(string text)
        {
            if (text.Any(c => c < '0' || c > '9'))
                return null;
            List<string> chars = new List<string> { matrixStartStop };
            chars.AddRange(text.Select(c => twoOfFive[c - '0']));
            chars.Add(matrixStartStop);
            return Separated(chars);
        }

        /// <summary>Characters of five elements, each followed by a narrow space but the last.</summary>
        private static int[] Separated(List<string> chars)
        {
            List<int> units = new List<int>();
            foreach (string p in chars)
            {
                units.AddRange(p.Select(c => c == '1' ? 2 : 1));
                units.Add(1);
            }
            units.RemoveAt(units.Count - 1);
            return units.ToArray();
        }

        // ---- Reading ----------------------------------------------------------------------

        /// <summary>The widths of the runs of a row, from its first dark pixel.</summary>
        private static List<int> Runs(bool[] row)
        {
            List<int> runs = new List<int>();
            int i = Array.IndexOf(row, true);
            if (i < 0)
                return runs;
            while (i < row.Length)
            {
                int j = i;
                while (j < row.Length && row[j] == row[i])
                    j++;
                runs.Add(j - i);
                i = j;
            }
            if (runs.Count % 2 == 0)
                runs.RemoveAt(runs.Count - 1);    // the light run after the last bar
            return runs;
        }

        /// <summary>Five elements as narrow (0) and wide (1), or null when they are all alike.</summary>
        private static string Classify(List<int> runs, int at, int count)
        {
            if (at + count > runs.Count)
                return null;
            int min = int.MaxValue, max = 0;
            for (int i = at; i < at + count; i++)
            {
                min = Math.Min(min, runs[i]);
                max = Math.Max(max, runs[i]);
            }
            if (max * 2 < min * 3)
                return null;
            StringBuilder p = new StringBuilder();
            for (int i = at; i < at + count; i++)
                p.Append(runs[i] * 2 > min + max ? '1' : '0');
            return p.ToString();
        }

        /// <summary>Each bar that follows a quiet zone (or the row's edge) where a symbol may start.</summary>
        private static IEnumerable<int> Starts(List<int> runs)
        {
            for (int i = 0; i < runs.Count; i += 2)
                if (i == 0 || runs[i - 1] >= 3 * runs[i])
                    yield return i;
        }

        /// <summary>Reads characters of five elements and a separator between start and stop patterns.</summary>
        private static string ReadSeparated(bool[] row, string[] table, string chars, string start, string stop)
        {
            List<int> runs = Runs(row);
            foreach (int s in Starts(runs))
            {
                if (Classify(runs, s, 5) != start)
                    continue;
                StringBuilder text = new StringBuilder();
                for (int at = s + 6; ; at += 6)
                {
                    string p = Classify(runs, at, 5);
                    if (p == null)
                        break;
                    if (p == stop && text.Length > 0 && (at + 5 >= runs.Count || runs[at + 5] >= 3 * runs[at + 4] || at + 5 == runs.Count))
                        return text.ToString();
                    int k = Array.IndexOf(table, p);
                    if (k < 0)
                        break;
                    text.Append(chars[k]);
                }
            }
            return null;
        }

        public static string ReadCode11(bool[] row)
        {
            string full = ReadSeparated(row, code11, code11Chars, code11StartStop, code11StartStop);
            if (full == null || full.Length < 2)
                return null;
            // Ten data characters or more carry K after C.
            int checks = full.Length >= 12 ? 2 : 1;
            string text = full.Substring(0, full.Length - checks);
            if (full[text.Length] != Code11Check(text, 10) || (checks == 2 && full[full.Length - 1] != Code11Check(full.Substring(0, full.Length - 1), 9)))
                return null;
            return text;
        }

        public static string ReadMatrix25(bool[] row)
        {
            return ReadSeparated(row, twoOfFive, "0123456789", matrixStartStop, matrixStartStop);
        }

        public static string ReadIndustrial25(bool[] row)
        {
            List<int> runs = Runs(row);
            foreach (int s in Starts(runs))
            {
                // The bars up to the quiet zone after the symbol.
                List<int> bars = new List<int>();
                for (int i = s; i < runs.Count; i += 2)
                {
                    bars.Add(runs[i]);
                    if (i + 1 < runs.Count && runs[i + 1] >= 3 * Math.Min(runs[i], runs[s]) && runs[i + 1] > 2 * runs[s + 1])
                        break;
                }
                if (bars.Count < 11 || (bars.Count - 6) % 5 != 0)
                    continue;
                int min = bars.Min(), max = bars.Max();
                if (max * 2 < min * 3)
                    continue;
                string p = string.Concat(bars.Select(b => b * 2 > min + max ? '1' : '0'));
                if (!p.StartsWith(industrialStart) || !p.EndsWith(industrialStop))
                    continue;
                StringBuilder text = new StringBuilder();
                for (int at = 3; at + 5 <= p.Length - 3; at += 5)
                {
                    int k = Array.IndexOf(twoOfFive, p.Substring(at, 5));
                    if (k < 0)
                    {
                        text = null;
                        break;
                    }
                    text.Append((char)('0' + k));
                }
                if (text != null && text.Length > 0)
                    return text.ToString();
            }
            return null;
        }

        /// <summary>
        /// Plessey: each bit a bar and a space, 1 when the bar is the wider. The start bits are
        /// 1101, the data digits follow four bits each (lowest first), then eight check bits and
        /// the wide termination bar.
        /// </summary>
        public static string ReadPlessey(bool[] row)
        {
            List<int> runs = Runs(row);
            foreach (int s in Starts(runs))
            {
                List<bool> bits = new List<bool>();
                int i = s, widest = 0;
                for (; i + 1 < runs.Count; i += 2)
                {
                    if (bits.Count >= 4 && runs[i] * 2 > widest * 3)
                        break;      // the termination bar
                    widest = Math.Max(widest, runs[i]);
                    bits.Add(runs[i] > runs[i + 1]);
                }
                if (i + 1 >= runs.Count || bits.Count < 4 + 4 + 8 || (bits.Count - 12) % 4 != 0)
                    continue;
                if (!(bits[0] && bits[1] && !bits[2] && bits[3]))
                    continue;
                List<bool> data = bits.GetRange(4, bits.Count - 12);
                if (!PlesseyCrc(data).SequenceEqual(bits.GetRange(bits.Count - 8, 8)))
                    continue;
                StringBuilder text = new StringBuilder();
                for (int d = 0; d < data.Count; d += 4)
                    text.Append("0123456789ABCDEF"[(data[d] ? 1 : 0) | (data[d + 1] ? 2 : 0) | (data[d + 2] ? 4 : 0) | (data[d + 3] ? 8 : 0)]);
                return text.ToString();
            }
            return null;
        }

        /// <summary>The eight check bits: the data bits divided by the polynomial 111101001.</summary>
        private static bool[] PlesseyCrc(List<bool> data)
        {
            bool[] poly = { true, true, true, true, false, true, false, false, true };
            bool[] buf = data.Concat(new bool[8]).ToArray();
            for (int i = 0; i < data.Count; i++)
                if (buf[i])
                    for (int j = 0; j < poly.Length; j++)
                        buf[i + j] ^= poly[j];
            return buf.Skip(data.Count).ToArray();
        }
    }
}
