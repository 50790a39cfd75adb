/*
 * Holds one named configuration section, with its key-value pairs in an untyped, case-sensitive
 * Hashtable.
 */
using System;
using System.Collections;

namespace Telvilor.Internal.Configuration
{
    public class Section
    {
        #region Properties

        public String Name;
        public Hashtable KeyPairs = new Hashtable();

        #endregion
    }
}
