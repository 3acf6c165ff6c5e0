using System;

namespace ZenveFen
{
    static class Program
    {
        // Opens the link given as the argument; without one, the test form asks for it
        [STAThread]
        static void Main(string[] args)
        {
            if (args.Length > 0) ICHelper.RunProgram(args[0]);
            else ICHelper.RunTest();
        }
    }
}
