/*
 * Extension lookups for LINQ to XML children that accept a null container and treat a null or
 * empty namespace as an unqualified name.
 */
using System.Xml.Linq;

namespace WelsaLio.Device.AudioProcessors {
    static class XmlHelpers
    {
        /// <summary>
        /// Returns the first matching child element, or null when the container is null or no child
        /// matches.
        /// </summary>
        public static XElement FindElement(this XContainer container, string name, string namespaceName)
        {
            XElement result = null;

            if (container != null)
            {
                if (string.IsNullOrEmpty(namespaceName))
                {
                    result = container.Element(name);
                }
                else
                {
                    result = container.Element(System.Xml.Linq.XName.Get(name, namespaceName));
                }
            }

            return result;
        }

        /// <summary>
        /// Unlike Elements itself, a null container gives null instead of an empty sequence, so
        /// callers must check before enumerating. Otherwise the result is the lazy sequence from
        /// Elements.
        /// </summary>
        public static System.Collections.Generic.IEnumerable<XElement> FindElements(this XContainer container, string name, string namespaceName)
        {
            System.Collections.Generic.IEnumerable<XElement> result = null;

            if (container != null)
            {
                if(string.IsNullOrEmpty(namespaceName))
                {
                    result = container.Elements(name);
                }
                else
                {
                    result = container.Elements(System.Xml.Linq.XName.Get(name, namespaceName));
                }
            }

            return result;
        }
    }
}
