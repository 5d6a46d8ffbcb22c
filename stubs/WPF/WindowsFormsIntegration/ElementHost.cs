// Stands in for WPF's WindowsFormsIntegration under Mono, which has no WPF: the WinForms control
// that hosts a WPF element. It is an empty control here: it keeps the element it is given, which
// under Mono is none (WPF elements cannot be made), and shows nothing.
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Windows.Forms.Integration
{
    public class ElementHost : Control
    {
        public System.Windows.UIElement Child { get; set; }
        public static void EnableModelessKeyboardInterop(System.Windows.Window window) => throw System.Windows.Wpf.NotHere();
    }
}
