using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace ADInfoActivation.My
{
    // What VB's My.Application gives a console program: the command-line arguments after the executable name.
    internal static class MyProject
    {
        internal static class Application
        {
            internal static ReadOnlyCollection<string> CommandLineArgs =>
                new ReadOnlyCollection<string>(Environment.GetCommandLineArgs().Skip(1).ToList());
        }
    }
}
