// Stand-in for the updater CheckForUp.exe that the program starts (ConsolaForm "update",
// BuscarActualizaciones, RepararApp) before it closes: it finds no update, says so and
// starts the program again from its own folder.
using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

static class Program
{
    [STAThread]
    static void Main()
    {
        MessageBox.Show("No hay actualizaciones disponibles. La versión instalada está al día.", "CheckForUp");
        string programa = Path.Combine(Application.StartupPath, "draraTro.exe");
        if (File.Exists(programa)) Process.Start(programa);
    }
}
