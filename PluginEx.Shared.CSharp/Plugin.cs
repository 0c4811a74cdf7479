using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
namespace PluginEx.Shared
{
    /// <summary>
    /// Base for add-ins: subclasses supply a name and the four event hooks; Intialize wires the
    /// name into the host's add-in menu.
    /// </summary>
    public abstract class Plugin
    {
        //provides all the infrastructure you need for a plugin
        protected Application Parent;
        private string _Name;
        private MenuItem myMenu;
        //expose these abstract hooks.  If you inherit from Plugin,
        //you MUST implement these functions, whether or not you use
        //the contents of the functions
        protected abstract void OnLoad(object sender, ModeEventArgs e);
        protected abstract void OnUnload(object sender, ModeEventArgs e);
        protected abstract void OnTextChange(object sender, EventArgs e);
        protected abstract void OnShowOptions(object sender, EventArgs e);

        //this function must be called when the plugin is loaded so
        //it can become part of the application in the proper way
        public void Intialize(Application app)
        {
            Parent = app;
            // Uses _Name from the constructor, so a null or empty name gives a menu entry with no
            // text; clicking it calls OnShowOptions.
            myMenu = new MenuItem(_Name, new EventHandler(this.OnShowOptions));
            Parent.MainMenu.MenuItems[Application.PluginMenuIndex].MenuItems.Add(myMenu);
        }
        //Do not allow an instance of Plugin to be created unless
        //we have the name for the main menu
        public Plugin(string name) { _Name = name; }
        /// <summary>
        /// Mode is settable, so a handler can still change it after construction.
        /// </summary>
        public class ModeEventArgs : EventArgs
        {
            //allows the plugin to determine what caused the release or reacquire
            public enum Modes { UserAction, ApplicationAction };
            private Modes _Mode;
            public Modes Mode { get { return _Mode; } set { _Mode = value; } }
            public ModeEventArgs(Modes mode) { _Mode = mode; }

        }
    }
    public class Application
    {
        System.Windows.Forms.MainMenu _mainmenu;
        System.Windows.Forms.ToolBar _toolbar;
        System.Windows.Forms.StatusBar _statusbar;

        /// <summary>
        /// The add-in submenu is the second top-level item of the host's main menu, so the host
        /// must have at least two items there or Intialize throws.
        /// </summary>
        public const int PluginMenuIndex = 1;

        public MainMenu MainMenu { get { return _mainmenu; } }
        public ToolBar ToolBar { get { return _toolbar; } }
        public System.Windows.Forms.StatusBar StatusBar { get { return _statusbar; } }

        public Application(MainMenu mnu, ToolBar tb, StatusBar sb)
        {
            _mainmenu = mnu;
            _toolbar = tb;
            _statusbar = sb;
        }
    }
}
