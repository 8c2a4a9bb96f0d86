/*
 * Round-trip tests for BinarySerialization, each working in its own temporary folder that the
 * constructor creates and Dispose deletes along with its contents. They check that all five text
 * fields and a bitmap survive, that a missing picture stays null, that a file holding another
 * serialized type raises SerializationException, and that a nonexistent path raises
 * FileNotFoundException.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using ViRA_Serializer;
using Xunit;

public class BinarySerializationTests : IDisposable
{
    /// <summary>
    /// xUnit builds a new instance for each test, so the GUID in the name gives every test a fresh
    /// folder that cannot clash with another test or run.
    /// </summary>
    private readonly string dir = Path.Combine(Path.GetTempPath(), "ViRASerializerTests-" + Guid.NewGuid().ToString("N"));

    public BinarySerializationTests() { Directory.CreateDirectory(dir); }

    public void Dispose() { Directory.Delete(dir, true); }

    private string FilePath(string name) { return Path.Combine(dir, name); }

    [Fact]
    public void RoundTripKeepsAllFieldsAndThePicture()
    {
        var picture = new Bitmap(5, 3);
        picture.SetPixel(4, 2, Color.Red);
        string file = FilePath("mitBild.bin");
        BinarySerialization.SerializeObject(new causeInfo("Unwucht", "Rotorkopf", "1/rev radial", "ungleiche Blätter", "auswuchten", picture), file);

        causeInfo back = BinarySerialization.DeserializeObject(file);

        Assert.Equal(new[] { "Unwucht", "Rotorkopf", "1/rev radial", "ungleiche Blätter", "auswuchten" },
                     new[] { back.Beschreibung, back.Typ, back.Details, back.Ursache, back.Abhilfe });
        Assert.Equal(new Size(5, 3), back.Bild.Size);
        // The colors are compared as ARGB values because a pixel read back is not a named color
        // and would not equal Color.Red directly. The pixel (4,2) is the bottom-right corner of
        // the 5x3 image.
        Assert.Equal(Color.Red.ToArgb(), back.Bild.GetPixel(4, 2).ToArgb());
    }

    [Fact]
    public void RoundTripWithoutPictureKeepsBildNull()
    {
        string file = FilePath("ohneBild.bin");
        BinarySerialization.SerializeObject(new causeInfo("Spur", "Heckrotor", "d", "u", "a", null), file);

        causeInfo back = BinarySerialization.DeserializeObject(file);

        Assert.Equal("Spur", back.Beschreibung);
        Assert.Equal("Heckrotor", back.Typ);
        Assert.Null(back.Bild);
    }

    [Fact]
    public void FileHoldingAnotherTypeIsRefused()
    {
        string file = FilePath("fremd.bin");
        using (var stream = File.Create(file))
        {
            // BinaryFormatter is used directly, so the file holds well-formed serialized data that
            // is simply not a causeInfo.
            new BinaryFormatter().Serialize(stream, new List<string> { "a", "b" });
        }

        Assert.Throws<SerializationException>(() => BinarySerialization.DeserializeObject(file));
    }

    [Fact]
    public void MissingFileThrows()
    {
        Assert.Throws<FileNotFoundException>(() => BinarySerialization.DeserializeObject(FilePath("fehlt.bin")));
    }
}
