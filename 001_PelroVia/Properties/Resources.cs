namespace PelroVia.Properties
{
    using System.Drawing;

    /// <summary>
    /// The library's icons, embedded beside this file.
    /// </summary>
    internal class Resources
    {
        internal static Icon about
        {
            get { return LoadIcon("about"); }
        }

        internal static Icon language
        {
            get { return LoadIcon("language"); }
        }

        private static Icon LoadIcon(string name)
        {
            return new Icon(typeof(Resources).Assembly.GetManifestResourceStream("PelroVia.Properties." + name + ".ico"));
        }
    }
}
