// A short example of the host's part: it takes a workflow file name, gets the activity from the
// mapping class and runs it with WorkflowInvoker.
using System;
using System.Activities;

string name = args.Length > 0 ? args[0] : null;
Activity workflow = UiPath.MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity(name);
if (workflow == null)
{
    Console.Error.WriteLine("No workflow has the name '" + name + "'.");
    return 2;
}
try
{
    WorkflowInvoker.Invoke(workflow);
    return 0;
}
catch (Exception fault)
{
    Console.Error.WriteLine("The workflow faulted: " + fault.GetType().FullName + ": " + fault.Message);
    return 1;
}
