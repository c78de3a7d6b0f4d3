/*
 * Builds a five-entry Hashtable, writes it through a DictionarySerializer wrapper to ht.xml, then
 * reads the file back with the same serializer and prints the restored count.
 */
using System.Collections;
using System.Xml.Serialization;
using System.IO;
using WelreRel.Xml.Serialization;
class Examples
{
  static void Main(string[] args)
  {
    Hashtable ht = new Hashtable();
    ht.Add(1, "Alice");
    ht.Add(2, "Bella");
    ht.Add(3, "Carla");
    ht.Add(4, "Daniel");
    ht.Add(5, "Edgar");

    FileStream fs = new FileStream("ht.xml", FileMode.Create);
    DictionarySerializer ds = new DictionarySerializer(ht);
    // XmlSerializer cannot handle IDictionary types such as Hashtable directly, so it targets the
    // wrapper type.
    XmlSerializer s = new XmlSerializer(typeof(DictionarySerializer));
    s.Serialize(fs, ds);
    // Closing flushes the XML and releases the file before it is reopened.
    fs.Close();

    fs = new FileStream("ht.xml", FileMode.Open);
    ds = (DictionarySerializer) s.Deserialize(fs);
    fs.Close();
    System.Console.WriteLine("Deserialized " + ds.dictionary.Count + " items");
  }
}
