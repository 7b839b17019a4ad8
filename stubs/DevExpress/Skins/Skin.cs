using System.Collections.Generic;

namespace DevExpress.Skins
{
    // A named set of skin elements; an element not yet asked for is created with the window colors.
    public class Skin
    {
        readonly Dictionary<string, SkinElement> elements = new Dictionary<string, SkinElement>();
        public Skin(string name) { Name = name; }
        public string Name { get; private set; }
        public SkinElement this[string elementName]
        {
            get
            {
                SkinElement e;
                if (!elements.TryGetValue(elementName, out e)) elements[elementName] = e = new SkinElement(elementName);
                return e;
            }
        }
    }
}
