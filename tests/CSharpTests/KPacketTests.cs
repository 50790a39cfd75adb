/*
 * Tests for the kPacket command-line tool. Run calls the assembly's Main through reflection and
 * captures what it prints. Script writes an XML script into a fresh temp folder, naming two
 * models, a version, the output package and a file list. The resulting package is checked with
 * kPacketReader. packetCreator keeps the loaded script in static fields such as modelList and
 * outputFile, so tests that load scripts share that state. The assembly-wide setting in
 * KPacketReadTests keeps these tests from running in parallel.
 */
using System;
using System.IO;
using System.Linq;
using kPacket;
using kPacketRead;
using Xunit;

public class KPacketTests
{
    // Runs kPacket's Main with the given arguments and returns what it printed.
    static string Run(params string[] args)
    {
        var output = new StringWriter();
        var console = Console.Out;
        // Console is global. The finally block restores it even when Main throws, which reaches
        // the caller wrapped in TargetInvocationException.
        Console.SetOut(output);
        // The argument array is wrapped in object[] so that it is passed as Main's single string[]
        // parameter and not spread as separate arguments.
        try { typeof(packetCreator).Assembly.EntryPoint.Invoke(null, new object[] { args }); }
        finally { Console.SetOut(console); }
        return output.ToString();
    }

    static string NewDir()
    {
        // The trailing separator lets callers append file names directly.
        string dir = Path.Combine(Path.GetTempPath(), "kpt_" + Path.GetRandomFileName()) + Path.DirectorySeparatorChar;
        Directory.CreateDirectory(dir);
        return dir;
    }

    static string Script(string dir, params string[] files)
    {
        // Every File entry gets the full path from dir, so the package can be built regardless of
        // the current directory.
        File.WriteAllText(dir + "s.xml", "<Telvilor><Model name='VS-1'/><Model name='VS-2'/><Version name='2.5'></Version><OutputDir name='" + dir + "'/><OutputFile name='p.kpt'/><FileList>" +
            string.Concat(files.Select(f => "<File name='" + dir + f + "'/>")) + "</FileList></Telvilor>");
        return dir + "s.xml";
    }

    [Fact]
    public void HelpListsTheCommands()
    {
        Assert.Contains("kPacket ext (file.kpt)", Run("help"));
    }

    [Fact]
    public void TemplateWritesAScriptThatLoadsBack()
    {
        // "template" writes template_script.xml to the current directory, and loadScript reads it
        // back into the static fields checked below.
        Run("template");
        Assert.True(packetCreator.loadScript("template_script.xml"));
        Assert.Equal(new[] { "_MODEL_NAME_" }, packetCreator.modelList);
        Assert.Equal("_KPT_FILE_NAME_", packetCreator.outputFile);
        File.Delete("template_script.xml");
    }

    [Fact]
    public void ScriptMakesAPackageThatExtListsAndTheReaderOpens()
    {
        string dir = NewDir();
        File.WriteAllBytes(dir + "a.kfw", new byte[] { 1, 2, 3, 0xAB, 0x0D });
        File.WriteAllText(dir + "b.txt", "hello");
        Run(Script(dir, "a.kfw", "b.txt"));

        var reader = new kPacketReader(dir + "p.kpt", dir);
        Assert.Equal(new[] { "a.kfw", "b.txt" }, reader.files);
        Assert.Equal(new[] { "FIRMWARE", "TEXT" }, reader.types);
        // Sizes are stored as decimal strings of the byte counts: 5 bytes each.
        Assert.Equal(new[] { "5", "5" }, reader.sizes);
        // For a.kfw the CRC is taken from its last two bytes, 0xAB and 0x0D, giving "ab0d". Other
        // files get a KCRC computed over their contents starting from 0.
        Assert.Equal(new[] { "ab0d", new KCRC(0).ComputeChecksum(File.ReadAllBytes(dir + "b.txt")).ToString("x4") }, reader.crcs);
        // The reader's model string ends with a space after each name.
        Assert.Equal("VS-1 VS-2 ", reader.info_model);
        Assert.Equal("2.5", reader.info_version);
        // Opening the package has extracted b.txt into kpt_temp under dir.
        Assert.Equal("hello", File.ReadAllText(dir + "kpt_temp/b.txt"));

        string listed = Run("ext", dir + "p.kpt");
        // ext prints each entry in fixed-width columns: name, type, CRC and size.
        Assert.Contains("a.kfw                         FIRMWARE       ab0d      5", listed);
        // The ext run leaves kpt_temp in the current directory, and it is removed here so later
        // runs start clean.
        Directory.Delete("kpt_temp", true);
    }

    [Fact]
    public void MissingFileInAScriptMakesNoPackage()
    {
        string dir = NewDir();
        File.WriteAllText(dir + "b.txt", "hello");
        // A single missing file fails the whole script, so no package is written at all.
        Assert.Contains("The script file is not correct", Run(Script(dir, "b.txt", "gone.kfw")));
        Assert.False(File.Exists(dir + "p.kpt"));
    }

    [Fact]
    public void CrcOfAKfwIsItsLastTwoBytesAndAMissingFileHasNone()
    {
        string dir = NewDir();
        File.WriteAllBytes(dir + "x.KFW", new byte[] { 0x12, 0x34, 0xFE });
        long size = -1;
        // The extension is matched regardless of case. The last two bytes 0x34 and 0xFE give
        // "34fe", and size is set to 3 bytes.
        Assert.Equal("34fe", packetCreator.getFileCrc(dir + "x.KFW", ref size));
        Assert.Equal(3, size);
        // For a missing file the result is null and size is left as the earlier call set it.
        Assert.Null(packetCreator.getFileCrc(dir + "none.kfw", ref size));
        Assert.Equal(3, size);
    }

    [Fact]
    public void BadScriptDoesNotLoad()
    {
        string dir = NewDir();
        // This script has no Model element, and the next one is cut off mid-XML. Both must be
        // refused.
        File.WriteAllText(dir + "nomodel.xml", "<Telvilor><Version name='1'/><FileList><File name='a.kfw'/></FileList></Telvilor>");
        File.WriteAllText(dir + "broken.xml", "<Telvilor><Model name='A'>");
        Assert.False(packetCreator.loadScript(dir + "nomodel.xml"));
        Assert.False(packetCreator.loadScript(dir + "broken.xml"));
        // When the script does not load, Main prints the argument error and not the package error.
        Assert.Contains("Argument error or script file not found.", Run(dir + "nomodel.xml"));
    }

    [Fact]
    public void ModelListKeepsOnlyNamesWithoutSpaces()
    {
        var models = new ModelList();
        models.addModel("VS-1");
        models.addModel("two words");
        models.addModel("");
        models.addModel("VS-2");
        // Names containing a space and empty names are dropped. The rest are joined with single
        // spaces and no trailing space.
        Assert.Equal("VS-1 VS-2", models.getModelListString());
    }
}
