/*
 * Reads and writes one attribute of an element below a named node in an XML settings file. Each
 * call loads the whole file from path, and write saves it back at once, so every write rewrites
 * the file.
 */
using System.IO;
using System.Xml;

namespace FenreRex.Config
{
    /// <summary>
    /// 读写设置文件 XMLConfig\*.xml：&lt;根&gt;&lt;节点&gt;&lt;元素 属性="值"/&gt;&lt;/节点&gt;&lt;/根&gt;。
    /// </summary>
    public class XmlControl
    {
        readonly string path;

        public XmlControl(string path)
        {
            this.path = path;
        }

        /// <summary>节点下元素的属性值；没有时为空串。</summary>
        public string read(string node, string element, string attribute)
        {
            var doc = new XmlDocument();
            using (Stream s = File.OpenRead(path)) doc.Load(s);
            // The node is searched among the root and all its descendants, then the element is
            // taken as its direct child; no match gives "". The node and element names go into the
            // XPath as given.
            var e = doc.DocumentElement.SelectSingleNode("descendant-or-self::" + node + "/" + element) as XmlElement;
            return e == null ? "" : e.GetAttribute(attribute);
        }

        /// <summary>写入节点下元素的属性值，没有的节点和元素会建立。</summary>
        public void write(string node, string element, string attribute, string value)
        {
            var doc = new XmlDocument();
            using (Stream s = File.OpenRead(path)) doc.Load(s);
            // A missing node is appended directly under the root, and a missing element under the
            // node, before the attribute is set.
            XmlNode n = doc.DocumentElement.SelectSingleNode("descendant-or-self::" + node) ?? doc.DocumentElement.AppendChild(doc.CreateElement(node));
            var e = n.SelectSingleNode(element) as XmlElement ?? (XmlElement)n.AppendChild(doc.CreateElement(element));
            e.SetAttribute(attribute, value);
            using (Stream s = File.Create(path)) doc.Save(s);
        }
    }
}
