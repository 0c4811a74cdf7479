/*
 * Checks that ExamplePlugin, initialized against a two-item main menu, adds its named item as the
 * first child of menu item 1, and that clicking it writes the OnShowOptions line to the console.
 */
using System;
using System.IO;
using System.Windows.Forms;
using PluginEx.Example;
using Xunit;
using Application = PluginEx.Shared.Application;

namespace PluginEx.Shared.Tests
{
    public class PluginTests
    {
        [Fact]
        public void IntializePutsTheNamedItemUnderMenuItemOneAndItsClickRunsOnShowOptions()
        {
            MainMenu menu = new MainMenu(new MenuItem[] { new MenuItem("&File"), new MenuItem("&Add-ins") });
            new ExamplePlugin().Intialize(new Application(menu, new ToolBar(), new StatusBar()));
            MenuItem item = menu.MenuItems[1].MenuItems[0];
            Assert.Equal("C# Example", item.Text);

            StringWriter output = new StringWriter();
            // The old Console.Out is restored in finally, so a throwing click cannot leave later
            // tests writing into this StringWriter.
            TextWriter console = Console.Out;
            Console.SetOut(output);
            try { item.PerformClick(); }
            finally { Console.SetOut(console); }
            // Trim drops the line ending that WriteLine adds.
            Assert.Equal("OnShowOptions: C# Example was clicked", output.ToString().Trim());
        }
    }
}
