/*
 * Runs the Tabula Java jar as a hidden child process to extract tables from a PDF into a CSV in a
 * temp directory, then parses that CSV into a DataTable. PdfToDataTable builds the command line,
 * waits for the process and hands the CSV to ConvertCSVtoDataTable, which splits each line with
 * DividiRigaCsv and names new columns through dammiNomeColonnaUnivoco and esisteColonna. Whenever
 * a line has more values than the table has columns, those extra values become the new column
 * names, and the line is still added as a data row.
 */
using System;
using System.IO;
using System.Globalization;
using System.Linq;
using System.Diagnostics;
using System.Reflection;
using System.Data;
using System.Data.OleDb;
using System.Text;
using System.Collections.Generic;

namespace PdfTabula
{
    public class Program
    {
        public static DataTable PdfToDataTable(string inputFile, string tempDir, int page, bool ROISpecified, double y1, double x1, double y2, double x2,
            string javaPath = @"C:\Program Files (x86)\Java\jre1.8.0_221\bin\java.exe")
        {
            string csvFile = Path.GetFileNameWithoutExtension(inputFile) + ".csv";
            csvFile = Path.Combine(tempDir, csvFile);
            // A leftover CSV from an earlier run would otherwise be read as this run's output,
            // since success is judged only by whether the file exists.
            if (File.Exists(csvFile)) File.Delete(csvFile);

            ProcessStartInfo start = new ProcessStartInfo(javaPath);
            start.WindowStyle = ProcessWindowStyle.Hidden;
            // The jar is named by a relative path in the arguments, so it must sit in the entry
            // assembly's folder.
            start.WorkingDirectory = Path.GetDirectoryName(Assembly.GetEntryAssembly().Location);

            string ROIText = "";
            string pageText = "all";
            // A page of zero or less asks Tabula for all pages.
            if (page > 0) pageText = page.ToString();

            if (ROISpecified)
            {
                // Invariant culture keeps the decimal point as '.'; a culture using ',' would turn
                // 12.5 into "12,5" and break the comma-separated area.
                ROIText = " -a " + y1.ToString(CultureInfo.InvariantCulture) + "," + x1.ToString(CultureInfo.InvariantCulture) + "," + y2.ToString(CultureInfo.InvariantCulture) + "," + x2.ToString(CultureInfo.InvariantCulture);
            }

            start.Arguments = "-Dfile.encoding=UTF-8 -jar tabula-1.0.2-jar-with-dependencies.jar -p " + pageText + ROIText + " -o \"" + csvFile + "\" \"" + inputFile + "\"";


            using (Process proc = Process.Start(start))
            {
                // This waits without a timeout, and the exit code is not read.
                proc.WaitForExit();
            }

            if (File.Exists(csvFile))
            {
                DataTable dt = ConvertCSVtoDataTable(csvFile);
                return dt;
            }
            else return null;
        }

        public static DataTable ConvertCSVtoDataTable(string strFilePath)
        {
            var rnd = new Random();
            DataTable dt = new DataTable();
            using (StreamReader sr = new StreamReader(strFilePath))
            {
                while (!sr.EndOfStream)
                {
                    // ReadToEnd consumes the whole stream, so the outer loop body runs once.
                    string rows = sr.ReadToEnd().ToString();
                    string[] rowValues = rows.Split('\n'); 
                    // The last split piece is skipped; it is the empty text after a trailing
                    // newline.
                    for(int i = 0; i < rowValues.Count() - 1; i++)
                    {
                        string[] rowValue = DividiRigaCsv(rowValues[i]);

                        //   How Many column in the csv file
                        if (dt.Columns.Count < rowValue.Count())
                        {
                            for (int x = dt.Columns.Count; x < rowValue.Count(); x++)
                            {
                                // With one existing column and a three-value row, values at
                                // indexes 1 and 2 become the names of columns 2 and 3.
                                dt.Columns.Add(dammiNomeColonnaUnivoco(rowValue[x], dt));
                            }
                        }
                        DataRow dr = dt.NewRow();
                        for (int k = 0; k < rowValue.Count(); k++)
                        {
                            // A row shorter than the column count leaves its remaining cells
                            // DBNull.
                            dr[k] = rowValue[k].ToString();
                        }
                        dt.Rows.Add(dr);
                    }
                }
            }
            return dt;
        }


        private static string dammiNomeColonnaUnivoco(string nomeColonna, DataTable dtCsv)
        {
            var rnd = new Random();
            if (esisteColonna(nomeColonna, dtCsv))
            {
                string nomeColonnaNuovo;
                do
                {
                    // A random suffix from 0 to 99 is retried until unused, e.g. a taken "Total"
                    // may become "Total42".
                    nomeColonnaNuovo = nomeColonna + rnd.Next(100).ToString();
                } while (esisteColonna(nomeColonnaNuovo, dtCsv));
                return nomeColonnaNuovo;
            }
            else
            {
                return nomeColonna;
            }
        }

        /// <summary>
        /// Splits on commas outside quotes, drops the quote marks and turns a doubled quote inside
        /// quotes into one, so a,"b,""c""" gives a and b,"c".
        /// </summary>
        private static string[] DividiRigaCsv(string riga)
        {
            var valori = new List<string>();
            var corrente = new StringBuilder();
            bool traVirgolette = false;
            for (int i = 0; i < riga.Length; i++)
            {
                char c = riga[i];
                if (c == '"')
                {
                    if (traVirgolette && i + 1 < riga.Length && riga[i + 1] == '"')
                    {
                        corrente.Append('"');
                        i++;
                    }
                    else traVirgolette = !traVirgolette;
                }
                else if (c == ',' && !traVirgolette)
                {
                    valori.Add(corrente.ToString());
                    corrente.Clear();
                }
                else corrente.Append(c);
            }
            // The final field is always added, so n separating commas give n+1 values and an empty
            // line gives one empty value.
            valori.Add(corrente.ToString());
            return valori.ToArray();
        }

        private static bool esisteColonna(string nomeColonna, DataTable dtCsv)
        {
            for (int i = 0; i < dtCsv.Columns.Count; i++)
            {
                // The == comparison is exact and case-sensitive.
                if (dtCsv.Columns[i].ColumnName == nomeColonna) return true;
            }
            return false;
        }
    }
}
