using Welmero.CoreFoundation;

namespace Welmero.Components
{
    public partial interface IApplication
    {
        LanguageInterface Language { get; }
        /// <summary>The tree on the left of the main window.</summary>
        tbTreeView MainTreeView { get; }
        /// <summary>The node selected in the main tree.</summary>
        tbTreeNode SelectedNode { get; }
        tbTreeView tbPluginTreeView { get; }
        tbTreeView tvwManage { get; }
    }
}
