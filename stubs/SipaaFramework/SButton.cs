// Stand-in for Sipaa.Framework's SButton (the package is not served here): a flat Button whose
// BorderColor is the colour of its border, the only member MessagingApp uses beyond Button's own.
using System.Drawing;
using System.Windows.Forms;

namespace Sipaa.Framework
{
    public class SButton : Button
    {
        public SButton()
        {
            FlatStyle = FlatStyle.Flat;
        }

        public Color BorderColor
        {
            get { return FlatAppearance.BorderColor; }
            set { FlatAppearance.BorderColor = value; }
        }
    }
}
