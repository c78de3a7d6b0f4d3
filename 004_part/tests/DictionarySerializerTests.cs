/*
 * Runs the examples program in the DictionarySerializer assembly, which must print that it
 * deserialized 5 items and leave ht.xml in its working folder. The test then reads that file back
 * to check that the keys stay ints and the values stay strings. A second test round-trips an empty
 * Hashtable.
 */
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.Xml.Serialization;
using WelreRel.Xml.Serialization;
using Xunit;

public class DictionarySerializerTests
{
  static DictionarySerializer Read(string path)
  {
    using (FileStream fs = new FileStream(path, FileMode.Open))
      return (DictionarySerializer) new XmlSerializer(typeof(DictionarySerializer)).Deserialize(fs);
  }

  [Fact]
  public void ExamplesWritesHtXmlAndReadsBackFiveEntriesWithTheirTypes()
  {
    string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    Directory.CreateDirectory(dir);
    // The assembly runs under mono with a fresh temp folder as its working directory, so ht.xml is
    // written there.
    ProcessStartInfo start = new ProcessStartInfo("mono", "\"" + typeof(DictionarySerializer).Assembly.Location + "\"");
    start.WorkingDirectory = dir;
    start.UseShellExecute = false;
    start.RedirectStandardOutput = true;
    Process examples = Process.Start(start);
    string output = examples.StandardOutput.ReadToEnd();
    examples.WaitForExit();

    Assert.Equal("Deserialized 5 items", output.Trim());
    IDictionary read = Read(Path.Combine(dir, "ht.xml")).dictionary;
    Assert.Equal(5, read.Count);
    Assert.Equal("Alice", read[1]);
    Assert.Equal("Edgar", read[5]);
    foreach (DictionaryEntry entry in read)
    {
      Assert.IsType<int>(entry.Key);
      Assert.IsType<string>(entry.Value);
    }
  }

  [Fact]
  public void AnEmptyDictionaryReadsBackEmpty()
  {
    string path = Path.GetTempFileName();
    using (FileStream fs = new FileStream(path, FileMode.Create))
      new XmlSerializer(typeof(DictionarySerializer)).Serialize(fs, new DictionarySerializer(new Hashtable()));

    // A wrapper with no item entries must give an empty dictionary, not an error.
    Assert.Empty(Read(path).dictionary);
  }
}
