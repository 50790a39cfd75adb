/*
 * Collects the keys of any configuration section whose name contains "Macros" as macro entries.
 * GetName and GetUserName split one entry of the form "name,user name" into its two parts for the
 * macros page.
 */
using System;
using System.Collections.Generic;

namespace Telvilor.Internal.Configuration.Sections
{
    public class Macros
    {
        private List<String> _names;

        public List<String> Names { get { return _names; } }

        public Macros(Section section)
        {
            _names = new List<String>();

            // Null, an unnamed section or any other section leaves the list empty instead of
            // failing.
            if (section != null && section.Name != null && section.Name.Length > 0 && section.Name.Contains("Macros"))
            {
                foreach (String name in section.KeyPairs.Keys)
                {
                    _names.Add(name);
                }

            }
        }

        public static String GetName(String macro)
        {
            String result = macro;
            if (macro != null)
            {
                String[] parts = macro.Split(new String[] { "," }, StringSplitOptions.None);
                // Only an entry with exactly one comma is split, e.g. "Mac 1,Lights On" gives
                // "Mac1" with its spaces removed; null or any other entry comes back unchanged.
                if (parts != null && parts.Length == 2)
                {
                    result = parts[0];
                    result = result.Replace(" ", "");
                }
            }
            return result;
        }

        public static String GetUserName(String macro)
        {
            String result = macro;
            if (macro != null)
            {
                String[] parts = macro.Split(new String[] { "," }, StringSplitOptions.None);
                // Unlike GetName, the user part keeps its spaces: "Mac 1,Lights On" gives "Lights
                // On".
                if (parts != null && parts.Length == 2)
                {
                    result = parts[1];
                }
            }
            return result;
        }
    }
}
