/*
 * Tests for the Telvilor web-site generator and its parts. Ini copies the template INI from the
 * TelvilorData folder beside the test assembly into a new temp folder. It fills in the %DATA% and
 * %OUT% placeholders and can swap one text to break or change a setting.
 * WebAccessGenerator.GenerateAndWrite reads that INI and writes the pages to out/, where Page
 * reads them back. Other tests use the INI parser, the control validators and the layout XML load
 * and save directly.
 */
using System;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Telvilor.Internal.Configuration;
using Telvilor.Internal.Configuration.Sections;
using Telvilor.Internal.RCConfiguration;
using Telvilor.Internal.RCConfiguration.Controls;
using Telvilor.WebGenerator;
using Xunit;

public class TelvilorTests
{
    /// <summary>
    /// CodeBase is a URI, so it is turned into a local path before the folder is taken.
    /// </summary>
    static readonly string Data = Path.Combine(Path.GetDirectoryName(new Uri(typeof(TelvilorTests).Assembly.CodeBase).LocalPath), "TelvilorData");

    // Writes the INI as 004 writes it (TelvilorData/TelvilorConf.ini), with one text swapped; the site goes to out/ beside it.
    static string Ini(string from = null, string to = null)
    {
        string dir = Path.Combine(Path.GetTempPath(), "telvilor_" + Path.GetRandomFileName());
        Directory.CreateDirectory(dir);
        // %DATA% points the INI at the layout and image files, and %OUT% at this test's own output
        // folder.
        string text = File.ReadAllText(Path.Combine(Data, "TelvilorConf.ini")).Replace("%DATA%", Data).Replace("%OUT%", Path.Combine(dir, "out"));
        string ini = Path.Combine(dir, "TelvilorConf.ini");
        // Replace swaps every occurrence of from. The callers choose texts that identify the
        // setting to change.
        File.WriteAllText(ini, from == null ? text : text.Replace(from, to));
        return ini;
    }

    static string Page(string ini, string name) => File.ReadAllText(Path.Combine(Path.GetDirectoryName(ini), "out", name));

    // Job: the whole site

