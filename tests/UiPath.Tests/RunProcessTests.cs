/*
 * Runs the Main workflow end to end in a throwaway folder and checks the files it leaves. Names
 * below the header in column A of the insured-names workbook each become a PDF in Reports, and a
 * missing workbook is created with no reports written. xUnit builds a new instance for each test,
 * so the constructor and Dispose bracket every test: they switch the working directory and the
 * drive variable in and restore them afterwards.
 */
using System;
using System.Activities;
using System.IO;
using System.Linq;
using ClosedXML.Excel;
using UglyToad.PdfPig;
using UiPath;
using Xunit;

// The process as the start joins it, in a process folder of its own whose C: drive is that folder.
public class RunProcessTests : IDisposable
{
    private readonly string folder = Directory.CreateTempSubdirectory().FullName;
    private readonly string previousFolder = Directory.GetCurrentDirectory();

    public RunProcessTests()
    {
        Directory.SetCurrentDirectory(folder);
        Environment.SetEnvironmentVariable("ROBOT_DRIVE_C", folder);
    }

    public void Dispose()
    {
        Directory.SetCurrentDirectory(previousFolder);
        Environment.SetEnvironmentVariable("ROBOT_DRIVE_C", null);
        // The working directory is restored first because Windows will not delete a folder that is
        // still the current directory.
        Directory.Delete(folder, true);
    }

    private static void Run() =>
        WorkflowInvoker.Invoke(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("Main.xaml"));

    private string Reports => Path.Combine(folder, "Users", "user", "Documents", "UiPath", "Google pdf automation", "mydata", "pdf reports");

    [Fact]
    public void EachNameIsSavedAsAPdfOfThePageTypedInto()
    {
        string workbookPath = Path.Combine(folder, "mydata", "insured names", "insurednames.xlsx");
        Directory.CreateDirectory(Path.GetDirectoryName(workbookPath));
        using (var workbook = new XLWorkbook())
        {
            var sheet = workbook.AddWorksheet("Sheet1");
            sheet.Cell(1, 1).Value = "InsuredNames";
            sheet.Cell(2, 1).Value = "Alice";
            sheet.Cell(3, 1).Value = "Bob";
            workbook.SaveAs(workbookPath);
        }

        Run();

        // The text each PDF must hold is read from Main's own resources, so the test follows
        // whatever rv24 contains.
        string searchText = new System.Resources.ResourceManager("Google_pdf_automation.Main", typeof(Google_pdf_automation.Main).Assembly).GetString("rv24");
        // Exactly two sorted files are expected, so the header cell in row 1 yields no PDF.
        Assert.Equal(new[] { "Alice.pdf", "Bob.pdf" }, Directory.GetFiles(Reports).Select(Path.GetFileName).Order());
        foreach (string name in new[] { "Alice", "Bob" })
        {
            using var pdf = PdfDocument.Open(Path.Combine(Reports, name + ".pdf"));
            string text = string.Join(" ", pdf.GetPages().SelectMany(page => page.GetWords()).Select(word => word.Text));
            Assert.Contains(name, text);
            Assert.Contains(searchText, text);
        }
    }

    [Fact]
    public void AMissingWorkbookIsCreatedAndNothingIsSaved()
    {
        Run();

        Assert.True(File.Exists(Path.Combine(folder, "mydata", "insured names", "insurednames.xlsx")));
        Assert.False(Directory.Exists(Reports));
    }
}
