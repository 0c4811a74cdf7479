using System;
using System.Windows.Forms;
using PluginEx.Shared;
using Application = PluginEx.Shared.Application;

namespace PluginEx.Example
{
    /// <summary>
    /// A C# add-in: Intialize puts its "C# Example" item into the host's add-in menu, and a click
    /// on that item runs OnShowOptions.
    /// </summary>
    public class ExamplePlugin : Plugin
    {
        public ExamplePlugin() : base("C# Example") { }
        protected override void OnLoad(object sender, ModeEventArgs e) { }
        protected override void OnUnload(object sender, ModeEventArgs e) { }
        protected override void OnTextChange(object sender, EventArgs e) { }
        protected override void OnShowOptions(object sender, EventArgs e)
        {
            Console.WriteLine("OnShowOptions: " + ((MenuItem)sender).Text + " was clicked");
        }
    }

    static class Program
    {
        // A host's main menu with the add-in menu as item 1, as Application.PluginMenuIndex wants.
        static void Main()
        {
            MainMenu menu = new MainMenu(new MenuItem[] { new MenuItem("&File"), new MenuItem("&Add-ins") });
            new ExamplePlugin().Intialize(new Application(menu, new ToolBar(), new StatusBar()));
            menu.MenuItems[Application.PluginMenuIndex].MenuItems[0].PerformClick();
        }
    }
}
