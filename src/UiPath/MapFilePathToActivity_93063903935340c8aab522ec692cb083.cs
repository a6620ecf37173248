/*
 * Resolves a relative workflow path to a new activity instance, returning null for any path other
 * than Main.xaml.
 */
using System.Activities;

namespace UiPath
{
    public static class MapFilePathToActivity_93063903935340c8aab522ec692cb083
    {
        public static Activity MapFilePathToActivity(string relativePath)
        {
            // Doubled backslashes collapse first, then all become slashes, so "Main.xaml" matches
            // either form; null passes through as null.
            relativePath = relativePath?.Replace("\\\\", "\\").Replace('\\', '/');
            if (relativePath == "Main.xaml")
            {
                // Loads the type by assembly and type name, unwrapping the returned handle.
                return (Activity)System.Activator.CreateInstance("Google pdf automation_Main", "Google_pdf_automation.Main").Unwrap();
            }

            return null;
        }
    }
}
