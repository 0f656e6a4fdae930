namespace UiPath;

public static class MapFilePathToActivity_93063903935340c8aab522ec692cb083
{
    public static System.Activities.Activity MapFilePathToActivity(string relativePath)
    {
        // Exact, case-sensitive match only.
        if (relativePath == "IfActivity.xaml")
        {
            // CreateInstance returns an ObjectHandle; Unwrap yields the activity object itself.
            return (System.Activities.Activity) System.Activator.CreateInstance("IfActivity_IfActivity", "IfActivity.IfActivity").Unwrap();
        }
        
        return null;
    }
}
