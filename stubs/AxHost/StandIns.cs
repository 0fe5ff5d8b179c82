// Stand-ins for the shell-browser ActiveX controls, which cannot be had here (no COM). The
// AxHost stand-in asks StandIns.Create for the control of a wrapper's CLSID: the folder tree
// (JamShellTree) gets a working Windows Forms tree of this machine's folders; every other
// control gets a plain object that answers its interface, keeping property values by name and
// returning defaults (an empty string for a string) from methods.
namespace AxShellBrowser
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.Remoting;
    using System.Runtime.Remoting.Messaging;
    using System.Runtime.Remoting.Proxies;
    using System.Windows.Forms;
    using ShellBrowser;

    /// <summary>A stand-in control that raises events to the sinks connected to it.</summary>
    internal interface IEventSource
    {
        void Advise(object sink);

        void Unadvise(object sink);
    }

    internal static class StandIns
    {
        public static object Create(Guid clsid)
        {
            if (clsid == typeof(JamShellTreeClass).GUID)
            {
                return new ShellTreeStandIn();
            }
            // Every control except the folder tree gets this proxy, which does no shell work and
            // raises no events, because it does not implement IEventSource; a real control carries
            // out its methods and fires its events.
            return new PropertyBagProxy().GetTransparentProxy();
        }
    }

    /// <summary>Answers any of the controls' interfaces: property values are kept by name.</summary>
    internal sealed class PropertyBagProxy : RealProxy, IRemotingTypeInfo
    {
        private readonly Dictionary<string, object> values = new Dictionary<string, object>();

        public PropertyBagProxy() : base(typeof(MarshalByRefObject))
        {
        }

        public string TypeName { get; set; }

        public bool CanCastTo(Type fromType, object o)
        {
            return fromType.IsInterface;
        }

        public override IMessage Invoke(IMessage msg)
        {
            IMethodCallMessage call = (IMethodCallMessage)msg;
            MethodInfo method = (MethodInfo)call.MethodBase;
            string name = method.Name;
            object result = null;
            if ((name.StartsWith("set_") || name.StartsWith("let_")) && call.ArgCount == 1)
            {
                values[name.Substring(4)] = call.GetArg(0);
            }
            else if (!(name.StartsWith("get_") && values.TryGetValue(name.Substring(4), out result)))
            {
                if (method.ReturnType == typeof(string))
                {
                    result = "";
                }
                else if (method.ReturnType.IsValueType && method.ReturnType != typeof(void))
                {
                    result = Activator.CreateInstance(method.ReturnType);
                }
            }
            return new ReturnMessage(result, null, 0, call.LogicalCallContext, call);
        }
    }

    /// <summary>The folder tree: one node a folder, children read when a node is expanded.</summary>
    internal sealed class ShellTreeStandIn : TreeView, IJamShellTreeX, IEventSource
    {
        private readonly List<IJamShellTreeXEvents> sinks = new List<IJamShellTreeXEvents>();

        public ShellTreeStandIn()
        {
            HideSelection = false;
            foreach (string root in Directory.GetLogicalDrives())
            {
                Nodes.Add(NewNode(root, root));
            }
        }

        public void Advise(object sink)
        {
            sinks.Add((IJamShellTreeXEvents)sink);
        }

        public void Unadvise(object sink)
        {
            sinks.Remove((IJamShellTreeXEvents)sink);
        }

        private static TreeNode NewNode(string text, string path)
        {
            TreeNode node = new TreeNode(text);
            node.Tag = path;
            node.Nodes.Add(new TreeNode());
            return node;
        }

        private static void Fill(TreeNode node)
        {
            if (node.Nodes.Count != 1 || node.Nodes[0].Tag != null)
            {
                return;
            }
            node.Nodes.Clear();
            try
            {
                string[] dirs = Directory.GetDirectories((string)node.Tag);
                Array.Sort(dirs, StringComparer.OrdinalIgnoreCase);
                foreach (string dir in dirs)
                {
                    node.Nodes.Add(NewNode(Path.GetFileName(dir), dir));
                }
            }
            catch (UnauthorizedAccessException)
            {
            }
            catch (IOException)
            {
            }
        }

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            Fill(e.Node);
            base.OnBeforeExpand(e);
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            string path = (string)e.Node.Tag;
            foreach (IJamShellTreeXEvents sink in sinks.ToArray())
            {
                sink.OnChange(path);
            }
        }

        public string SelectedFolder
        {
            get { return SelectedNode == null ? "" : (string)SelectedNode.Tag; }
            set
            {
                string target = Path.GetFullPath(value).TrimEnd(Path.DirectorySeparatorChar);
                TreeNodeCollection level = Nodes;
                TreeNode found = null;
                bool descended = true;
                while (descended)
                {
                    descended = false;
                    foreach (TreeNode node in level)
                    {
                        string path = ((string)node.Tag).TrimEnd(Path.DirectorySeparatorChar);
                        if (string.Equals(path, target, StringComparison.OrdinalIgnoreCase))
                        {
                            SelectedNode = node;
                            return;
                        }
                        if (target.StartsWith(path + Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) || path.Length == 0)
                        {
                            Fill(node);
                            node.Expand();
                            level = node.Nodes;
                            found = node;
                            descended = true;
                            break;
                        }
                    }
                }
                if (found != null)
                {
                    SelectedNode = found;
                }
            }
        }

        /// <summary>
        /// Each remaining IJamShellTreeX member throws NotSupportedException in this stub, whereas
        /// the control the interface declares carries out the call and returns its result.
        /// </summary>
        bool IJamShellTreeX.InvokeCommandOnSelected(string Command) { throw new NotSupportedException(); }
        void IJamShellTreeX.GoUp() { throw new NotSupportedException(); }
        void IJamShellTreeX.SmartRefresh() { throw new NotSupportedException(); }
        void IJamShellTreeX.CreateDir(string Path, string foldername, bool EditMode) { throw new NotSupportedException(); }
        void IJamShellTreeX.MoveInHistory(int Delta) { throw new NotSupportedException(); }
        bool IJamShellTreeX.IsMovePossible(int Delta) { throw new NotSupportedException(); }
        TJamSelectionState IJamShellTreeX.GetItemSelectionState(int Index) { throw new NotSupportedException(); }
        bool IJamShellTreeX.AlphaSort(bool ARecurse) { throw new NotSupportedException(); }
        void IJamShellTreeX.FullCollapse() { throw new NotSupportedException(); }
        void IJamShellTreeX.FullExpand() { throw new NotSupportedException(); }
        bool IJamShellTreeX.IsEditing() { throw new NotSupportedException(); }
        void IJamShellTreeX.ClearSelection(bool KeepPrimary) { throw new NotSupportedException(); }
        void IJamShellTreeX.AboutBox() { throw new NotSupportedException(); }
        object IJamShellTreeX.GetDelphiControl() { throw new NotSupportedException(); }
        string IJamShellTreeX.GetFullPath(int Index) { throw new NotSupportedException(); }
        void IJamShellTreeX.FullRefresh() { throw new NotSupportedException(); }
        void IJamShellTreeX.RefreshNode(int Index, bool Recursive) { throw new NotSupportedException(); }
        TJamShellFolder IJamShellTreeX.IsSpecialObject(int Index) { throw new NotSupportedException(); }
        stdole.IFontDisp IJamShellTreeX.get_Font() { throw new NotSupportedException(); }
        void IJamShellTreeX.let_Font(stdole.IFontDisp Value) { throw new NotSupportedException(); }
        void IJamShellTreeX.set_Font(ref stdole.IFontDisp Value) { throw new NotSupportedException(); }
        bool IJamShellTreeX.SelectSubFolder(string foldername) { throw new NotSupportedException(); }
        bool IJamShellTreeX.AddHiddenItem(string Path) { throw new NotSupportedException(); }
        string IJamShellTreeX.ShowContextMenu(int x, int y) { throw new NotSupportedException(); }
        void IJamShellTreeX.CancelEdit() { throw new NotSupportedException(); }
    }
}
