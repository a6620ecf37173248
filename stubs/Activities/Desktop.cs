// Stand-in for the browser and desktop automation (UiPath.Core, UiPath.Core.Activities,
// UiPath.UIAutomationNext and its Enums and Activities), which no registry serves here: one
// in-process desktop of browser pages and dialogs, with only the members this project calls.
// Saving a printed page writes a PDF through PdfPig.
using System;
using System.Activities;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.Core;
using UglyToad.PdfPig.Fonts.Standard14Fonts;
using UglyToad.PdfPig.Writer;
using UiPath.Core.Activities;
using UiPath.UIAutomationNext.Activities;
using UiPath.UIAutomationNext.Enums;

namespace UiPath.Core
{
    public enum WaitForReady
    {
    }

    /// <summary>
    /// Maps a Windows path to this machine: "X:\..." lies under the folder that the environment
    /// variable ROBOT_DRIVE_X names (the current folder when unset); other paths are relative to
    /// the current folder. Backslashes are folder separators.
    /// </summary>
    internal static class WindowsPath
    {
        internal static string ToLocal(string path)
        {
            var drive = Regex.Match(path, @"^([A-Za-z]):\\");
            string root = drive.Success ? Environment.GetEnvironmentVariable("ROBOT_DRIVE_" + drive.Groups[1].Value.ToUpperInvariant()) : null;
            return Path.GetFullPath(Path.Combine(root ?? Directory.GetCurrentDirectory(), path.Substring(drive.Length).Replace('\\', Path.DirectorySeparatorChar)));
        }
    }

    /// <summary>A window on the desktop: a browser page or one of its dialogs.</summary>
    internal abstract class Window
    {
        private static readonly Regex Attribute = new Regex(@"([\w-]+)='([^']*)'");

        protected Window(string element, Page page)
        {
            Element = element;
            Page = page ?? (Page)this;
        }

        internal string Element { get; }

        internal Page Page { get; }

        internal Dictionary<string, string> Fields { get; } = new Dictionary<string, string>();

        // Every attribute that the selector's element names must have that value here.
        internal bool Matches(string element) =>
            element.Split(' ')[0] == Element.Split(' ')[0]
            && Attribute.Matches(element).All(wanted => Attribute.Matches(Element).Any(own => own.Value == wanted.Value));

        internal virtual void Type(string field, string text)
        {
            if (!Fields.ContainsKey(field))
            {
                throw new InvalidOperationException($"No element {field} in the window {Element}.");
            }
            Fields[field] = text;
        }

        internal abstract void Press(string keys);
    }

    /// <summary>A browser page; it holds one field per web-control selector typed into.</summary>
    internal sealed class Page : Window
    {
        internal Page(string element, string url) : base(element, null)
        {
            Url = url;
        }

        internal string Url { get; }

        internal override void Type(string field, string text) => Fields[field] = text;

        /// <summary>
        /// Only ctrl+p does anything in this stub: it opens the print dialog. Every other key is
        /// dropped, unlike on a real browser page.
        /// </summary>
        internal override void Press(string keys)
        {
            if (keys == "ctrl+p")
            {
                Desktop.Open(new PrintDialog(this));
            }
        }
    }

    internal sealed class PrintDialog : Window
    {
        internal PrintDialog(Page page) : base("<wnd title='Print' />", page)
        {
        }

        internal override void Press(string keys)
        {
            if (keys == "enter")
            {
                Desktop.Open(new SaveAsDialog(Page));
            }
        }
    }

    /// <summary>The Save As dialog of a print: Enter writes the printed page as a PDF to the typed path.</summary>
    internal sealed class SaveAsDialog : Window
    {
        private const string FileName = "<ctrl name='File name:' />";

        internal SaveAsDialog(Page page) : base("<wnd title='Save As' />", page)
        {
            Fields[FileName] = "";
        }

        internal override void Press(string keys)
        {
            if (keys != "enter")
            {
                return;
            }
            string path = WindowsPath.ToLocal(Fields[FileName]);
            var builder = new PdfDocumentBuilder();
            var font = builder.AddStandard14Font(Standard14Font.Helvetica);
            var pdfPage = builder.AddPage(PageSize.A4);
            double top = 800;
            foreach (string line in Page.Fields.Values.Prepend(Page.Url))
            {
                pdfPage.AddText(line, 12, new PdfPoint(50, top), font);
                top -= 20;
            }
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllBytes(path, builder.Build());
            Console.WriteLine(path);
            Desktop.Windows.RemoveAll(window => window.Page == Page && window != Page);
        }
    }

    /// <summary>The one in-process desktop: its windows, front-most last, and the browser cards running.</summary>
    internal static class Desktop
    {
        private static readonly Regex Element = new Regex("<[^>]*>");

        internal static List<Window> Windows { get; } = new List<Window>();

