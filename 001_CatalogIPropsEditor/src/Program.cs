using System;

namespace CatalogIPropsEditor
{
    public partial class App
    {
        /// <summary>
        /// The start App(string[] args) expects: App.xaml is built as a Page, so no Main is generated.
        /// </summary>
        [STAThread]
        public static void Main(string[] args)
        {
            App app = new App(args);
            app.InitializeComponent();
            app.Run();
        }
    }
}
