/*
 * Tests the AxShellBrowser wrappers: event forwarding from the control to AxJamShellTree's
 * handlers, folder selection in the hosted TreeView, the exception thrown before initialisation,
 * and that every concrete AxHost subclass in the assembly can be hosted and shown on a form.
 */
using System.IO;
using System.Linq;
using System.Windows.Forms;
using AxShellBrowser;
using Xunit;

public class AxJamShellTreeTests
{
    [Fact]
    public void ControlEventReachesTreeHandlerAndRefArgumentGoesBack()
    {
        var tree = new AxJamShellTree();
        string seenPath = null;
        object seenSender = null;
        tree.OnAddFolder += (sender, e) => { seenSender = sender; seenPath = e.itemFullPath; e.canAdd = false; };

        bool canAdd = true;
        // The multicaster raises the tree's OnAddFolder with the tree as sender; the handler's
        // write to e.canAdd comes back through the ref argument, so true becomes false.
        new AxJamShellTreeEventMulticaster(tree).OnAddFolder(@"C:\Backup", ref canAdd);

        Assert.Same(tree, seenSender);
        Assert.Equal(@"C:\Backup", seenPath);
        Assert.False(canAdd);
    }

    [Fact]
    public void SelectingAFolderInTheShownTreeGivesItsPathAndFiresOnChange()
    {
        string dir = Path.Combine(Path.GetTempPath(), "axtree-" + Path.GetRandomFileName());
        Directory.CreateDirectory(dir);
        using (var form = new Form())
        {
            var tree = new AxJamShellTree();
            ((System.ComponentModel.ISupportInitialize)tree).BeginInit();
            form.Controls.Add(tree);
            ((System.ComponentModel.ISupportInitialize)tree).EndInit();
            string changed = null;
            tree.OnChange += (sender, e) => changed = e.path;
            form.Show();

            // The wrapper's first child control is taken as the TreeView, and SelectedFolder is
            // looked up on its runtime type, so setting it must select the node whose Tag is that
            // path and raise OnChange on the wrapper.
            var view = (TreeView)tree.Controls[0];
            Assert.True(view.Visible);
            view.GetType().GetProperty("SelectedFolder").SetValue(view, dir);

            Assert.Equal(dir, view.SelectedNode.Tag);
            Assert.Equal(dir, tree.SelectedFolder);
            Assert.Equal(dir, changed);
        }
        Directory.Delete(dir);
    }

    [Fact]
    public void WrapperUsedBeforeItIsInitialisedThrows()
    {
        var tree = new AxJamShellTree();
        // The wrapper is never initialised or put on a form, so reading SelectedFolder throws, and
        // the message names the property.
        var ex = Assert.Throws<AxShellBrowser.AxHost.InvalidActiveXStateException>(() => tree.SelectedFolder);
        Assert.Contains("SelectedFolder", ex.Message);
    }

    [Fact]
    public void EveryWrapperCanBePutOnAFormAndShown()
    {
        var wrappers = typeof(AxJamShellTree).Assembly.GetTypes()
            .Where(t => t.IsSubclassOf(typeof(AxShellBrowser.AxHost)) && !t.IsAbstract).ToList();
        // Counts the concrete AxHost subclasses, so adding or removing a wrapper changes this
        // number.
        Assert.Equal(12, wrappers.Count);
        foreach (var type in wrappers)
        {
            using (var form = new Form())
            {
                var control = (AxShellBrowser.AxHost)System.Activator.CreateInstance(type);
                ((System.ComponentModel.ISupportInitialize)control).BeginInit();
                form.Controls.Add(control);
                ((System.ComponentModel.ISupportInitialize)control).EndInit();
                form.Show();
                // The type name becomes the failure message, showing which wrapper got no handle.
                Assert.True(control.IsHandleCreated, type.Name);
            }
        }
    }
}
