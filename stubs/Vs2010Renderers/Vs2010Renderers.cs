// Stand-in for the Vs2010Renderers library (Visual Studio 2010 style tool-strip renderers, colour
// tables and the context menu / status strip that use them), which no registry serves. It holds
// only the names the program uses; the renderers draw plainly through the WinForms professional
// renderer, with the colours of the colour table they are given.
using System.Drawing;
using System.Windows.Forms;

namespace Vs2010Renderers.ColorTables
{
    /// <summary>Colours of a menu strip; the professional colours unless a caller sets others.</summary>
    public class Vs2010MenuStripColorTable : ProfessionalColorTable
    {
    }

    public class Vs2010DefaultMenuStripColorTable : Vs2010MenuStripColorTable
    {
    }

    /// <summary>Colours of a tool strip or status strip.</summary>
    public class Vs2010ToolStripColorTable : ProfessionalColorTable
    {
    }

    public class Vs2010DefaultToolStripColorTable : Vs2010ToolStripColorTable
    {
    }
}

namespace Vs2010Renderers.Renderers
{
    using Vs2010Renderers.ColorTables;

    /// <summary>
    /// Draws a menu strip plainly. The colour table is set after construction, so the background
    /// and border are painted from it here; the rest is the professional renderer's.
    /// </summary>
    public class Vs2010MenuStripRenderer : ToolStripProfessionalRenderer
    {
        public new Vs2010MenuStripColorTable ColorTable { get; set; } = new Vs2010DefaultMenuStripColorTable();

        public bool RoundedEdges { get; set; }

        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {
            using (var brush = new SolidBrush(ColorTable.ToolStripDropDownBackground))
                e.Graphics.FillRectangle(brush, e.AffectedBounds);
        }

        protected override void OnRenderToolStripBorder(ToolStripRenderEventArgs e)
        {
            using (var pen = new Pen(ColorTable.MenuBorder))
                e.Graphics.DrawRectangle(pen, 0, 0, e.ToolStrip.Width - 1, e.ToolStrip.Height - 1);
        }
    }

    /// <summary>Draws a tool strip or status strip plainly in the colours of its table.</summary>
    public class Vs2010ToolStripRenderer : ToolStripProfessionalRenderer
    {
        public new Vs2010ToolStripColorTable ColorTable { get; set; } = new Vs2010DefaultToolStripColorTable();

        public bool RoundedEdges { get; set; }

        protected override void OnRenderToolStripBackground(ToolStripRenderEventArgs e)
        {
            using (var brush = new SolidBrush(ColorTable.ToolStripGradientMiddle))
                e.Graphics.FillRectangle(brush, e.AffectedBounds);
        }
    }
}

namespace Vs2010Renderers.Controls
{
    using Vs2010Renderers.Renderers;

    /// <summary>A context menu drawn by the menu-strip renderer.</summary>
    public class Vs2010ContextMenu : ContextMenuStrip
    {
        public Vs2010ContextMenu()
        {
            Renderer = new Vs2010MenuStripRenderer();
        }

        public Vs2010ContextMenu(System.ComponentModel.IContainer container) : base(container)
        {
            Renderer = new Vs2010MenuStripRenderer();
        }
    }

    /// <summary>A status strip drawn by the tool-strip renderer.</summary>
    public class Vs2010StatusStrip : StatusStrip
    {
        public Vs2010StatusStrip()
        {
            Renderer = new Vs2010ToolStripRenderer();
        }

        /// <summary>When set, the strip takes its parent's back colour.</summary>
        public bool AutoParentBackColor { get; set; }

        protected override void OnParentChanged(System.EventArgs e)
        {
            base.OnParentChanged(e);
            if (AutoParentBackColor && Parent != null) BackColor = Parent.BackColor;
        }
    }
}