        internal static Stack<Page> Cards { get; } = new Stack<Page>();

        internal static void Open(Window window) => Windows.Add(window);

        internal static Page CardPage => Cards.Count > 0 ? Cards.Peek() : throw new InvalidOperationException("No browser card is running.");

        internal static string[] Elements(string selector) => Element.Matches(selector).Select(match => match.Value).ToArray();

        // A selector that starts at a window searches the desktop; a partial one the card's page.
        internal static (Window Window, string Field) Find(string selector)
        {
            var elements = Elements(selector);
            if (!elements[0].StartsWith("<wnd") && !elements[0].StartsWith("<html"))
            {
                return (CardPage, selector);
            }
            var window = Windows.LastOrDefault(candidate => candidate.Matches(elements[0]))
                ?? throw new InvalidOperationException($"No window matches {selector}.");
            return (window, string.Concat(elements.Skip(1)));
        }
    }
}

namespace UiPath.Core.Activities
{
    public class Target
    {
        public InArgument<string> Selector { get; set; }

        public InArgument<int> TimeoutMS { get; set; }

        public InArgument<UiPath.Core.WaitForReady> WaitForReady { get; set; }

        public string InformativeScreenshot { get; set; }

        public Guid Id { get; set; }
    }

    public class TypeInto : Activity
    {
        public InArgument<bool> Activate { get; set; }

        public Target Target { get; set; }

        public InArgument<bool> ContinueOnError { get; set; }

        public InArgument<bool> DeselectAfter { get; set; }

        public InArgument<bool> SimulateType { get; set; }

        public InArgument<bool> SendWindowMessages { get; set; }

        public InArgument<bool> AlterIfDisabled { get; set; }

        public InArgument<int> DelayMS { get; set; }

        public InArgument<int> DelayBefore { get; set; }

        public InArgument<int> DelayBetweenKeys { get; set; }

        public InArgument<bool> ClickBeforeTyping { get; set; }

        public InArgument<string> Text { get; set; }

        public InArgument<bool> EmptyField { get; set; }

        /// <summary>
        /// Only the selector and the text are read. The field takes the text in place of its old
        /// value, as if EmptyField were always set. Activate, ClickBeforeTyping, SimulateType, the
        /// delays and ContinueOnError have no effect, whereas UiPath's Type Into honours each of
        /// them. A missing window or field throws here even when ContinueOnError is true.
        /// </summary>
        protected internal override void Execute(ActivityContext context)
        {
            var (window, field) = UiPath.Core.Desktop.Find(Target.Selector.Get(context));
            window.Type(field, Text.Get(context));
        }
    }
}

namespace UiPath.UIAutomationNext
{
    public class TargetApp
    {
        public NBrowserType BrowserType { get; set; }

        public InArgument<string> Selector { get; set; }

        public InArgument<string> Url { get; set; }

        public string InformativeScreenshot { get; set; }

        public string IconBase64 { get; set; }

        public bool IsExactTitleEnabled { get; set; }

        public string Reference { get; set; }

        public string ContentHash { get; set; }

        public System.Drawing.Rectangle Area { get; set; }

        public NTargetAppVersion Version { get; set; }
    }
}

namespace UiPath.UIAutomationNext.Enums
{
    public enum NBrowserType
    {
        Chrome,
    }

    public enum NTargetAppVersion
    {
        V2,
    }

    public enum NHealingAgentBehavior
    {
        Inherit,
    }

    public enum NChildHealingAgentBehavior
    {
        Inherit,
    }

    public enum NInteractionMode
    {
        DebuggerApi,
    }

    public enum NChildInteractionMode
    {
        HardwareEvents,
    }

    public enum NAppAttachMode
    {
        ByInstance,
    }

    public enum NWindowResize
    {
        None,
    }

    public enum NApplicationCardVersion
    {
        V0,
    }

    public enum NActivityVersion
    {
        V4,
    }

    public enum NClickMode
    {
        None,
    }

    public enum NVerifyMode
    {
        None,
    }
}

namespace UiPath.UIAutomationNext.Activities
{
    using UiPath.Core;

    public class VerifyExecutionOptions
    {
        public NVerifyMode Mode { get; set; }

        public InArgument<bool> Retry { get; set; }

        public InArgument<double> Timeout { get; set; }

        public bool IsLoose { get; set; }
    }

    /// <summary>
    /// Attaches to an open browser window that its selector matches, else opens one on its Url and
    /// closes it after its body; the body gets the window as WSSessionData.
    /// </summary>
    public class NApplicationCard : Activity
    {
        public object OCREngine { get; set; }

        public ActivityAction<object> Body { get; set; }

        public TargetApp TargetApp { get; set; }

        public InArgument<NHealingAgentBehavior> HealingAgentBehavior { get; set; }

        public InArgument<bool> ContinueOnError { get; set; }

