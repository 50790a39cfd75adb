using System;
using System.Text.RegularExpressions;

using Telvilor.Internal.Configuration.Sections;

namespace Telvilor.Internal.Configuration.Sections
{
    /// <summary>
    /// Contains methods and properties for access to Command
    /// </summary>
    public class Command
    {
        public const string GENERAL_GROUP_NAME = "Strings_$OtherCommands$_";//#0270

        private string _name;
        private string _userName;
        private string _group;

        /// <summary>
        /// Technical name
        /// </summary>
        public String Name
        {
            get { return _name; }
        }

        /// <summary>
        /// The name user could see at the controller
        /// </summary>
        public String UserName
        {
            get { return _userName; }
        }

        /// <summary>
        /// Group name for commands
        /// </summary>
        public String Group
        {
            get { return _group; }
        }

        /// <summary>
        /// Creates an instance by parameters
        /// </summary>
        /// <param name="name"></param>
        /// <param name="description"></param>
        public Command(String name, String description)
        {
            // A null description makes Split throw, so callers must always pass text.
            _name = name;
            _group = GENERAL_GROUP_NAME;//#0270
            _userName = description;
            //#0270
            string[] vals = description.Split(',');
            if(vals != null && vals.Length == 2)
            {
                _userName = vals[0];
                _group = vals[1];
                if(_group != null)
                {
                    // All spaces are removed from the group name, including those inside the name,
                    // not just at the ends.
                    _group = _group.Replace(" ", "");
                }
            }
        }


        /// <summary>
        /// Compares by the UserName attribute
        /// </summary>
        /// <param name="cmd1"></param>
        /// <param name="cmd2"></param>
        /// <returns></returns>
        public static int CompareByUserNames(Command cmd1, Command cmd2)
        {
            // Nulls sort first. Two null commands are equal, and a null command comes before any
            // non-null command.
            if (cmd1 == null)
            {
                if (cmd2 == null)
                {
                    return 0;
                }
                else
                {
                    return -1;
                }
            }
            if (cmd2 == null)
            {
                return 1;
            }

            String name1 = cmd1.UserName;
            String name2 = cmd2.UserName;

            // Uses culture-sensitive CompareTo. A null user name sorts before a non-null one, but
            // two null user names compare as -1 in both directions, so the comparison is not
            // symmetric for that case.
            if (name1 != null && name2 != null)
            {
                return name1.CompareTo(name2);
            }
            else
            {
                if (name1 == null)
                {
                    return -1;
                }
                else
                {
                    return 1;
                }
            }
        }

    }
}
