// Stand-in for the host robot that runs a process: run in the process folder, it maps the workflow
// file (argument, default Main.xaml) to its activity and invokes it. Nothing more.
using System;
using System.Activities;
using UiPath;

string workflowFile = args.Length > 0 ? args[0] : "Main.xaml";
var activity = MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity(workflowFile);
if (activity == null)
{
    Console.Error.WriteLine($"Unknown workflow file: {workflowFile}");
    return 1;
}
WorkflowInvoker.Invoke(activity);
return 0;
