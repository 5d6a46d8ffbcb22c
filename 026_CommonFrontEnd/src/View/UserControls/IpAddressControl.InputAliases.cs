using System.Windows.Controls;

namespace CommonFrontEnd.View.UserControls
{
    // The address boxes under the names the registration and institution settings screens read.
    public partial class IpAddressControl
    {
        public TextBox txtIP1 => txtInput1;
        public TextBox txtIP2 => txtInput2;
        public TextBox txtIP3 => txtInput3;
        public TextBox txtIP4 => txtInput4;

        public TextBox txtINSTPort1 => txtInput1;
        public TextBox txtINSTPort2 => txtInput2;
        public TextBox txtINSTPort3 => txtInput3;
        public TextBox txtINSTPort4 => txtInput4;
    }
}
