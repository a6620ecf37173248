/*
 * Pins down the lookup the robot stub uses to turn a workflow file argument into an activity to
 * invoke.
 */
using UiPath;
using Xunit;

public class MapFilePathToActivityTests
{
    // Main.xaml maps to a new Main; any other path, or null, to null.
    [Fact]
    public void MainXamlMapsToANewMainAndNothingElseMaps()
    {
        var first = MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("Main.xaml");
        Assert.IsType<Google_pdf_automation.Main>(first);
        Assert.NotSame(first, MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("Main.xaml"));
        Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity(null));
        Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("Other.xaml"));
        // A relative path ending in Main.xaml still yields null, so the match is on the whole
        // string.
        Assert.Null(MapFilePathToActivity_93063903935340c8aab522ec692cb083.MapFilePathToActivity("sub\\Main.xaml"));
    }
}
