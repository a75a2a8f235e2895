using System;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using Xunit;

public class PdfTabulaTests
{
    // PdfToDataTable starts the jar from the entry assembly's folder, and xunit's test domain has no entry
    // assembly: the tests run this assembly as a program in a domain of its own, and Main hands the table back.
    public static void Main(string[] a)
    {
        double[] r = a.Skip(2).Select(s => double.Parse(s, CultureInfo.InvariantCulture)).ToArray();
        AppDomain.CurrentDomain.SetData("dt", PdfTabula.Program.PdfToDataTable(a[0], Path.GetDirectoryName(a[0]), int.Parse(a[1]),
            r.Length == 4, r.ElementAtOrDefault(0), r.ElementAtOrDefault(1), r.ElementAtOrDefault(2), r.ElementAtOrDefault(3), "java"));
    }

    static DataTable Run(string pdf, params string[] args)
    {
        AppDomain d = AppDomain.CreateDomain("tabula", null, AppDomain.CurrentDomain.SetupInformation);
        try
        {
            d.ExecuteAssembly(typeof(PdfTabulaTests).Assembly.Location, new[] { pdf }.Concat(args).ToArray());
            return (DataTable)d.GetData("dt");
        }
        finally { AppDomain.Unload(d); }
    }

    static string Pdf(params string[][] rows)
    {
        var b = new PdfDocumentBuilder();
        var page = b.AddPage(PageSize.A4);
        var font = b.AddStandard14Font(Standard14Font.Helvetica);
        for (int i = 0; i < rows.Length; i++)
            for (int j = 0; j < rows[i].Length; j++)
                page.AddText(rows[i][j], 10, new PdfPoint(50 + 120 * j, 700 - 20 * i), font);
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
        Directory.CreateDirectory(dir);
        string file = Path.Combine(dir, "tabella.pdf");
        File.WriteAllBytes(file, b.Build());
        return file;
    }

    [Fact]
    public void ReadsThePageTableIntoADataTable()
    {
        DataTable dt = Run(Pdf(new[] { "Struttura", "U" }, new[] { "Muro esterno", "0.35" }, new[] { "Tetto", "0.24" }), "1");
        Assert.Equal(new[] { "Struttura", "U" }, dt.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
        Assert.Equal(3, dt.Rows.Count);
        Assert.Equal("Muro esterno", dt.Rows[1][0]);
        Assert.Equal("0.24", dt.Rows[2][1]);
    }

    [Fact]
    public void RegionKeepsOnlyTheRowsInside()
    {
        // Rows sit at 142, 162 and 182 points from the top of the page.
        DataTable dt = Run(Pdf(new[] { "A", "1" }, new[] { "B", "2" }, new[] { "C", "3" }), "0", "150", "0", "170", "595");
        Assert.Equal(1, dt.Rows.Count);
        Assert.Equal("B", dt.Columns[0].ColumnName);
    }

    [Fact]
    public void FailedRunGivesNullNotAStaleCsv()
    {
        string pdf = Pdf(new[] { "x" });
        File.WriteAllText(Path.ChangeExtension(pdf, ".csv"), "vecchio\n");
        File.Delete(pdf);
        Assert.Null(Run(pdf, "1"));
    }

    [Fact]
    public void RepeatedHeadersGetUniqueColumnNames()
    {
        string csv = Path.GetTempFileName();
        File.WriteAllText(csv, "Mese,Totale,Totale\nGen,1,2,3\n");
        DataTable dt = PdfTabula.Program.ConvertCSVtoDataTable(csv);
        Assert.Equal(4, dt.Columns.Count);
        Assert.StartsWith("Totale", dt.Columns[2].ColumnName);
        Assert.NotEqual("Totale", dt.Columns[2].ColumnName);
        Assert.Equal("3", dt.Rows[1][3]);
    }

    [Fact]
    public void QuotedFieldWithCommaStaysOneColumn()
    {
        string csv = Path.GetTempFileName();
        File.WriteAllText(csv, "Struttura,U\nMuro esterno,\"0,35\"\n");
        DataTable dt = PdfTabula.Program.ConvertCSVtoDataTable(csv);
        Assert.Equal(2, dt.Columns.Count);
        Assert.Equal("0,35", dt.Rows[1][1]);
    }
}
