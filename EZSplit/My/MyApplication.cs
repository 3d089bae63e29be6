/*
 * Starts the program through the Visual Basic application model, which shows Form1 as the main
 * form.
 */
using System;

namespace EZSplit.My
{
internal class MyApplication : Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
{
    [STAThread]
    internal static void Main(string[] args)
    {
        MyProject.Application.Run(args);
    }

    protected override void OnCreateMainForm()
    {
        MainForm = new Form1();
    }
}
}
