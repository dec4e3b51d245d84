// The members the Visual Basic compiler makes for a VB project (My.MyProject, My.Resources), given
// to this C# project over Microsoft.VisualBasic's own ApplicationServices and Devices classes.
using System.Drawing;
using System.Resources;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.Devices;

namespace FENTEDOR.ImageResizeShell.My
{
    internal static class MyProject
    {
        internal static ApplicationBase Application { get; } = new ApplicationBase();

        internal static ServerComputer Computer { get; } = new ServerComputer();
    }
}

namespace FENTEDOR.ImageResizeShell.My.Resources
{
    internal static class Resources
    {
        private static readonly ResourceManager ResourceManager =
            new ResourceManager("FENTEDOR.ImageResizeShell.My.Resources", typeof(Resources).Assembly);

        internal static Bitmap Logo16 => (Bitmap)ResourceManager.GetObject("Logo16");
    }
}
