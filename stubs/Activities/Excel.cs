// Stand-in for the Excel activities (UiPath.Excel, UiPath.Excel.Model,
// UiPath.Excel.Activities.Business), which no registry serves here. It hands the workbook work on
// to ClosedXML and declares only the members this project calls.
using System;
using System.Activities;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using ClosedXML.Excel;
using UiPath.Core;

namespace UiPath.Excel
{
    public interface IExcelProcess
    {
    }

    public interface IWorkbookQuickHandle
    {
        IReadRangeRef Sheet(string name);
    }

    public interface IReadRangeRef
    {
    }

    public class CurrentRowQuickHandle
    {
        private readonly IList<string> headers;
        private readonly IXLRangeRow row;

        public CurrentRowQuickHandle(IList<string> headers, IXLRangeRow row)
        {
            this.headers = headers;
            this.row = row;
        }

        /// <summary>The text of this row's cell under the given header.</summary>
        public string ByField(string field)
        {
            int column = headers.IndexOf(field);
            return column >= 0 ? row.Cell(column + 1).GetFormattedString() : throw new ArgumentException($"The sheet has no column '{field}'.");
        }
    }

    public enum EmptyRowBehavior
    {
        TreatAsData,
    }

    public enum ExcelLabelOperation
    {
        None,
    }

    public enum ReadFormattingOptions
    {
    }

    public enum ExcelProcessMode
    {
    }

    public enum ExcelStartMethod
    {
    }

    public enum ExcelFileConflictResolution
    {
    }

    public enum ExistingExcelProcessAction
    {
    }

    public enum MacroSetting
    {
    }

    internal sealed class ExcelProcess : IExcelProcess
    {
    }

    internal sealed class WorkbookHandle : IWorkbookQuickHandle
    {
        private readonly XLWorkbook workbook;

        internal WorkbookHandle(XLWorkbook workbook)
        {
            this.workbook = workbook;
        }

        public IReadRangeRef Sheet(string name) => new SheetRange(workbook.Worksheet(name));
    }

    /// <summary>Refers to a sheet's used range.</summary>
    internal sealed class SheetRange : IReadRangeRef
    {
        internal SheetRange(IXLWorksheet worksheet)
        {
            Worksheet = worksheet;
        }

        internal IXLWorksheet Worksheet { get; }
    }
}

namespace UiPath.Excel.Model
{
    public enum ResizeWindowOptions
    {
        None,
    }
}

namespace UiPath.Excel.Activities.Business
{
    public class ExcelProcessScopeX : Activity
    {
        public ActivityAction<IExcelProcess> Body { get; set; }

        public ExcelProcessMode? ProcessMode { get; set; }

        public ExcelStartMethod? LaunchMethod { get; set; }

        public int? LaunchTimeout { get; set; }

        public ExcelFileConflictResolution? FileConflictResolution { get; set; }

        public ExistingExcelProcessAction? ExistingProcessAction { get; set; }

        public bool? DisplayAlerts { get; set; }

        public bool? ShowExcelWindow { get; set; }

        public MacroSetting? MacroSettings { get; set; }

        /// <summary>
        /// No Excel process is started or attached, and ProcessMode, LaunchMethod and the other
        /// settings are ignored; the body just runs, while UiPath's scope launches or reuses Excel.
        /// </summary>
        protected internal override void Execute(ActivityContext context) => Body?.Invoke(context, new ExcelProcess());
    }

    public class ExcelApplicationCard : Activity
    {
        public InArgument<string> WorkbookPath { get; set; }

        public InArgument<string> Password { get; set; }

        public InArgument<string> EditPassword { get; set; }

        public bool Visible { get; set; }

        public bool CreateNewFile { get; set; }

        public bool AutoSave { get; set; }

        public bool ReadOnly { get; set; }

        public bool KeepExcelFileOpen { get; set; }

        public InArgument<string> TemplatePath { get; set; }

        public bool UseTemplate { get; set; }

        public ReadFormattingOptions? ReadFormatting { get; set; }

        public Model.ResizeWindowOptions ResizeWindow { get; set; }

        public ExcelLabelOperation SensitivityOperation { get; set; }

        public InArgument<string> SensitivityLabel { get; set; }

        public ActivityAction<IWorkbookQuickHandle> Body { get; set; }

        /// <summary>
        /// Password, EditPassword, Visible, TemplatePath and the sensitivity settings are ignored,
        /// and ClosedXML opens the file directly, so a password-protected workbook that UiPath
        /// would open with Password is not handled here.
        /// </summary>
        protected internal override void Execute(ActivityContext context)
        {
            string path = WindowsPath.ToLocal(WorkbookPath.Get(context));
            if (!File.Exists(path) && CreateNewFile)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(path));
                using var created = new XLWorkbook();
                created.AddWorksheet("Sheet1");
                created.SaveAs(path);
            }
            using var workbook = new XLWorkbook(path);
            Body?.Invoke(context, new WorkbookHandle(workbook));
            if (AutoSave && !ReadOnly)
            {
                workbook.Save();
            }
        }
    }

    public class ExcelForEachRowX : Activity
    {
        public ActivityAction<CurrentRowQuickHandle, int> Body { get; set; }

        public InArgument<IReadRangeRef> Range { get; set; }

        public bool HasHeaders { get; set; }

        public EmptyRowBehavior EmptyRowBehavior { get; set; }

        public bool SaveAfterEachRow { get; set; }

        // Runs the body once per row of the used range after the header, empty rows included.
        protected internal override void Execute(ActivityContext context)
        {
            // SaveAfterEachRow and EmptyRowBehavior have no effect here: nothing is saved between
            // rows, unlike UiPath, which saves the workbook after each row when SaveAfterEachRow
            // is set.
            var used = ((SheetRange)Range.Get(context)).Worksheet.RangeUsed();
            if (used == null)
            {
                return;
            }
            var rows = used.Rows().ToList();
            var headers = HasHeaders ? rows[0].Cells().Select(cell => cell.GetFormattedString()).ToList() : new List<string>();
            int index = 0;
            foreach (var row in rows.Skip(HasHeaders ? 1 : 0))
            {
                Body?.Invoke(context, new CurrentRowQuickHandle(headers, row), index++);
            }
        }
    }
}
