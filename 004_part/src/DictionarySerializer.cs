/*
 * Wraps an IDictionary so that XmlSerializer can write and read it: each entry becomes an item
 * element holding its key and its value, each written by an XmlSerializer of object, which keeps
 * the entry's type in xsi:type (an int key stays an int, a string value stays a string).
 */
using System.Collections;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace WelreRel.Xml.Serialization
{
  public class DictionarySerializer : IXmlSerializable
  {
    public IDictionary dictionary;

    // XmlSerializer needs a parameterless constructor to create the instance it reads into.
    public DictionarySerializer()
    {
      dictionary = new Hashtable();
    }

    public DictionarySerializer(IDictionary dictionary)
    {
      this.dictionary = dictionary;
    }

    public XmlSchema GetSchema()
    {
      return null;
    }

    public void WriteXml(XmlWriter writer)
    {
      XmlSerializer entrySerializer = new XmlSerializer(typeof(object));
      foreach (DictionaryEntry entry in dictionary)
      {
        writer.WriteStartElement("item");
        entrySerializer.Serialize(writer, entry.Key);
        entrySerializer.Serialize(writer, entry.Value);
        writer.WriteEndElement();
      }
    }

    public void ReadXml(XmlReader reader)
    {
      XmlSerializer entrySerializer = new XmlSerializer(typeof(object));
      bool isEmpty = reader.IsEmptyElement;
      reader.ReadStartElement();
      if (isEmpty)
        return;
      while (reader.MoveToContent() == XmlNodeType.Element)
      {
        reader.ReadStartElement("item");
        object key = entrySerializer.Deserialize(reader);
        object value = entrySerializer.Deserialize(reader);
        dictionary.Add(key, value);
        reader.ReadEndElement();
      }
      reader.ReadEndElement();
    }
  }
}
