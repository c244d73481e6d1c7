/*
 * Three nested classes each declare a static Main that only prints which one ran. With several
 * candidate entry points, the build must name one, for example through the StartupObject setting,
 * or compilation fails.
 */
using System;

namespace _3_MultEntryPoints
{
    class EntryPointTest
    {
        /// <summary>
        /// Nesting and private access do not stop a class from supplying the entry point.
        /// </summary>
        class Main1Entry
        {
            /// <summary>
            /// STAThread makes the startup thread a single-threaded COM apartment, which plain
            /// console output does not need.
            /// </summary>
            [STAThread]
            static void Main(string[] args)
            {
                Console.WriteLine("Running in Main");
            }
        }

        class Main2Entry
        {
            [STAThread]
            static void Main(string[] args)
            {
                Console.WriteLine("Running in Main2");
            }
        }

        class Main3Entry
        {
            [STAThread]
            static void Main(string[] args)
            {
                Console.WriteLine("Running in Main3");
            }
        }
    }
}
