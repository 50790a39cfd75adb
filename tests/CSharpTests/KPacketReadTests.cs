/*
 * Tests for kPacketRead. A password-protected zip is built with DotNetZip and opened with
 * kPacketReader, which exposes its info.xml as parallel arrays of names, types and CRCs, plus
 * version, packet size and format flags. The reader extracts the entries into a kpt_temp folder
 * under the given directory, and deleteFiles removes that folder. The static getFileType is
 * checked on its own. KCRC is checked both whole and in chunks.
 */
using System.IO;
using System.Text;
using Ionic.Zip;
using kPacketRead;
using Xunit;

// The GUI tests look for the dialogs they open among all open forms, so test classes run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class KPacketReadTests
{
    [Fact]
    public void ReaderListsEntriesTypesAndCrcsOfAPackage()
    {
        // The path ends with a separator because the reader and the asserts build paths by plain
        // concatenation.
        string dir = Path.Combine(Path.GetTempPath(), "kpr_" + Path.GetRandomFileName()) + Path.DirectorySeparatorChar;
        Directory.CreateDirectory(dir);
        string kpt = dir + "p.kpt";
        using (var zip = new ZipFile())
        {
            zip.Password = "123";
            zip.AddEntry("info.xml", "<Packet><Model name=\"SV-551\"/><Model name=\"RC-63\"/><Version name=\"1.2\"></Version>" +
                "<File name=\"a.kfw\" type=\"FIRMWARE\" crc=\"ABCD\" size=\"4\"><FileParam EraseStartBlock=\"1\" EraseNumberOfBlocks=\"2\" EraseMemoryDeviceNumber=\"0\"/></File>" +
                "<File name=\"b.xml\" type=\"XML\" crc=\"1234\" size=\"7\"/><PacketSize name=\"256\"></PacketSize><FSFormat name=\"yes\"/></Packet>");
            zip.AddEntry("a.kfw", Encoding.ASCII.GetBytes("abcd"));
            zip.Save(kpt);
        }
        var r = new kPacketReader(kpt, dir);
        Assert.Equal(new[] { "a.kfw", "b.xml" }, r.files);
        Assert.Equal(new[] { "FIRMWARE", "XML" }, r.types);
        Assert.Equal(new[] { "ABCD", "1234" }, r.crcs);
        Assert.Equal("1.2", r.info_version);
        Assert.Equal("256", r.packet_size);
        Assert.True(r.fsformat);
        // The test expects matching to ignore case and treat '_' as '-'. "RC-6" shows that a
        // prefix does not match, and an empty name never matches.
        Assert.True(r.checkModel("rc_63"));
        Assert.False(r.checkModel("RC-6"));
        Assert.False(r.checkModel(""));
        // The first File element's FileParam carries erase settings, and the test expects them to
        // apply to an .mfs file.
        Assert.True(r.PacketFileParamList[0].IsApplyEraseToFile("a.mfs"));
        // The constructor has already extracted a.kfw into kpt_temp.
        Assert.True(File.Exists(dir + "kpt_temp/a.kfw"));
        r.deleteFiles();
        Assert.False(Directory.Exists(dir + "kpt_temp"));

        // A package without info.xml is refused, not read as an empty one.
        using (var zip = new ZipFile())
        {
            zip.Password = "123";
            zip.AddEntry("a.kfw", Encoding.ASCII.GetBytes("abcd"));
            zip.Save(kpt);
        }
        // Any exception is accepted; the test only requires that construction fails.
        Assert.ThrowsAny<System.Exception>(() => new kPacketReader(kpt, dir));
    }

    [Fact]
    public void FileTypeFollowsTheExtension()
    {
        Assert.Equal("FIRMWARE", kPacketReader.getFileType("x.KFW"));
        Assert.Equal("MEMFILE_S", kPacketReader.getFileType("x.mfs"));
        Assert.Equal("FPGA", kPacketReader.getFileType("x.rbf"));
        Assert.Equal("UNKNOWN", kPacketReader.getFileType("readme"));
    }

    [Fact]
    public void CrcOfKnownInputAndChunkedFileCrcAgree()
    {
        var crc = new KCRC(0xFFFF);
        byte[] data = Encoding.ASCII.GetBytes("123456789");
        Assert.Equal(0x29B1, crc.ComputeChecksum(data));
        // ComputeFileChecksum keeps its running value between calls, so "1234" followed by "56789"
        // ends with the same value as "123456789" in one call.
        crc.ComputeFileChecksum(Encoding.ASCII.GetBytes("1234"));
        Assert.Equal(0x29B1, crc.ComputeFileChecksum(Encoding.ASCII.GetBytes("56789")));
        // initCrc resets that running value. Without it, this call would continue from the
        // previous state.
        crc.initCrc();
        Assert.Equal(0x29B1, crc.ComputeFileChecksum(data));
    }
}
