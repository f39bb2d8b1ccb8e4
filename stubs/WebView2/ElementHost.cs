// Stand-in for System.Windows.Forms.Integration.ElementHost (WindowsFormsIntegration), the WinForms
// host of a WPF control: WPF does not run here, so it is a plain empty control that keeps its child.
namespace System.Windows.Forms.Integration
{
    public class ElementHost : Control
    {
        public object Child { get; set; }
    }
}
