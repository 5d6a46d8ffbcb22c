// Stands in for WPF's ribbon library (System.Windows.Controls.Ribbon) under Mono, which has no WPF:
// only the types that the ribbon menu's fields name, so that the main window's code around the
// ribbon loads. No ribbon can be made here (see PresentationCore); the main window opens without it.
using System.Reflection;
using System.Windows.Controls;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Windows.Controls.Ribbon
{
    public class Ribbon : ItemsControl { }
    public class RibbonTab : ItemsControl { }
    public class RibbonGroup : ItemsControl { }
    public class RibbonButton : Button { }
    public class RibbonMenuItem : MenuItem { }
    public class RibbonApplicationMenuItem : RibbonMenuItem { }
    public class RibbonApplicationSplitMenuItem : RibbonApplicationMenuItem { }
    public class RibbonApplicationMenu : ItemsControl { }
    public class RibbonQuickAccessToolBar : ItemsControl { }
    public class RibbonContextMenu : ContextMenu { }
}
