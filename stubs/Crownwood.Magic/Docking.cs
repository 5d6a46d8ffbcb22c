// Stand-in for the Crownwood "Magic" docking library (commercial, not served): a docking manager
// that docks each content's control on a side of its container control. Only the members the
// program calls.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Crownwood.Magic.Docking
{
    /// <summary>Where a content is docked.</summary>
    public enum State { Floating, DockTop, DockBottom, DockLeft, DockRight }

    /// <summary>One dockable panel: a control with its title and sizes.</summary>
    public class Content
    {
        public Content(DockingManager manager) { Manager = manager; }
        public DockingManager Manager { get; private set; }
        public DockingManager DockingManager { get { return Manager; } }
        /// <summary>The auto-hide strip holding the content; no content is ever auto-hidden here.</summary>
        public AutoHidePanel AutoHidePanel { get; set; }
        public Control Control { get; set; }
        public string Title { get; set; }
        public string FullTitle { get; set; }
        public bool CloseButton { get; set; }
        public Size AutoHideSize { get; set; }
        public Size DisplaySize { get; set; }
        public Size FloatingSize { get; set; }
        public bool Docked { get; set; }
    }

    /// <summary>The docked place that holds one or more contents.</summary>
    public class WindowContent
    {
        public WindowContent(State state) { State = state; }
        public State State { get; private set; }
        public List<Content> Contents { get; } = new List<Content>();
    }

    public class DockingManager
    {
        public DockingManager(ContainerControl container) { Container = container; }
        public DockingManager(ContainerControl container, Common.VisualStyle style) : this(container) { }
        /// <summary>Before a content is hidden, and before the docking context menu opens; the stand-in does neither.</summary>
        public event System.Action<Content, System.ComponentModel.CancelEventArgs> ContentHiding;
        public event System.Action<Menus.PopupMenu, System.ComponentModel.CancelEventArgs> ContextMenu;
        public bool AutoResize { get; set; }
        public ContainerControl Container { get; private set; }
        /// <summary>The control that fills what the docked contents leave free.</summary>
        public Control InnerControl { get; set; }
        public List<Content> Contents { get; } = new List<Content>();
        public Color BackColor { get; set; }
        public Color ActiveTextColor { get; set; }
        public Color InactiveTextColor { get; set; }

        /// <summary>Docks the content's control on the side its state names, at its display size.</summary>
        public WindowContent AddContentWithState(Content content, State state)
        {
            var window = new WindowContent(state);
            AddContentToWindowContent(content, window);
            return window;
        }

        public void AddContentToWindowContent(Content content, WindowContent window)
        {
            if (!window.Contents.Contains(content)) window.Contents.Add(content);
            if (!Contents.Contains(content)) Contents.Add(content);
            Control control = content.Control;
            if (control == null || Container == null) return;
            switch (window.State)
            {
                case State.DockTop: control.Dock = DockStyle.Top; control.Height = content.DisplaySize.Height; break;
                case State.DockBottom: control.Dock = DockStyle.Bottom; control.Height = content.DisplaySize.Height; break;
                case State.DockRight: control.Dock = DockStyle.Right; control.Width = content.DisplaySize.Width; break;
                case State.DockLeft: control.Dock = DockStyle.Left; control.Width = content.DisplaySize.Width; break;
                default: control.Size = content.FloatingSize; break;
            }
            if (control.Parent != Container) Container.Controls.Add(control);
            if (InnerControl != null) { InnerControl.Dock = DockStyle.Fill; InnerControl.BringToFront(); }
        }

        /// <summary>Shows, or hides, the controls of every content.</summary>
        public void ShowAllContents() { foreach (Content content in Contents) if (content.Control != null) content.Control.Visible = true; }
        public void HideAllContents() { foreach (Content content in Contents) if (content.Control != null) content.Control.Visible = false; }
    }

    /// <summary>The strip on a side of the container from which auto-hidden contents slide in.</summary>
    public class AutoHidePanel
    {
        /// <summary>Shows the content's control.</summary>
        public void BringContentIntoView(Content content)
        {
            if (content.Control != null) { content.Control.Visible = true; content.Control.BringToFront(); }
        }
    }

    /// <summary>Puts a content back docked on the side it names.</summary>
    public class RestoreAutoHideState
    {
        private readonly State mState;
        private readonly Content mContent;
        public RestoreAutoHideState(State state, Content content) { mState = state; mContent = content; }

        public void PerformRestore(DockingManager manager)
        {
            if (mContent.Control != null) mContent.Control.Visible = true;
            manager.AddContentWithState(mContent, mState);
        }
    }
}

namespace Crownwood.Magic.Common
{
    public enum VisualStyle { IDE, Plain }
}

namespace Crownwood.Magic.Menus
{
    /// <summary>The docking context menu, which the stand-in does not show.</summary>
    public class PopupMenu { }
}
