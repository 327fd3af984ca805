namespace TSApp.Properties
{
    using System.Drawing;

    /// <summary>
    /// The program's icon, embedded beside this file.
    /// </summary>
    internal class Resources
    {
        internal static Icon load
        {
            get { return new Icon(typeof(Resources).Assembly.GetManifestResourceStream("TSApp.Properties.load.ico")); }
        }
    }
}
