// Stand-in for the Compact Framework's InputPanel: the device's soft input panel (SIP). The
// desktop has a real keyboard, so the panel only keeps whether it was asked to show.
namespace Microsoft.WindowsCE.Forms
{
    public class InputPanel
    {
        public bool Enabled { get; set; }
    }
}
