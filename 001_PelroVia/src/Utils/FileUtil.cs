using System.IO;
using System.Text;

namespace PelroVia.Utils
{
    /// <summary>
    /// Whole-file text helpers, UTF-8.
    /// </summary>
    public static class FileUtil
    {
        public static bool IsFileExist(string path)
        {
            return File.Exists(path);
        }

        public static void DeleteFile(string path)
        {
            File.Delete(path);
        }

        public static string Read2Momery(string path)
        {
            return File.ReadAllText(path, Encoding.UTF8);
        }

        /// <summary>
        /// Replaces the file with content; a null path (a cancelled dialog) writes nothing.
        /// </summary>
        public static void Write2NewFile(string content, string path)
        {
            if (path != null)
            {
                File.WriteAllText(path, content);
            }
        }

        /// <summary>
        /// A new empty file, replacing any old one.
        /// </summary>
        public static void NewFileRude(string path)
        {
            File.Create(path).Close();
        }
    }
}
