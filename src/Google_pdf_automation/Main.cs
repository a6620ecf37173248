/*
 * Builds a UiPath workflow as an activity tree that opens an Excel workbook and, for each data row
 * of "Sheet1" (headers on, empty rows kept as data), drives a Chrome window at Google's advanced
 * search page. Each row passes through six input steps: typing the row's InsuredNames value plus
 * two spaces, typing a resource string, Ctrl+P, Enter, typing another resource-held VB expression,
 * and Enter again. The constructor sets expression imports, assembly references and the compiled
 * expression root, and hands GetImplementation to the runtime as a lazy factory. Each build seeds
 * IdRefDictionary from ConstructorIdRefDictionary, then registers every node through Init as the
 * nested initializers run.
 */
using System;
using System.Activities;
using System.Activities.Expressions;
using System.Activities.Statements;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Net.Mail;
using System.Xml;
using UiPath.Core;
using UiPath.Core.Activities;
using System.Windows.Markup;
using System.Resources;
using UiPath.UIAutomationNext.Enums;
using System.Linq.Expressions;
using UiPath.UIAutomationNext.Activities;
using UiPath.Excel;
using UiPath.Excel.Activities.Business;
using UiPath.Excel.Model;

namespace Google_pdf_automation
{
    /// <summary>
    /// Browsable and Category make the activity appear in the designer's toolbox under this
    /// category name.
    /// </summary>
    [BrowsableAttribute(true)]
    [CategoryAttribute("Google pdf automation")]
    public class Main : System.Activities.Activity
    {
        /// <summary>
        /// The base name must match the embedded resource name, or every GetString call below fails
        /// at lookup time. ResourceManager.GetString returns null for a missing key, which would
        /// leave a selector, typed text or icon empty.
        /// </summary>
        private System.Resources.ResourceManager _rm = new System.Resources.ResourceManager("Google_pdf_automation.Main", typeof(Main).Assembly);
        
