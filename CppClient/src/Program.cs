/*
 * Entry point that runs the main form's message loop on an STA thread and returns 0 once the
 * window closes.
 */
using System;
using System.Windows.Forms;

internal class Program
{
    [STAThread]
    public static int Main()
    {
        Application.Run(new CppClient.MainForm());
        return 0;
    }
}
