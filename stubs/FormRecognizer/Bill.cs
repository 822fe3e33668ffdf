// The bill as the picture's words lay it out: lines (words at one height, left to right), phrases
// (the words of a line that stand close together), the page's text (the lines, one a row), the
// fields of the labelled phrases and the table of the rows under the header row, in the answer's
// JSON shape (spans are offsets into the text).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace FormRecognizerStandIn
{
    internal sealed class Bill
    {
        private sealed class Word
        {
            public string Text;
            public int Left, Top, Width, Height, Offset;
            public int Right => Left + Width;
            public double Middle => Top + Height / 2.0;
        }

        private sealed class Phrase
        {
            public readonly List<Word> Words = new List<Word>();
            public int Left => Words[0].Left;
            public int Right => Words[Words.Count - 1].Right;
            public int Offset => Words[0].Offset;
            public string Text => string.Join(" ", Words.Select(w => w.Text));
        }

        // The labels of the fields, tried in this order on each phrase: the first that fits decides.
        // The value is the rest of the phrase, or the next phrase of the line when the label stands alone.
        private static readonly (string Field, Regex Label)[] Labels =
        {
            ("TotalTax", Label(@"(?:total\s+)?(?:tax|gst)(?:\s+amount)?")),
            ("InvoiceTotal", Label(@"(?:(?:grand|invoice|bill|net)\s+)?total(?:\s+amount)?")),
            ("InvoiceDate", Label(@"(?:(?:bill|invoice)\s+)?date")),
            ("InvoiceId", Label(@"(?:bill|invoice|inv)\.?\s*(?:no|number|#)\.?")),
            ("VendorName", Label(@"(?:supplier|vendor)(?:'?s)?(?:\s+name)?"))
        };

        private static readonly Regex DatePattern = new Regex(@"\d{4}-\d{1,2}-\d{1,2}|\d{1,2}[-/. ](?:\d{1,2}|[A-Za-z]{3})[-/. ]\d{2,4}");
        private static readonly string[] DateFormats =
        {
            "d/M/yyyy", "d-M-yyyy", "d.M.yyyy", "d/M/yy", "d-M-yy", "d.M.yy",
            "d-MMM-yyyy", "d MMM yyyy", "d/MMM/yyyy", "d-MMM-yy", "yyyy-M-d"
        };

        private readonly List<List<Phrase>> _lines = new List<List<Phrase>>();

        public string Content { get; }
        public JObject Fields { get; } = new JObject();
        public JArray Tables { get; } = new JArray();

        /// <param name="words">tesseract's TSV rows of the words (left, top, width, height in columns 7-10, text in 12).</param>
        public Bill(string[][] words)
        {
            // A word joins the line above when its middle is within half its height of that line's.
            var lines = new List<List<Word>>();
            foreach (Word w in words.Select(c => new Word
            {
                Left = int.Parse(c[6]), Top = int.Parse(c[7]), Width = int.Parse(c[8]), Height = int.Parse(c[9]), Text = c[11].Trim()
            }).OrderBy(w => w.Middle))
            {
                if (lines.Count > 0 && Math.Abs(lines[lines.Count - 1].Average(x => x.Middle) - w.Middle) < w.Height / 2.0)
                    lines[lines.Count - 1].Add(w);
                else
                    lines.Add(new List<Word> { w });
            }
            // Within a line, a gap wider than one and a half times the words' height starts a new phrase.
            var text = new StringBuilder();
            foreach (List<Word> line in lines)
            {
                line.Sort((a, b) => a.Left.CompareTo(b.Left));
                double gap = 1.5 * line.Select(w => w.Height).OrderBy(h => h).ElementAt(line.Count / 2);
                var phrases = new List<Phrase>();
                foreach (Word w in line)
                {
                    if (text.Length > 0) text.Append(w == line[0] ? '\n' : ' ');
                    w.Offset = text.Length;
                    text.Append(w.Text);
                    if (phrases.Count == 0 || w.Left - phrases[phrases.Count - 1].Right > gap) phrases.Add(new Phrase());
                    phrases[phrases.Count - 1].Words.Add(w);
                }
                _lines.Add(phrases);
            }
            Content = text.ToString();
            ReadFields();
            // The header row: the first line of three or more phrases without a digit.
            int header = _lines.FindIndex(l => l.Count >= 3 && l.All(p => !p.Text.Any(char.IsDigit)));
            if (header >= 0) ReadTable(header);
        }

        private static Regex Label(string words) =>
            new Regex("^" + words + @"(?!\w)[\s:#.-]*", RegexOptions.IgnoreCase);

        private static string LabelOf(string phrase) =>
            Labels.Where(l => l.Label.IsMatch(phrase)).Select(l => l.Field).FirstOrDefault();

        private void ReadFields()
        {
            foreach (List<Phrase> line in _lines)
            {
                for (int i = 0; i < line.Count; i++)
                {
                    string field = LabelOf(line[i].Text);
                    if (field == null || Fields[field] != null) continue;
                    int at = Labels.First(l => l.Field == field).Label.Match(line[i].Text).Length;
                    Phrase holder = line[i];
                    if (at == holder.Text.Length)
                    {
                        if (i + 1 == line.Count) continue;
                        holder = line[i + 1];
                        at = 0;
                    }
                    JObject value = Value(field, holder.Text.Substring(at), holder.Offset + at);
                    if (value != null) Fields[field] = value;
                }
            }
        }

        private static JObject Value(string field, string text, int offset)
        {
            switch (field)
            {
                case "VendorName":
                    return text.Any(char.IsLetter) ? Field("string", "valueString", text, text, offset) : null;
                case "InvoiceId":
                    Match id = Regex.Match(text, @"^\S*\d\S*");
                    return id.Success ? Field("string", "valueString", id.Value, id.Value, offset) : null;
                case "InvoiceDate":
                    Match date = DatePattern.Match(text);
                    return date.Success && DateTime.TryParseExact(date.Value, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime d)
                        ? Field("date", "valueDate", d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), date.Value, offset + date.Index)
                        : null;
                default:
                    return Number("currency", text, offset);
            }
        }

        /// <summary>The last number of the text (commas dropped), as a currency or number field.</summary>
        private static JObject Number(string type, string text, int offset)
        {
            Match m = Regex.Matches(text, @"\d[\d,]*(?:\.\d+)?").Cast<Match>().LastOrDefault();
            if (m == null) return null;
            double n = double.Parse(m.Value.Replace(",", ""), CultureInfo.InvariantCulture);
            return type == "currency"
                ? Field(type, "valueCurrency", new JObject { ["amount"] = n }, m.Value, offset + m.Index)
                : Field(type, "valueNumber", n, m.Value, offset + m.Index);
        }

        private static JObject Field(string type, string key, JToken value, string content, int offset) =>
            new JObject { ["type"] = type, [key] = value, ["content"] = content, ["spans"] = Spans(offset, content.Length) };

        internal static JArray Spans(int offset, int length) =>
            new JArray(new JObject { ["offset"] = offset, ["length"] = length });

        /// <summary>
        /// The table: the header's phrases are its columns; each line under it, up to a labelled line or
        /// one that fills fewer than two columns, is a row, its phrases put in the column they overlap most
        /// (or stand nearest to). Items are its rows: Description, Quantity and Amount by the header words.
        /// </summary>
        private void ReadTable(int header)
        {
            List<Phrase> heads = _lines[header];
            var rows = new List<List<Phrase>[]>();
            for (int r = header + 1; r < _lines.Count && LabelOf(_lines[r][0].Text) == null; r++)
            {
                var cells = new List<Phrase>[heads.Count];
                foreach (Phrase p in _lines[r])
                {
                    int column = Enumerable.Range(0, heads.Count)
                        .OrderByDescending(c => Math.Min(heads[c].Right, p.Right) - Math.Max(heads[c].Left, p.Left)).First();
                    (cells[column] = cells[column] ?? new List<Phrase>()).Add(p);
                }
                if (cells.Count(c => c != null) < 2) break;
                rows.Add(cells);
            }
            var json = new JArray();
            for (int c = 0; c < heads.Count; c++)
                json.Add(Cell(0, c, new List<Phrase> { heads[c] }, "columnHeader"));
            for (int r = 0; r < rows.Count; r++)
                for (int c = 0; c < heads.Count; c++)
                    json.Add(Cell(r + 1, c, rows[r][c], null));
            List<Phrase> last = _lines[header + rows.Count];
            int start = heads[0].Offset, end = last[last.Count - 1].Offset + last[last.Count - 1].Text.Length;
            Tables.Add(new JObject
            {
                ["rowCount"] = rows.Count + 1,
                ["columnCount"] = heads.Count,
                ["cells"] = json,
                ["spans"] = Spans(start, end - start)
            });

            int Column(string pattern, int otherwise) =>
                heads.FindIndex(h => Regex.IsMatch(h.Text, pattern, RegexOptions.IgnoreCase)) is int i && i >= 0 ? i : otherwise;
            int name = Column("BRAND|DESCRIPTION|PRODUCT|ITEM|PARTICULARS", 0), qty = Column("QTY|QUANTITY|CASES", -1), amount = Column("AMOUNT", -1);
            var items = new JArray();
            foreach (List<Phrase>[] row in rows)
            {
                if (row[name] == null) continue;
                string description = string.Join(" ", row[name].Select(p => p.Text));
                var item = new JObject { ["Description"] = Field("string", "valueString", description, description, row[name][0].Offset) };
                if (qty >= 0 && row[qty] != null && Number("number", row[qty][0].Text, row[qty][0].Offset) is JObject q) item["Quantity"] = q;
                if (amount >= 0 && row[amount] != null && Number("currency", row[amount][0].Text, row[amount][0].Offset) is JObject a) item["Amount"] = a;
                items.Add(new JObject { ["type"] = "object", ["valueObject"] = item });
            }
            if (items.Count > 0) Fields["Items"] = new JObject { ["type"] = "array", ["valueArray"] = items };
        }

        private static JObject Cell(int row, int column, List<Phrase> phrases, string kind)
        {
            var cell = new JObject
            {
                ["rowIndex"] = row,
                ["columnIndex"] = column,
                ["content"] = phrases == null ? "" : string.Join(" ", phrases.Select(p => p.Text)),
                ["spans"] = new JArray((phrases ?? new List<Phrase>()).Select(p => Spans(p.Offset, p.Text.Length)[0]))
            };
            if (kind != null) cell["kind"] = kind;
            return cell;
        }
    }
}
