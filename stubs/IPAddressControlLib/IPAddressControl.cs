// Stand-in for IPAddressControlLib.IPAddressControl, the IP address entry box that 003's Form1
// and 001's Window1 use (the original library is not served by NuGet). A text box that holds
// the dotted address the user types, with the designer properties those callers set.
using System.Windows.Forms;

namespace IPAddressControlLib
{
    public class IPAddressControl : TextBox
    {
        public bool AllowInternalTab { get; set; }

        public bool AutoHeight
        {
            get { return AutoSize; }
            set { AutoSize = value; }
        }
    }
}
