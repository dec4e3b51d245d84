// Calls the resize helper once: HelperExample.exe <source> <width> <height> <target>
using System;
using FENTEDOR.ImageResize;

internal static class Program
{
    private static int Main(string[] args)
    {
        Helper.ResizeMethodThree(args[0], int.Parse(args[1]), int.Parse(args[2]), args[3]);
        Console.WriteLine("written " + args[3]);
        return 0;
    }
}
