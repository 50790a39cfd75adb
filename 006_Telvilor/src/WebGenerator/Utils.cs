/*
 * Static helpers for the generator. The write helpers save text or bytes to a file and report
 * failure as false instead of throwing. The name helpers split Windows-style paths and file names
 * by searching for the last backslash or dot.
 */
using System;
using System.IO;

namespace Telvilor.WebGenerator
{
    public class Utils
    {
        public static bool WriteTextFile(String page, String fileName)
        {
            bool result = true;
            TextWriter file = null;
            try
            {
                // StreamWriter on a path overwrites any existing file; the finally block closes it
                // whether or not the write succeeded.
                file = new StreamWriter(fileName);
                file.Write(page);
            }
            catch
            {
                result = false;
            }
            finally
            {
                if (file != null)
                    file.Close();
            }
            return result;
        }

        public static bool WriteBinaryFile(byte[] b_arr, String fileName)
        {
            bool result = true;
            BinaryWriter file = null;
            try
            {
                // FileMode.Create replaces an existing file.
                file = new BinaryWriter(File.Open(fileName, FileMode.Create));
                file.Write(b_arr, 0, b_arr.Length);
            }
            catch
            {
                result = false;
            }
            finally
            {
                if (file != null)
                    file.Close();
            }
            return result;
        }

        public static String GetPathWithSlash(String path)
        {
            // Adds a trailing backslash unless one is present, e.g. "C:\out" gives "C:\out\"; null
            // and one-character paths come back unchanged.
            if ((path != null) && (path.Length > 1))
            {
                if (path.Substring(path.Length - 1, 1) != "\\")
                    path += "\\";
            }
            return path;
        }

        public static String GetShortFileName(String fileName)
        {
            String result = fileName;
            // With no backslash, LastIndexOf gives -1, the increment makes it 0, and the whole
            // name is returned.
            int index = result.LastIndexOf("\\");
            index++;
            result = result.Substring(index, result.Length - index);
            return result;
        }

        public static String GetFileNameWithoutExtension(String fileName)
        {
            String result = fileName;
            // "a.b.htm" gives "a.b"; a name without a dot gives index -1, which makes Substring
            // throw.
            int index = result.LastIndexOf(".");
            result = result.Substring(0, index);
            return result;
        }

        public static String GetExtension(String fileName)
        {
            String result = fileName;
            // Only the text after the last dot, so "logo.png" gives "png"; with no dot the whole
            // name comes back.
            int index = result.LastIndexOf(".");
            result = result.Substring(index + 1, result.Length - index - 1);
            return result;
        }


        /// <summary>
        /// Any non-null value that is not a string counts as present; a string counts as empty when
        /// nothing but spaces remains, e.g. "  ".
        /// </summary>
        public static bool IsNullOrEmpty(Object value)
        {
            bool result = true;
            if (value != null)
            {
                result = false;
                if (value.GetType() == typeof(String))
                {
                    String svalue = (String)value;
                    svalue = svalue.Replace(" ", "");
                    if (svalue.Length > 0)
                        result = false;
                    else
                        result = true;
                }
            }
            return result;
        }
    }
}
