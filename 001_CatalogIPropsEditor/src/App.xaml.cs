/*
 * Holds the file paths given on the command line so MainWindow can read them at startup.
 */
using System.Windows;

namespace CatalogIPropsEditor
{
    /// <summary>
    /// Interaction logic for App.xaml
    /// </summary>
    public partial class App : Application
    {
        public string currentFilePath;
        public string newFilePath;
        public App(string[] args)
        {
            if (args.Length > 0)
            {
                // With --local_changes, args[1] is the base file and args[2] the new one;
                // otherwise args[0] is opened alone.
                if (args[0] == "--local_changes") {
                    this.currentFilePath = args[1];
                    this.newFilePath = args[2];
                } else {
                    this.currentFilePath = args[0];
                }
            }
        }
    }
}
