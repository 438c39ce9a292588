// Stand-in for the Yogesh.ExcelXml library, which NuGet does not serve. It holds only what Catalog's
// order report calls and writes a real Excel 2003 XML spreadsheet (SpreadsheetML).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace Yogesh.ExcelXml
{
    public class ExcelXmlWorkbook
    {
        private readonly List<Worksheet> sheets = new List<Worksheet>();

        public Worksheet this[int index]
        {
            get
            {
                while (sheets.Count <= index)
                    sheets.Add(new Worksheet("Sheet" + (sheets.Count + 1)));
                return sheets[index];
            }
        }

        public void Export(string fileName)
        {
            const string ss = "urn:schemas-microsoft-com:office:spreadsheet";
            List<Cell> all = sheets.SelectMany(s => s.Cells.Values).ToList();
            List<string> styles = all.Select(c => c.StyleKey).Where(k => k != null).Distinct().ToList();

            using (XmlWriter w = XmlWriter.Create(fileName, new XmlWriterSettings { Indent = true }))
            {
                w.WriteStartDocument();
                w.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                w.WriteStartElement("Workbook", ss);
                w.WriteAttributeString("xmlns", "ss", null, ss);
                w.WriteStartElement("Styles", ss);
                foreach (string key in styles)
                {
                    Cell sample = all.First(c => c.StyleKey == key);
                    w.WriteStartElement("Style", ss);
                    w.WriteAttributeString("ID", ss, "s" + styles.IndexOf(key));
                    w.WriteStartElement("Font", ss);
                    if (sample.Bold) w.WriteAttributeString("Bold", ss, "1");
                    if (sample.Size > 0) w.WriteAttributeString("Size", ss, sample.Size.ToString());
                    w.WriteEndElement();
                    w.WriteEndElement();
                }
                w.WriteEndElement();

                foreach (Worksheet sheet in sheets)
                {
                    w.WriteStartElement("Worksheet", ss);
                    w.WriteAttributeString("Name", ss, sheet.Name);
                    w.WriteStartElement("Table", ss);
                    foreach (var row in sheet.Cells.Values.Where(c => !c.Covered).GroupBy(c => c.Row).OrderBy(g => g.Key))
                    {
                        w.WriteStartElement("Row", ss);
                        w.WriteAttributeString("Index", ss, (row.Key + 1).ToString());
                        foreach (Cell cell in row.OrderBy(c => c.Column))
                        {
                            w.WriteStartElement("Cell", ss);
                            w.WriteAttributeString("Index", ss, (cell.Column + 1).ToString());
                            if (cell.StyleKey != null) w.WriteAttributeString("StyleID", ss, "s" + styles.IndexOf(cell.StyleKey));
                            if (cell.MergeAcross > 0) w.WriteAttributeString("MergeAcross", ss, cell.MergeAcross.ToString());
                            if (cell.MergeDown > 0) w.WriteAttributeString("MergeDown", ss, cell.MergeDown.ToString());
                            if (cell.Value != null)
                            {
                                bool number = cell.Value is int || cell.Value is long || cell.Value is double || cell.Value is decimal;
                                w.WriteStartElement("Data", ss);
                                w.WriteAttributeString("Type", ss, number ? "Number" : "String");
                                w.WriteString(Convert.ToString(cell.Value, System.Globalization.CultureInfo.InvariantCulture));
                                w.WriteEndElement();
                            }
                            w.WriteEndElement();
                        }
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }
    }

    public class Worksheet
    {
        internal readonly string Name;
        internal readonly Dictionary<Tuple<int, int>, Cell> Cells = new Dictionary<Tuple<int, int>, Cell>();

        internal Worksheet(string name)
        {
            Name = name;
        }

        public Cell this[int column, int row]
        {
            get
            {
                Tuple<int, int> key = Tuple.Create(column, row);
                if (!Cells.ContainsKey(key))
                    Cells[key] = new Cell(this, column, row);
                return Cells[key];
            }
        }
    }

    public class Cell
    {
        internal readonly Worksheet Sheet;
        internal readonly int Column, Row;
        internal bool Bold, Covered;
        internal int Size, MergeAcross, MergeDown;

        internal Cell(Worksheet sheet, int column, int row)
        {
            Sheet = sheet;
            Column = column;
            Row = row;
        }

        public object Value { get; set; }

        internal string StyleKey
        {
            get { return Bold || Size > 0 ? Bold + "/" + Size : null; }
        }
    }

    public class Range
    {
        private readonly Cell first, last;

        public Range(Cell first, Cell last)
        {
            this.first = first;
            this.last = last;
            Font = new FontOptions(this);
        }

        public FontOptions Font { get; private set; }

        internal IEnumerable<Cell> Cells
        {
            get
            {
                for (int row = first.Row; row <= last.Row; row++)
                    for (int column = first.Column; column <= last.Column; column++)
                        yield return first.Sheet[column, row];
            }
        }

        public void Merge()
        {
            foreach (Cell cell in Cells)
                cell.Covered = cell != first;
            first.MergeAcross = last.Column - first.Column;
            first.MergeDown = last.Row - first.Row;
        }
    }

    public class FontOptions
    {
        private readonly Range range;

        internal FontOptions(Range range)
        {
            this.range = range;
        }

        public bool Bold
        {
            set { foreach (Cell cell in range.Cells) cell.Bold = value; }
        }

        public int Size
        {
            set { foreach (Cell cell in range.Cells) cell.Size = value; }
        }
    }
}
