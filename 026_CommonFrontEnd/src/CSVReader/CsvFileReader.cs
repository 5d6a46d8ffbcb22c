namespace CommonFrontEnd.CSVReader
{
    using System;
    using System.IO;
    using System.Reflection;

    public class CsvFileReader : StreamReader
    {
        public CsvFileReader(Stream stream) : base(stream)
        {
        }

        public CsvFileReader(string filename) : base(filename)
        {
        }

        /// <summary>
        /// Reads a row of data from a CSV file
        /// </summary>
        /// <param name="row"></param>
        /// <returns></returns>
        public bool ReadRow(CsvRow row)
        {
            row.LineText = ReadLine();
            if (string.IsNullOrEmpty(row.LineText))
                return false;

            int pos = 0;
            // Counts the fields parsed from this line.
            int rows = 0;

            while (pos < row.LineText.Length)
            {
                string value;

                // Special handling for quoted field
                if (row.LineText[pos] == '"')
                {
                    // Skip initial quote
                    pos++;

                    // Parse quoted value
                    int start = pos;
                    // A doubled quote is stepped over whole. The loop stops only at a single quote
                    // or at end of line. An unterminated quoted field takes the rest of the line.
                    while (pos < row.LineText.Length)
                    {
                        // Test for quote character
                        if (row.LineText[pos] == '"')
                        {
                            // Found one
                            pos++;

                            // If two quotes together, keep one
                            // Otherwise, indicates end of value
                            if (pos >= row.LineText.Length || row.LineText[pos] != '"')
                            {
                                // Leaves pos on the closing quote so Substring excludes it. For
                                // "a""b" the raw text a""b becomes a"b after the replace below.
                                pos--;
                                break;
                            }
                        }
                        pos++;
                    }
                    value = row.LineText.Substring(start, pos - start);
                    value = value.Replace(b.wn.싩슧(), b.wn.싰싷());
                }
                else
                {
                    // Parse unquoted value
                    int start = pos;
                    while (pos < row.LineText.Length && row.LineText[pos] != ',')
                        pos++;
                    value = row.LineText.Substring(start, pos - start);
                }

                // Add field to list
                if (rows < row.Count)
                    row[rows] = value;
                else
                    row.Add(value);
                rows++;

                // Eat up to and including next comma
                while (pos < row.LineText.Length && row.LineText[pos] != ',')
                    pos++;
                // Consumes the comma. A trailing comma adds an empty last field: a, gives the
                // fields a and an empty one.
                if (pos < row.LineText.Length)
                {
                    pos++;
                    if (pos == row.LineText.Length)
                    {
                        if (rows < row.Count)
                            row[rows] = string.Empty;
                        else
                            row.Add(string.Empty);
                        rows++;
                    }
                }
            }
            // Delete any unused items
            while (row.Count > rows)
                row.RemoveAt(rows);

            // Return true if any columns read
            return (row.Count > 0);
        }
    }

    public class CSVReaderWriter
    {
        void WriteToCSVFile(object obj, string filename, DirectoryInfo dirinfo = null)
        {
            // dirinfo names the file removed before writing and must not be null.
            if (File.Exists(dirinfo.ToString()))
            {
                File.Delete(dirinfo.ToString());
            }
            Type oType = obj.GetType();
            PropertyInfo[] PropArray = oType.GetProperties();
            int arrayCount = PropArray.Length;

            using (CsvFileWriter writer = new CsvFileWriter(b.wn.싩싐()))
            {
                for (int k = 0; k < 100; k++)
                {
                    CsvRow row = new CsvRow();

                    for (int j = 0; j < arrayCount; j++)
                        row.Add(string.Format(b.wn.싁쌜(), PropArray[j].Name));
                    writer.WriteRow(row);
                }
            }
        }

        /* csv 파일 읽어서 보여주기만 하는 함수   */
        void ReadFromCSVFile(string filename, DirectoryInfo dirinfo = null)
        {
            using (CsvFileReader reader = new CsvFileReader(b.wn.싩쌈()))
            {
                CsvRow row = new CsvRow();
                // Stops at end of file or at the first empty line. The same row object is refilled
                // on each pass.
                while (reader.ReadRow(row))
                {
                    foreach (string s in row)
                    {
                        Console.Write(s);
                        Console.Write(b.wn.쌋식());
                    }
                    Console.WriteLine();
                }
            }
        }

        /// <summary>
        /// Resolved once, when the object is created, against the working directory at that moment.
        /// </summary>
        private DirectoryInfo dirinfo = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, b.wn.싘슥())));
    }
}
