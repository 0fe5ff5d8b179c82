using AxShellBrowser;
using Xunit;

public class SmokeTests
{
    [Fact]
    public void ControlEventReachesTreeHandlerAndRefArgumentGoesBack()
    {
        var tree = new AxJamShellTree();
        string seenPath = null;
        object seenSender = null;
        tree.OnAddFolder += (sender, e) => { seenSender = sender; seenPath = e.itemFullPath; e.canAdd = false; };

        bool canAdd = true;
        new AxJamShellTreeEventMulticaster(tree).OnAddFolder(@"C:\Backup", ref canAdd);

        Assert.Same(tree, seenSender);
        Assert.Equal(@"C:\Backup", seenPath);
        Assert.False(canAdd);
    }
}