        /// <summary>
        /// Wires up everything the workflow runtime needs before the tree is built. This covers
        /// expression imports, assembly references, the lazy implementation factory and the
        /// compiled expression root.
        /// </summary>
        public Main()
        {
            // This starts empty. GetImplementation copies it into IdRefDictionary, so any node
            // registered through InitFromConstructor carries over into each rebuilt tree.
            this.ConstructorIdRefDictionary = new System.Collections.Generic.Dictionary<object, string>();
            // VB expressions such as CurrentRow.ByField and Excel.Sheet are resolved against these
            // imports. Dropping a namespace that an expression relies on makes that expression
            // fail to resolve.
            System.Activities.Expressions.TextExpression.SetNamespacesForImplementation(this, new System.Collections.Generic.List<string>(new string[] {
                        "System.Activities",
                        "System.Activities.Statements",
                        "System.Activities.Expressions",
                        "System.Activities.Validation",
                        "System.Activities.XamlIntegration",
                        "Microsoft.VisualBasic",
                        "Microsoft.VisualBasic.Activities",
                        "System",
                        "System.Collections",
                        "System.Collections.Generic",
                        "System.Collections.ObjectModel",
                        "System.Data",
                        "System.Diagnostics",
                        "System.Drawing",
                        "System.IO",
                        "System.Linq",
                        "System.Net.Mail",
                        "System.Xml",
                        "System.Xml.Linq",
                        "UiPath.Core",
                        "UiPath.Core.Activities",
                        "System.Windows.Markup",
                        "GlobalVariablesNamespace",
                        "GlobalConstantsNamespace",
                        "System.Runtime.Serialization",
                        "UiPath.UIAutomationCore.Contracts",
                        "UiPath.UIAutomationNext.Enums",
                        "UiPath.UIAutomationNext.Models",
                        "UiPath.UIAutomationNext.Activities",
                        "UiPath.Shared.Activities",
                        "UiPath.Platform.ObjectLibrary",
                        "UiPath.Platform.SyncObjects",
                        "System.ComponentModel",
                        "UiPath.Excel",
                        "UiPath.Excel.Activities.Business",
                        "UiPath.Excel.Model",
                        "UiPath.Shared.Activities.Business",
                        "System.Linq.Expressions",
                        "UiPath.UIAutomationNext.Contracts",
                        "UiPath.UIAutomationNext.Models.CV"}));
            // These assemblies are where the expression compiler and host look for the types that
            // the imports name. The UiPath Excel and UIAutomation entries back the types used
            // inside the expressions.
            System.Activities.Expressions.TextExpression.SetReferencesForImplementation(this, new System.Collections.Generic.List<System.Activities.Expressions.AssemblyReference>(new System.Activities.Expressions.AssemblyReference[] {
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("Microsoft.VisualBasic")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("mscorlib")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("PresentationCore")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("PresentationFramework")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel.TypeConverter")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Core")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Data")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Data.Common")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Data.DataSetExtensions")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Drawing")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Drawing.Common")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Drawing.Primitives")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Linq")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Net.Mail")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ObjectModel")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Private.CoreLib")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xaml")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xml")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Xml.Linq")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.System.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.UiAutomation.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("WindowsBase")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.Studio.Constants")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Private.ServiceModel")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Private.DataContractSerialization")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Runtime.Serialization.Formatters")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Runtime.Serialization.Primitives")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.UIAutomationCore")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.UIAutomationNext")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.UIAutomationNext.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.OCR.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.Platform")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel.EventBasedAsync")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.ComponentModel.Primitives")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.Excel.Activities.Design")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.Excel")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("UiPath.Excel.Activities")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Console")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Security.Permissions")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Memory")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Configuration.ConfigurationManager")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Private.Uri")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Linq.Expressions")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Collections")},
                        new System.Activities.Expressions.AssemblyReference() { AssemblyName = new System.Reflection.AssemblyName("System.Collections.NonGeneric")}}));
            // The runtime calls GetImplementation lazily, and it may call it again when it
            // rebuilds metadata. That is why the method starts each build from a fresh dictionary.
            this.Implementation = new System.Func<System.Activities.Activity>(this.GetImplementation);
            // Expression text in the VisualBasicValue instances is matched against this compiled
            // root. Changing an expression's text without regenerating Main_Expressions breaks
            // that match.
            System.Activities.Expressions.CompiledExpressionInvoker.SetCompiledExpressionRootForImplementation(this, new Namespace_cace.Main_Expressions(this));
        }
        
        /// <summary>
        /// Builds the whole activity tree once each time the runtime asks for the implementation.
        /// The flow is: an Excel process scope opens the workbook and walks every row of "Sheet1".
        /// For each row a browser card attaches to or opens Chrome at the advanced search URL. In
        /// that card, five or six input steps run in a fixed order: type the row's name, type a
        /// second fixed value, press Ctrl+P, press Enter, type into a second field, then press
        /// Enter again. Every keyboard step relies on the window that the step before it left in
        /// focus. Reordering or removing any step shifts which window or field receives the next
        /// keys.
        /// </summary>
        private System.Activities.Activity GetImplementation()
        {
            // A fresh copy is made on each build, so the dictionary holds only this tree's nodes
            // and not those of an earlier build. The copy also keeps constructor-time entries out
            // of reach of later Add calls.
            this.IdRefDictionary = new System.Collections.Generic.Dictionary<object, string>(this.ConstructorIdRefDictionary);
            // The root sequence holds only the Excel process scope, so nothing runs before Excel
            // is started or after it is released. Init keys the dictionary by node, so
            // Dictionary.Add throws only when the same node is passed twice, not on a repeated
            // idRef string.
            return (System.Activities.Statements.Sequence)this.Init(new System.Activities.Statements.Sequence
            {
                DisplayName = "Main Sequence",
                Activities =
                {
                    (UiPath.Excel.Activities.Business.ExcelProcessScopeX)this.Init(new UiPath.Excel.Activities.Business.ExcelProcessScopeX
                    {
                        DisplayName = "Excel Process Scope",
                        Body = new System.Activities.ActivityAction<UiPath.Excel.IExcelProcess>
                        {
                            DisplayName = "ActivityAction`1",
                            Argument = new System.Activities.DelegateInArgument<UiPath.Excel.IExcelProcess>
                            {
                                Name = "ExcelProcessScopeTag",
                            },
                            Handler = (System.Activities.Statements.Sequence)this.Init(new System.Activities.Statements.Sequence
                            {
                                Activities =
                                {
                                    (UiPath.Excel.Activities.Business.ExcelApplicationCard)this.Init(new UiPath.Excel.Activities.Business.ExcelApplicationCard
                                    {
                                        DisplayName = "Use Excel File",
                                        WorkbookPath = new System.Activities.InArgument<string>
                                        {
                                            Expression = new System.Activities.Expressions.Literal<string>
                                            {
                                                Value = @"mydata\insured names\insurednames.xlsx",
                                                DisplayName = "Literal<String>",
                                            },
                                            EvaluationOrder = -1,
                                        },
                                        Password = null,
                                        EditPassword = null,
                                        Visible = true,
                                        CreateNewFile = true,
                                        AutoSave = true,
                                        ReadOnly = false,
                                        KeepExcelFileOpen = false,
                                        TemplatePath = null,
                                        UseTemplate = false,
                                        ReadFormatting = default(System.Nullable<UiPath.Excel.ReadFormattingOptions>),
                                        ResizeWindow = UiPath.Excel.Model.ResizeWindowOptions.None,
                                        SensitivityOperation = UiPath.Excel.ExcelLabelOperation.None,
                                        SensitivityLabel = null,
                                        Body = new System.Activities.ActivityAction<UiPath.Excel.IWorkbookQuickHandle>
                                        {
                                            DisplayName = "ActivityAction`1",
                                            Argument = new System.Activities.DelegateInArgument<UiPath.Excel.IWorkbookQuickHandle>
                                            {
                                                Name = "Excel",
                                            },
                                            Handler = (System.Activities.Statements.Sequence)this.Init(new System.Activities.Statements.Sequence
                                            {
                                                Activities =
                                                {
                                                    (UiPath.Excel.Activities.Business.ExcelForEachRowX)this.Init(new UiPath.Excel.Activities.Business.ExcelForEachRowX
                                                    {
                                                        Body = new System.Activities.ActivityAction<UiPath.Excel.CurrentRowQuickHandle, int>
                                                        {
                                                            DisplayName = "ActivityAction`2",
                                                            Argument1 = new System.Activities.DelegateInArgument<UiPath.Excel.CurrentRowQuickHandle>
                                                            {
                                                                Name = "CurrentRow",
                                                            },
                                                            Argument2 = new System.Activities.DelegateInArgument<int>
                                                            {
                                                                Name = "CurrentIndex",
                                                            },
                                                            Handler = (System.Activities.Statements.Sequence)this.Init(new System.Activities.Statements.Sequence
                                                            {
                                                                Activities =
                                                                {
                                                                    (UiPath.UIAutomationNext.Activities.NApplicationCard)this.Init(new UiPath.UIAutomationNext.Activities.NApplicationCard
                                                                    {
                                                                        OCREngine = null,
                                                                        DisplayName = "Browser",
                                                                        Body = new System.Activities.ActivityAction<object>
                                                                        {
                                                                            DisplayName = "ActivityAction`1",
                                                                            Argument = new System.Activities.DelegateInArgument<object>
                                                                            {
                                                                                Name = "WSSessionData",
                                                                            },
                                                                            Handler = (System.Activities.Statements.Sequence)this.Init(new System.Activities.Statements.Sequence
                                                                            {
                                                                                Activities =
                                                                                {
                                                                                    (UiPath.Core.Activities.TypeInto)this.Init(new UiPath.Core.Activities.TypeInto
                                                                                    {
                                                                                        Activate = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        Target = new UiPath.Core.Activities.Target
                                                                                        {
                                                                                            Selector = new System.Activities.InArgument<string>
                                                                                            {
                                                                                                Expression = new System.Activities.Expressions.Literal<string>
                                                                                                {
                                                                                                    Value = "<webctrl tag='INPUT' />",
                                                                                                    DisplayName = "Literal<String>",
                                                                                                },
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            TimeoutMS = new System.Activities.InArgument<int>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            WaitForReady = new System.Activities.InArgument<UiPath.Core.WaitForReady>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            InformativeScreenshot = "30444830ed02d207baeeb28815a63012",
                                                                                            Id = ((System.Guid)(System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Guid)).ConvertFromInvariantString("bf0d74dc-e1f3-4e31-a75c-5b126f5ff1b3"))),
                                                                                        },
                                                                                        ContinueOnError = null,
                                                                                        DeselectAfter = null,
                                                                                        SimulateType = null,
                                                                                        SendWindowMessages = null,
                                                                                        AlterIfDisabled = null,
                                                                                        DelayMS = null,
                                                                                        DelayBefore = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeTyping = null,
                                                                                        Text = new Microsoft.VisualBasic.Activities.VisualBasicValue<string>("CurrentRow.ByField(\"InsuredNames\")+\"  \""),
                                                                                        EmptyField = null,
                                                                                        DisplayName = @"Type Into 'combo box'",
                                                                                    }, "TypeInto_1"),
                                                                                    (UiPath.Core.Activities.TypeInto)this.Init(new UiPath.Core.Activities.TypeInto
                                                                                    {
                                                                                        Activate = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        Target = new UiPath.Core.Activities.Target
                                                                                        {
                                                                                            Selector = new System.Activities.InArgument<string>
                                                                                            {
                                                                                                Expression = new System.Activities.Expressions.Literal<string>
                                                                                                {
                                                                                                    Value = "<webctrl id='mSoczb' tag='INPUT' />",
                                                                                                    DisplayName = "Literal<String>",
                                                                                                },
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            TimeoutMS = new System.Activities.InArgument<int>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            WaitForReady = new System.Activities.InArgument<UiPath.Core.WaitForReady>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            InformativeScreenshot = "9eea503ee4151884c82d71266b9e02cd",
                                                                                            Id = ((System.Guid)(System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Guid)).ConvertFromInvariantString("bf0d74dc-e1f3-4e31-a75c-5b126f5ff1b3"))),
                                                                                        },
                                                                                        ContinueOnError = null,
                                                                                        DeselectAfter = null,
                                                                                        SimulateType = null,
                                                                                        SendWindowMessages = null,
                                                                                        AlterIfDisabled = null,
                                                                                        DelayMS = null,
                                                                                        DelayBefore = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeTyping = null,
                                                                                        Text = new System.Activities.InArgument<string>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<string>
                                                                                            {
                                                                                                Value = _rm.GetString("rv24"),
                                                                                                DisplayName = "Literal<String>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        EmptyField = null,
                                                                                        DisplayName = @"Type Into 'combo box'",
                                                                                    }, "TypeInto_3"),
                                                                                    (UiPath.UIAutomationNext.Activities.NKeyboardShortcuts)this.Init(new UiPath.UIAutomationNext.Activities.NKeyboardShortcuts
                                                                                    {
                                                                                        ActivateBefore = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DelayBetweenShortcuts = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeMode = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NClickMode.None,
                                                                                                DisplayName = "Literal<NClickMode>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        ShortcutsArgument = null,
                                                                                        Shortcuts = @"[d(hk)][d(ctrl)]p[u(ctrl)][u(hk)]",
                                                                                        VerifyOptions = new UiPath.UIAutomationNext.Activities.VerifyExecutionOptions
                                                                                        {
                                                                                            Mode = UiPath.UIAutomationNext.Enums.NVerifyMode.None,
                                                                                            Retry = new System.Activities.InArgument<bool>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            Timeout = new System.Activities.InArgument<double>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            IsLoose = false,
                                                                                        },
                                                                                        InteractionMode = UiPath.UIAutomationNext.Enums.NChildInteractionMode.HardwareEvents,
                                                                                        Target = null,
                                                                                        Timeout = null,
                                                                                        DelayAfter = null,
                                                                                        DelayBefore = null,
                                                                                        ContinueOnError = null,
                                                                                        InUiElement = null,
                                                                                        OutUiElement = null,
                                                                                        ScopeIdentifier = null,
                                                                                        InScope = null,
                                                                                        Version = UiPath.UIAutomationNext.Enums.NActivityVersion.V4,
                                                                                        HealingAgentBehavior = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior.Inherit,
                                                                                                DisplayName = "Literal<NChildHealingAgentBehavior>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DisplayName = @"Keyboard Shortcuts",
                                                                                    }, "NKeyboardShortcuts_1"),
                                                                                    (UiPath.UIAutomationNext.Activities.NKeyboardShortcuts)this.Init(new UiPath.UIAutomationNext.Activities.NKeyboardShortcuts
                                                                                    {
                                                                                        ActivateBefore = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DelayBetweenShortcuts = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeMode = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NClickMode.None,
                                                                                                DisplayName = "Literal<NClickMode>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        ShortcutsArgument = null,
                                                                                        Shortcuts = @"[d(hk)][k(enter)][u(hk)]",
                                                                                        VerifyOptions = new UiPath.UIAutomationNext.Activities.VerifyExecutionOptions
                                                                                        {
                                                                                            Mode = UiPath.UIAutomationNext.Enums.NVerifyMode.None,
                                                                                            Retry = new System.Activities.InArgument<bool>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            Timeout = new System.Activities.InArgument<double>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            IsLoose = false,
                                                                                        },
                                                                                        InteractionMode = UiPath.UIAutomationNext.Enums.NChildInteractionMode.HardwareEvents,
                                                                                        Target = null,
                                                                                        Timeout = null,
                                                                                        DelayAfter = null,
                                                                                        DelayBefore = null,
                                                                                        ContinueOnError = null,
                                                                                        InUiElement = null,
                                                                                        OutUiElement = null,
                                                                                        ScopeIdentifier = null,
                                                                                        InScope = null,
                                                                                        Version = UiPath.UIAutomationNext.Enums.NActivityVersion.V4,
                                                                                        HealingAgentBehavior = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior.Inherit,
                                                                                                DisplayName = "Literal<NChildHealingAgentBehavior>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DisplayName = @"Keyboard Shortcuts",
                                                                                    }, "NKeyboardShortcuts_3"),
                                                                                    (UiPath.Core.Activities.TypeInto)this.Init(new UiPath.Core.Activities.TypeInto
                                                                                    {
                                                                                        Activate = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        Target = new UiPath.Core.Activities.Target
                                                                                        {
                                                                                            Selector = new System.Activities.InArgument<string>
                                                                                            {
                                                                                                Expression = new System.Activities.Expressions.Literal<string>
                                                                                                {
                                                                                                    Value = _rm.GetString("rv37"),
                                                                                                    DisplayName = "Literal<String>",
                                                                                                },
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            TimeoutMS = new System.Activities.InArgument<int>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            WaitForReady = new System.Activities.InArgument<UiPath.Core.WaitForReady>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            InformativeScreenshot = "646d1a405ccb89e9c9f83ba3a93c3dbf",
                                                                                            Id = ((System.Guid)(System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Guid)).ConvertFromInvariantString("a3ab081c-add8-4038-b0c1-93e78b0dd35d"))),
                                                                                        },
                                                                                        ContinueOnError = null,
                                                                                        DeselectAfter = null,
                                                                                        SimulateType = null,
                                                                                        SendWindowMessages = null,
                                                                                        AlterIfDisabled = null,
                                                                                        DelayMS = null,
                                                                                        DelayBefore = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeTyping = null,
                                                                                        Text = new Microsoft.VisualBasic.Activities.VisualBasicValue<string>(_rm.GetString("rv35")),
                                                                                        EmptyField = null,
                                                                                        DisplayName = @"Type Into 'Edit'",
                                                                                    }, "TypeInto_2"),
                                                                                    (UiPath.UIAutomationNext.Activities.NKeyboardShortcuts)this.Init(new UiPath.UIAutomationNext.Activities.NKeyboardShortcuts
                                                                                    {
                                                                                        ActivateBefore = new System.Activities.InArgument<bool>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<bool>
                                                                                            {
                                                                                                Value = true,
                                                                                                DisplayName = "Literal<Boolean>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DelayBetweenShortcuts = null,
                                                                                        DelayBetweenKeys = null,
                                                                                        ClickBeforeMode = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NClickMode>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NClickMode.None,
                                                                                                DisplayName = "Literal<NClickMode>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        ShortcutsArgument = null,
                                                                                        Shortcuts = @"[d(hk)][k(enter)][u(hk)]",
                                                                                        VerifyOptions = new UiPath.UIAutomationNext.Activities.VerifyExecutionOptions
                                                                                        {
                                                                                            Mode = UiPath.UIAutomationNext.Enums.NVerifyMode.None,
                                                                                            Retry = new System.Activities.InArgument<bool>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            Timeout = new System.Activities.InArgument<double>
                                                                                            {
                                                                                                Expression = null,
                                                                                                EvaluationOrder = -1,
                                                                                            },
                                                                                            IsLoose = false,
                                                                                        },
                                                                                        InteractionMode = UiPath.UIAutomationNext.Enums.NChildInteractionMode.HardwareEvents,
                                                                                        Target = null,
                                                                                        Timeout = null,
                                                                                        DelayAfter = null,
                                                                                        DelayBefore = null,
                                                                                        ContinueOnError = null,
                                                                                        InUiElement = null,
                                                                                        OutUiElement = null,
                                                                                        ScopeIdentifier = null,
                                                                                        InScope = null,
                                                                                        Version = UiPath.UIAutomationNext.Enums.NActivityVersion.V4,
                                                                                        HealingAgentBehavior = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                        {
                                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior>
                                                                                            {
                                                                                                Value = UiPath.UIAutomationNext.Enums.NChildHealingAgentBehavior.Inherit,
                                                                                                DisplayName = "Literal<NChildHealingAgentBehavior>",
                                                                                            },
                                                                                            EvaluationOrder = -1,
                                                                                        },
                                                                                        DisplayName = @"Keyboard Shortcuts",
                                                                                    }, "NKeyboardShortcuts_2"),
                                                                                },
                                                                                DisplayName = "Do",
                                                                            }, "Sequence_2"),
                                                                        },
                                                                        TargetApp = new UiPath.UIAutomationNext.TargetApp
                                                                        {
                                                                            BrowserType = UiPath.UIAutomationNext.Enums.NBrowserType.Chrome,
                                                                            Selector = new System.Activities.InArgument<string>
                                                                            {
                                                                                Expression = new System.Activities.Expressions.Literal<string>
                                                                                {
                                                                                    Value = _rm.GetString("rv43"),
                                                                                    DisplayName = "Literal<String>",
                                                                                },
                                                                                EvaluationOrder = -1,
                                                                            },
                                                                            Url = new System.Activities.InArgument<string>
                                                                            {
                                                                                Expression = new System.Activities.Expressions.Literal<string>
                                                                                {
                                                                                    Value = "https://www.google.com/advanced_search",
                                                                                    DisplayName = "Literal<String>",
                                                                                },
                                                                                EvaluationOrder = -1,
                                                                            },
                                                                            InformativeScreenshot = "8fe6708b38223ec8d14f5db835cf4d75.jpg",
                                                                            IconBase64 = _rm.GetString("rv46"),
                                                                            IsExactTitleEnabled = false,
                                                                            Reference = "PlUqgTjeEEeOhoWW4Mix8A/rLmFJlNxuEOazFAb6iVbhQ",
                                                                            ContentHash = "BdYGaKKYekOZpz91pCoG2A",
                                                                            Area = ((System.Drawing.Rectangle)(System.ComponentModel.TypeDescriptor.GetConverter(typeof(System.Drawing.Rectangle)).ConvertFromInvariantString("-9, -9, 1938, 1038"))),
                                                                            Version = UiPath.UIAutomationNext.Enums.NTargetAppVersion.V2,
                                                                        },
                                                                        HealingAgentBehavior = new System.Activities.InArgument<UiPath.UIAutomationNext.Enums.NHealingAgentBehavior>
                                                                        {
                                                                            Expression = new System.Activities.Expressions.Literal<UiPath.UIAutomationNext.Enums.NHealingAgentBehavior>
                                                                            {
                                                                                Value = UiPath.UIAutomationNext.Enums.NHealingAgentBehavior.Inherit,
                                                                                DisplayName = "Literal<NHealingAgentBehavior>",
                                                                            },
                                                                            EvaluationOrder = -1,
                                                                        },
                                                                        ContinueOnError = null,
                                                                        Timeout = null,
                                                                        InUiElement = null,
                                                                        OutUiElement = null,
                                                                        InteractionMode = UiPath.UIAutomationNext.Enums.NInteractionMode.DebuggerApi,
                                                                        AttachMode = UiPath.UIAutomationNext.Enums.NAppAttachMode.ByInstance,
                                                                        OpenMode = null,
                                                                        CloseMode = null,
                                                                        WindowResize = UiPath.UIAutomationNext.Enums.NWindowResize.None,
                                                                        UserDataFolderMode = null,
                                                                        UserDataFolderPath = null,
                                                                        IsIncognito = null,
                                                                        WebDriverMode = null,
                                                                        DialogHandling = null,
                                                                        Version = UiPath.UIAutomationNext.Enums.NApplicationCardVersion.V0,
                                                                        IsDisplayNameAuto = false,
                                                                        ScopeGuid = "cc6ef1cc-19be-4886-9e8a-36e86e6054bc",
                                                                        ConnectionId = null,
                                                                        ConnectionName = null,
                                                                        IsAuthenticationRequired = false,
                                                                        AutoGenerationOptions = null,
                                                                    }, "NApplicationCard_1"),
                                                                },
                                                                DisplayName = "Do",
                                                            }, "Sequence_5"),
                                                        },
                                                        Range = new System.Activities.InArgument<UiPath.Excel.IReadRangeRef>(new Microsoft.VisualBasic.Activities.VisualBasicValue<UiPath.Excel.IReadRangeRef>("Excel.Sheet(\"Sheet1\")")),
                                                        HasHeaders = true,
                                                        EmptyRowBehavior = UiPath.Excel.EmptyRowBehavior.TreatAsData,
                                                        SaveAfterEachRow = false,
                                                        DisplayName = "For Each Excel Row",
                                                    }, "ExcelForEachRowX_1"),
                                                },
                                                DisplayName = "Do",
                                            }, "Sequence_4"),
                                        },
                                    }, "ExcelApplicationCard_1"),
                                },
                                DisplayName = "Do",
                            }, "Sequence_1"),
                        },
                        ProcessMode = default(System.Nullable<UiPath.Excel.ExcelProcessMode>),
                        LaunchMethod = default(System.Nullable<UiPath.Excel.ExcelStartMethod>),
                        LaunchTimeout = default(System.Nullable<int>),
                        FileConflictResolution = default(System.Nullable<UiPath.Excel.ExcelFileConflictResolution>),
                        ExistingProcessAction = default(System.Nullable<UiPath.Excel.ExistingExcelProcessAction>),
                        DisplayAlerts = default(System.Nullable<bool>),
                        ShowExcelWindow = default(System.Nullable<bool>),
                        MacroSettings = default(System.Nullable<UiPath.Excel.MacroSetting>),
                    }, "ExcelProcessScopeX_1"),
                },
            }, "Sequence_3");
        }

        /// <summary>
        /// Holds nodes registered while the constructor runs. It is the seed for every
        /// IdRefDictionary.
        /// </summary>
        internal System.Collections.Generic.Dictionary<object, string> ConstructorIdRefDictionary { get; set; }
        /// <summary>
        /// Registers a node built during construction and passes it through, so it can be used
        /// inline in an initializer.
        /// </summary>
        private object InitFromConstructor(object node, string idRef)
        {
            // Dictionary.Add throws if the same node object is registered twice.
            ConstructorIdRefDictionary.Add(node, idRef);
            // The argument comes back unchanged, so the key just added to
            // ConstructorIdRefDictionary is the same object the caller places in its initializer.
            // GetImplementation copies that dictionary into each new IdRefDictionary, so the node
            // keeps its idRef in every rebuilt tree. This method relies on the constructor having
            // already assigned ConstructorIdRefDictionary. Called before that assignment, the Add
            // call above would meet a null property.
            return node;
        }

        /// <summary>
        /// Maps each activity node in the current tree to its idRef. It is rebuilt on every
        /// GetImplementation call.
        /// </summary>
        internal System.Collections.Generic.Dictionary<object, string> IdRefDictionary { get; set; }
        /// <summary>
        /// Registers a node under its idRef and returns it unchanged. The caller casts the result
        /// back to the node's own type.
        /// </summary>
        private object Init(object node, string idRef)
        {
            // This throws on a repeated node within one build, so each node instance may be passed
            // to Init only once.
            IdRefDictionary.Add(node, idRef);
            // The node comes back as the same instance, so the key in IdRefDictionary is the very
            // object placed in its parent's Activities collection or Handler. Nested calls finish
            // before their parents do, because each inner Init runs while the outer initializer is
            // still being built. For example, "TypeInto_1" is registered before "Sequence_2", and
            // the root "Sequence_3" is added last. Init also depends on GetImplementation having
            // assigned IdRefDictionary before the first nested call.
            return node;
        }
    }
}
