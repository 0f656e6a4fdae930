namespace UiPath;

public static class MapFilePathToActivity_93063903935340c8aab522ec692cb083
{
    public static System.Activities.Activity MapFilePathToActivity(string relativePath)
    {
        // Exact, case-sensitive match only; every call creates a new instance; other paths,
        // including null, return null.
        if (relativePath == "IfActivity.xaml")
        {
            // CreateInstance returns an ObjectHandle; Unwrap yields the activity object itself.
            return (System.Activities.Activity) System.Activator.CreateInstance("IfActivity_IfActivity", "IfActivity.IfActivity").Unwrap();
        }
        if (relativePath == "WhileActivity.xaml") return (System.Activities.Activity)System.Activator.CreateInstance("WhileActivity_WhileActivity", "WhileActivity.WhileActivity").Unwrap();
        
        return null;
    }
}
