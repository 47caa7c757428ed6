using System;
using System.Windows.Forms;

namespace AIR300exampleAdvanced_CS
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [MTAThread]
        static void Main()
        {
            // Runs the single form on the calling thread; Form1 handles reader callbacks by
            // marshalling them back onto this UI thread.
            System.Windows.Forms.Application.Run(new Form1());
        }
    }
}
