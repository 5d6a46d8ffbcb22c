namespace CommonFrontEnd.CSVReader
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Text;

    /// <summary>
    /// Field values of one CSV line, together with the raw text last read into or written from this
    /// row.
    /// </summary>
    public class CsvRow : List<string>
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string lineText;

        public string LineText { get => lineText; set => lineText = value; }

        public CsvRow() { }
    }

    public class CsvFileWriter : StreamWriter
    {
        public CsvFileWriter(Stream stream) : base(stream)
        {
        }

        public CsvFileWriter(string filename) : base(filename)
        {
        }

        /// <summary>
        /// Writes a single row to a CSV file.
        /// </summary>
        /// <param name="row">The row to be written</param>
        public void WriteRow(CsvRow row)
        {
            // Every entry must be non-null, because IndexOfAny is called on each one. An empty row
            // writes an empty line.
            StringBuilder builder = new StringBuilder();
            bool firstColumn = true;
            foreach (string value in row)
            {
                // Add separator if this isn't the first value
                if (!firstColumn)
                    builder.Append(',');
                // Implement special handling for values that contain comma, quote or line break
                // Enclose in quotes and double up any double quotes
                if (value.IndexOfAny(new char[] { '"', ',', '\r', '\n' }) != -1)
                    builder.AppendFormat(b.wn.싩쌔(), value.Replace(b.wn.싰싷(), b.wn.싩슧()));
                else
                    builder.Append(value);
                firstColumn = false;
            }
            // Stored before writing, so the caller can see the exact text that was emitted.
            row.LineText = builder.ToString();
            WriteLine(row.LineText);
        }
    }
}