    [Fact]
    public void GenerateAndWriteWritesTheWholeSite()
    {
        // The keypad (a slave) gets two images: each is copied under the name that its page shows.
        string keypad = Path.Combine(Path.GetTempPath(), "keypad_" + Path.GetRandomFileName() + ".xml"), image = "<Image filePath=\"" + Path.Combine(Data, "logo.png") + "\" Position=\"100,30\" Size=\"20,20\" />";
        File.WriteAllText(keypad, File.ReadAllText(Path.Combine(Data, "keypad.xml")).Replace("</Panel>", "<Images>" + image + image + "</Images></Panel>"));
        string ini = Ini(Path.Combine(Data, "keypad.xml"), keypad);
        var generator = new WebAccessGenerator();
        int percent = 0;
        // The handler keeps only the latest percentage, so the assert checks that the last event
        // reported 100.
        generator.FileWriteCompleteEventHandler += (p, name) => percent = p;
        GenerationResult result = generator.GenerateAndWrite(ini);
        Assert.True(result.isSuccessful(), result.Description);
        Assert.Equal(100, percent);
        foreach (string f in new[] { "index.htm", "login.htm", "appletFrame.htm", "macro.htm", "scheduler.htm", "schedulerMonth.htm",
                                     "device_Serial_1_2.htm", "device_IR_2_1.htm", "utils.js", "default.css", "sprites.gif", "WebAccess.jar", "logo.png" })
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(ini), "out", f)), f);
        Assert.False(File.Exists(Path.Combine(Path.GetDirectoryName(ini), "out", "WebAccessPreview.jar")));
        foreach (string f in new[] { "master.htm", "slave2.htm", "deviceList.htm", "settings.htm", "schedulerMonth.htm" })
            Assert.DoesNotMatch(new Regex("%[A-Z_0-9]+%|Strings_\\$|ERROR"), Page(ini, f));
        string master = Page(ini, "master.htm");
        Assert.Contains(">Video 1</a>", master);
        // From master.xml, the test expects button 3 of group 1, the LCD for id 1 and knob 1's
        // first LED.
        Assert.Contains("id=\"btn3grp1\"", master);
        Assert.Contains("getLcd('1')", master);
        Assert.Contains("id=\"knob1led0\"", master);
        Assert.Contains("getValue('02', 'ADIN', '1', 'text", Page(ini, "slave2.htm"));
        // The pattern takes every image02_N.png reference in the slave page, and Distinct leaves
        // one name per file.
        string[] images = Regex.Matches(Page(ini, "slave2.htm"), "src=\"(image02_\\d+\\.png)").Cast<Match>().Select(m => m.Groups[1].Value).Distinct().ToArray();
        Assert.Equal(2, images.Length);
        Assert.All(images, f => Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(ini), "out", f)), f));
        // The device pages are outside the placeholder check above: this line expects the literal
        // %BUTTON_EN% to remain in the rel attribute.
        Assert.Contains("sendCommand('Serial:1:2', 'RS232_12_Default_Cmd_1')\" rel=\"%BUTTON_EN%\">Power On<", Page(ini, "device_Serial_1_2.htm"));
        Assert.Contains("Acme Player 2.0", Page(ini, "deviceList.htm"));
        Assert.Contains("\"127.0.0.1\"", Page(ini, "ethernetConfig.js"));
    }

    [Fact]
    public void WithoutALogoTheHeaderShowsTheDefaultLogo()
    {
        // Renaming the LogoFileName key removes the logo setting, while the rest of the INI stays
        // the same.
        string ini = Ini("LogoFileName=", "NoLogo=");
        Assert.True(new WebAccessGenerator().GenerateAndWrite(ini).isSuccessful());
        // Without a logo, the header uses sprites.gif sized 1 by 1.
        Assert.Contains("<img src=\"sprites.gif\" width=\"1\" height=\"1\"", Page(ini, "login.htm"));
    }

    // Job: validation

    [Theory]
    [InlineData("[Master_Settings:1]", "[Other:1]", "Wrong or empty MasterSettings section")]
    [InlineData("[Web_Page_Settings]", "[Other]", "Wrong or empty WebPageSettings section")]
    [InlineData("\r\nPath=", "\r\nFolder=", "Wrong or empty WorkingDirectoryFolder section")]
    [InlineData("IP Address=127.0.0.1", "IP Address=127.0.0.300", "Wrong port or IP value")]
    [InlineData("Port=5000", "Port=70000", "Wrong port value")]
    [InlineData("ColorScheme=DEFAULT", "ColorScheme=PINK", "Wrong ColorScheme value")]
    [InlineData("/master.xml", "/missing.xml", "Wrong device layout file path")]
    [InlineData("/keypad.xml", "/logo.png", "Could not parse xml file")]
    public void ABadIniGivesTheValidationCodeAndText(string from, string to, string text)
    {
        GenerationResult result = new WebAccessGenerator().GenerateAndWrite(Ini(from, to));
        // Every validation failure shares one code, so the test tells them apart by the start of
        // the description.
        Assert.Equal(GenerationResult.INPUT_INI_FILE_VALIDATION_FAILED, result.ErrorCode);
        Assert.StartsWith(text, result.Description);
    }

    [Fact]
    public void AMissingIniGivesTheLoadCode()
    {
        // A missing file gets its own code, separate from validation.
        Assert.Equal(GenerationResult.CONFIGURATION_FILE_NOT_FOUND, new WebAccessGenerator().GenerateAndWrite(Path.Combine(Data, "none.ini")).ErrorCode);
    }

    // The parser's rules

    [Fact]
    public void LoadSplitsRowsIntoSectionsAndKeys()
    {
        var conf = new INIConfiguration();
        // A row before the first section is dropped. A key is split at its first '=' and trimmed,
        // giving "v=1". A row without '=' is kept as a key. The Master_Settings:7 section gets ID
        // "7" from the text after the colon.
        conf.Load("dropped=1\r\n[A]\r\nkey = v=1\r\nflag\r\nkey=second\r\n[Master_Settings:7]\r\nPort=1\r\n");
        Assert.Equal(new[] { "A", "Master_Settings:7" }, conf.Sections.Select(s => s.Name));
        // The duplicate "key=second" does not replace the first value.
        Assert.Equal("v=1", conf.Sections[0].KeyPairs["key"]);
        Assert.True(conf.Sections[0].KeyPairs.ContainsKey("flag"));
        Assert.Equal("7", conf.MasterSettings.ID);

        var unterminated = new INIConfiguration();
        // The last row is read even without a line break after it.
        unterminated.Load("[Master_Settings:7]\r\nPort=12");
        Assert.Equal("12", unterminated.Sections[0].KeyPairs["Port"]);
    }

    [Fact]
    public void PortSectionsJoinTheirUnit()
    {
        var conf = new INIConfiguration();
        Assert.True(conf.LoadFromFile(Ini()));
        // The port sections in the template INI are attached to their unit, so the port is found
        // through the configuration.
        Assert.Equal("Serial_1_2", conf.GetMainScreenPort().GetPortId());
        Assert.Equal("Acme Player 2.0", conf.SlaveSettings[0].GetAllConnectedDevices().Single().DriverName);
        Command play = conf.SlaveSettings[0].Ports[0].Commands[0];
        Assert.Equal(new[] { "Play", "Transport" }, new[] { play.UserName, play.Group });
        Assert.Equal("DI", conf.MasterSettings.ADIOMode(0));
        Assert.Equal("Video 1", conf.MasterSettings.ButtonLabels["1"]);
    }

    // The layout validator's rules

    [Theory]
    [InlineData("255, 8, 0", "ff0800")]
    [InlineData("256,0,0", null)]
    [InlineData("0,0", null)]
    public void ColoursAreRgbTriplesGivenAsHex(string rgb, string hex)
    {
        // Spaces around the parts are accepted, and each part becomes two lowercase hex digits:
        // 255, 8, 0 gives "ff0800". A part above 255, or fewer than three parts, gives null.
        Assert.Equal(hex, new Led().GetRGBColor(rgb));
    }

    [Fact]
    public void ControlsAreCheckedForColoursPositionsSizesAndFlags()
    {
        // Each control here breaks one field, and the description names that field first.
        Assert.StartsWith("Wrong EnabledColor value", new Led { Id = "1", EnabledColor = "0,300,0", DisabledColor = "0,0,0", Position = "1,1" }.Validate().Description);
        // Positions are comma-separated, so "1;1" is refused.
        Assert.StartsWith("Wrong Position value", new Label { Id = "1", Position = "1;1", Size = "10,10" }.Validate().Description);
        Assert.StartsWith("Wrong Size value", new Button { Id = "1", Position = "1,1", Size = "x,10" }.Validate().Description);
        Assert.StartsWith("Group id could not be set", new Button { Id = "1", Group = 1, Position = "1,1", Size = "1,1" }.Validate().Description);
        Assert.StartsWith("Wrong or absent PanelTitle value", new Panel { PanelType = "FrontPanel" }.Validate().Description);
        Assert.True(new Button { Id = "1", Position = "1,1", Size = "1,1" }.Validate().IsSuccessfull);
    }

    // Job: layout XML

    [Fact]
    public void LayoutXmlRoundTripsThroughSaveAndLoad()
    {
        // Adding a TextBox to the first panel before saving checks that a kind of control added in
        // code survives the round trip.
        DeviceXml dev = RCXmlConfiguration.Load(Path.Combine(Data, "master.xml"));
        dev.Panels.Controls[0].TextBoxes = new TextBoxes();
        dev.Panels.Controls[0].TextBoxes.Controls.Add(new TextBox { Id = "1", Function = "ADIN", PortNum = "1", Position = "1,2", Size = "3,4" });
        string file = Path.Combine(Path.GetTempPath(), "layout_" + Path.GetRandomFileName() + ".xml");
        Assert.True(RCXmlConfiguration.Save(file, dev));
        DeviceXml back = RCXmlConfiguration.Load(file);
        // Each control is reduced to its type name, id, position and size, so the two lists
        // compare order and geometry.
        Func<DeviceXml, string[]> kinds = d => d.GetAllControls().Select(c => c.GetTypeName() + c.Id + " " + c.GetLeft() + "," + c.GetTop() + " " + c.GetWidth() + "," + c.GetHeight()).ToArray();
        Assert.Equal(kinds(dev), kinds(back));
        // The leading letters of each entry are its type name. After the round trip, ten different
        // control types must be present.
        Assert.Equal(10, kinds(back).Select(k => Regex.Match(k, "^[A-Za-z]+").Value).Distinct().Count());
        Assert.Equal(new[] { "FC-7", "RS-232", "0,255,0", "1" }, new[] { back.Model, back.Ports.DevicePorts[0].Name, back.Panels.Controls[0].Leds.Controls[0].EnabledColor, back.Panels.Controls[0].Buttons.Controls[2].Group.ToString() });
        // A file that is not XML makes Load return null instead of throwing.
        Assert.Null(RCXmlConfiguration.Load(Path.Combine(Data, "logo.png")));
    }
}
