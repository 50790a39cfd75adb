/*
 * Gives static access to three resource sets embedded in the executing assembly (control
 * templates, general resources and page templates), chosen by RMType. Each ResourceManager is
 * created by its property on first use and reused afterwards. GetResourceManager maps the enum to
 * a property, and GetByteArray, GetString and GetStream each read one named entry through it.
 * GetAllResourceNames returns a hand-written list of file names rather than enumerating a resource
 * set.
 */
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Resources;
using System.Reflection;

namespace Telvilor.WebGenerator.Resources
{
    public class ResourceGetter
    {
        public enum RMType { ControlTemplates, Resources, Templates}

        #region Properties
        /// <summary>
        /// Get a control temlates recourse manager
        /// </summary>
        public static ResourceManager ControlTemplatesManager
        {
            // The manager is built on the first read and cached in the static field. Constructing
            // it does not check the base name; a name that matches no embedded resources only
            // fails with MissingManifestResourceException when an entry is read.
            get
            {
                if (_controlTemplatesManager == null)
                {
                    _controlTemplatesManager = new ResourceManager("Telvilor.WebGenerator.Resources.ControlTemplates",
                            System.Reflection.Assembly.GetExecutingAssembly());
                }
                return _controlTemplatesManager;
            }
        }

        /// <summary>
        /// Get a resource recourse manager
        /// </summary>
        public static ResourceManager ResourcesManager
        {
            get
            {
                if (_resourcesManager == null)
                {
                    _resourcesManager = new ResourceManager("Telvilor.WebGenerator.Resources.Resources",
                            System.Reflection.Assembly.GetExecutingAssembly());
                }
                return _resourcesManager;
            }
        }

        /// <summary>
        /// Get a templates recourse manager
        /// </summary>
        public static ResourceManager TemplatesManager
        {
            get
            {
                if (_templatesManager == null)
                {
                    _templatesManager = new ResourceManager("Telvilor.WebGenerator.Resources.Templates",
                            System.Reflection.Assembly.GetExecutingAssembly());
                }
                return _templatesManager;
            }
        }

        #endregion

        #region Vars

        private static ResourceManager _controlTemplatesManager;
        private static ResourceManager _resourcesManager;
        private static ResourceManager _templatesManager;

        #endregion

        #region Private methods

        /// <summary>
        /// Gets a recourse manager according by incoming type
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        private static ResourceManager GetResourceManager(RMType type)
        {
            // An RMType value outside the three named members yields null. The public getters then
            // return null instead of throwing.
            ResourceManager result = null;

            if (type == RMType.ControlTemplates)
            {
                result = ControlTemplatesManager;
            }
            else if (type == RMType.Resources)
            {
                result = ResourcesManager;
            }
            else if(type == RMType.Templates)
            {
                result = TemplatesManager;
            }
            return result;
        }

        #endregion

        #region Public  methods
        
        /// <summary>
        /// Gets a byte array according by incoming type and name
        /// </summary>
        /// <param name="type">Recourse type</param>
        /// <param name="name">Recourse name</param>
        /// <returns></returns>
        public static byte[] GetByteArray(RMType type, string name)
        {
            byte[] result = null;
            ResourceManager manager = GetResourceManager(type);

            if (manager != null)
            {
                // A missing name gives null, which casts without error. An entry stored as another
                // type throws InvalidCastException. For example, GetByteArray(RMType.Resources,
                // "sprites.gif") returns bytes only if that entry was embedded as a byte array.
                result = (byte[])manager.GetObject(name);
            }

            return result;
        }

        /// <summary>
        /// Gets a string according by incoming type and name
        /// </summary>
        /// <param name="type">Recourse type</param>
        /// <param name="name">Recourse name</param>
        /// <returns></returns>
        public static string GetString(RMType type, string name)
        {
            string result = null;
            ResourceManager manager = GetResourceManager(type);

            if (manager != null)
            {
                // ResourceManager.GetString uses the current UI culture. It returns null for an
                // unknown name and throws InvalidOperationException when the entry is not a
                // string.
                result = manager.GetString(name);
            }

            return result;
        }

        /// <summary>
        /// Gets a stream according by incoming type and name
        /// </summary>
        /// <param name="type">Recourse type</param>
        /// <param name="name">Recourse name</param>
        /// <returns></returns>
        public static Stream GetStream(RMType type, string name)
        {
            Stream result = null;
            ResourceManager manager = GetResourceManager(type);

            if (manager != null)
            {
                // ResourceManager.GetStream returns an UnmanagedMemoryStream for stream entries
                // and null for an unknown name. It throws InvalidOperationException for other
                // entry types. The returned stream belongs to the caller, who disposes it.
                result = manager.GetStream(name);
            }

            return result;
        }

        /// <summary>
        /// Gets a list of all resource names except control templates
        /// </summary>
        /// <returns></returns>
        public static List<string> GetAllResourceNames()
        {
            // A new list is built on every call, so a caller may change it freely. A resource file
            // not named here is never listed.
            List<string> list = new List<string>();
            list.Add("arrowUp.png");
            list.Add("arrowDown.png");
            list.Add("arr_d.gif");
            list.Add("arr_r.gif");
            list.Add("btn_corner.png");
            list.Add("default.css");
            list.Add("gray.png");
            list.Add("green.png");
            list.Add("handle.horizontal.png");
            list.Add("handle.vertical.png");
            list.Add("ie6.css");
            list.Add("ie7.css");
            list.Add("indicator_lamp.gif");
            list.Add("pwr_btn.gif");
            list.Add("red.png");
            list.Add("sprites.gif");
            list.Add("utils.js");
            list.Add("WebAccess.jar");
            list.Add("WebAccessPreview.jar");
            list.Add("addIcon.png");
            list.Add("delIcon.png");
            list.Add("crn.gif");
            return list;
        }

        #endregion
    }
}