        public InArgument<double> Timeout { get; set; }

        public InArgument<object> InUiElement { get; set; }

        public object OutUiElement { get; set; }

        public NInteractionMode InteractionMode { get; set; }

        public NAppAttachMode AttachMode { get; set; }

        public InArgument<object> OpenMode { get; set; }

        public InArgument<object> CloseMode { get; set; }

        public NWindowResize WindowResize { get; set; }

        public InArgument<object> UserDataFolderMode { get; set; }

        public InArgument<string> UserDataFolderPath { get; set; }

        public InArgument<bool> IsIncognito { get; set; }

        public InArgument<object> WebDriverMode { get; set; }

        public InArgument<object> DialogHandling { get; set; }

        public NApplicationCardVersion Version { get; set; }

        public bool IsDisplayNameAuto { get; set; }

        public string ScopeGuid { get; set; }

        public string ConnectionId { get; set; }

        public string ConnectionName { get; set; }

        public bool IsAuthenticationRequired { get; set; }

        public object AutoGenerationOptions { get; set; }

        /// <summary>
        /// OpenMode, CloseMode, Timeout, IsIncognito, ContinueOnError and the user-data folder
        /// settings are ignored, whereas UiPath's card follows its open and close modes. A page
        /// opens only when no open page matches the selector's first element, and it closes after
        /// the body only if this card opened it. Cards nest through a stack, so an inner card's
        /// page is what the activities in its body act on until it pops.
        /// </summary>
        protected internal override void Execute(ActivityContext context)
        {
            string element = Desktop.Elements(TargetApp.Selector.Get(context))[0];
            var page = Desktop.Windows.OfType<Page>().LastOrDefault(open => open.Matches(element));
            bool opened = page == null;
            if (opened)
            {
                page = new Page(element, TargetApp.Url.Get(context));
                Desktop.Open(page);
            }
            Desktop.Cards.Push(page);
            try
            {
                Body?.Invoke(context, page);
            }
            finally
            {
                Desktop.Cards.Pop();
                if (opened)
                {
                    Desktop.Windows.RemoveAll(window => window.Page == page);
                }
            }
        }
    }

    /// <summary>
    /// Parses its shortcuts ([d(k)] down, [u(k)] up, [k(k)] press, a plain character pressed; hk
    /// marks the hot-key block) and sends each key, with the modifiers held, to the card's
    /// front-most window.
    /// </summary>
    public class NKeyboardShortcuts : Activity
    {
        private static readonly Regex Token = new Regex(@"\[([duk])\((\w+)\)\]|(.)");

        public InArgument<bool> ActivateBefore { get; set; }

        public InArgument<int> DelayBetweenShortcuts { get; set; }

        public InArgument<int> DelayBetweenKeys { get; set; }

        public InArgument<NClickMode> ClickBeforeMode { get; set; }

        public InArgument<string> ShortcutsArgument { get; set; }

        public string Shortcuts { get; set; }

        public VerifyExecutionOptions VerifyOptions { get; set; }

        public NChildInteractionMode InteractionMode { get; set; }

        public object Target { get; set; }

        public InArgument<double> Timeout { get; set; }

        public InArgument<int> DelayAfter { get; set; }

        public InArgument<int> DelayBefore { get; set; }

        public InArgument<bool> ContinueOnError { get; set; }

        public InArgument<object> InUiElement { get; set; }

        public object OutUiElement { get; set; }

        public string ScopeIdentifier { get; set; }

        public InArgument<object> InScope { get; set; }

        public NActivityVersion Version { get; set; }

        public InArgument<NChildHealingAgentBehavior> HealingAgentBehavior { get; set; }

        /// <summary>
        /// Only Shortcuts is parsed. ShortcutsArgument, Target, the delays and VerifyOptions are
        /// ignored, and each key goes to the front-most window of the innermost card's page rather
        /// than to the indicated target as in UiPath. For example,
        /// "[d(hk)][d(ctrl)][k(p)][u(ctrl)][u(hk)]" holds hk and ctrl, then presses "ctrl+p" once,
        /// because hk is left out of the modifiers.
        /// </summary>
        protected internal override void Execute(ActivityContext context)
        {
            var held = new List<string>();
            foreach (Match token in Token.Matches(Shortcuts))
            {
                string key = token.Groups[2].Success ? token.Groups[2].Value : token.Groups[3].Value;
                switch (token.Groups[1].Value)
                {
                    case "d":
                        held.Add(key);
                        break;
                    case "u":
                        held.Remove(key);
                        break;
                    default:
                        var page = Desktop.CardPage;
                        var window = Desktop.Windows.Last(open => open.Page == page);
                        window.Press(string.Join("+", held.Where(modifier => modifier != "hk").Append(key)));
                        break;
                }
            }
        }
    }
}
