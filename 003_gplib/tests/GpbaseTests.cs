/*
 * Tests the static gpbase helpers: encoding detection from bytes and from a file, quote doubling
 * for SQL and CSV text, log appending, and how start_program derives paths and arguments. The log
 * test sets the static cur_path and prog_name before logging, because the log file location
 * depends on them. start_program runs in a fresh AppDomain, so the statics it sets stay out of
 * this domain and come back through the domain's data slots.
 */
using System;
using System.IO;
using System.Text;
using gplib;
using Xunit;

public class GpbaseTests
{
    [Theory]
    [InlineData(new byte[] { 0x41, 0x00, 0x42, 0x00 }, 1200)]                    // UTF-16LE
    [InlineData(new byte[] { 0x1B, 0x24, 0x42, 0x24, 0x22, 0x1B, 0x28, 0x42 }, 50220)] // ISO-2022-JP
    [InlineData(new byte[] { 0x82, 0xA0, 0x82, 0xA2, 0x82, 0xA4 }, 932)]         // Shift_JIS あいう
    [InlineData(new byte[] { 0xA4, 0xA2, 0xA4, 0xA4, 0xA4, 0xA6 }, 51932)]       // EUC-JP あいう
    [InlineData(new byte[] { 0xE3, 0x81, 0x82 }, 65001)]                         // UTF-8 あ
    [InlineData(new byte[] { 0x41, 0x42, 0x0D, 0x0A }, 20127)]                   // ASCII
    public void GetCode_tells_the_encoding_of_the_bytes(byte[] bytes, int codepage)
    {
        // Only the code page of the returned Encoding is compared, so a null result throws here
        // instead of failing the assertion.
        Assert.Equal(codepage, gpbase.GetCode(bytes).CodePage);
    }

    [Fact]
    public void GetCode_gives_null_when_it_cannot_decide()
    {
        Assert.Null(gpbase.GetCode(new byte[] { 0x00, 0x80 }));       // control bytes, no UTF-16 pair
        Assert.Null(gpbase.GetCode(new byte[] { 0x80, 0x41 }));       // 8-bit, but no scheme scores
    }

    [Fact]
    public void Get_textfile_encoding_reads_the_file()
    {
        string file = Path.GetTempFileName();
        // Encoding.UTF8.GetBytes writes no byte-order mark, so the file's encoding must be found
        // from its contents alone.
        File.WriteAllBytes(file, Encoding.UTF8.GetBytes("テスト"));
        Assert.Equal(Encoding.UTF8, gpbase.get_textfile_encoding(file));
        File.Delete(file);
    }

    [Fact]
    public void Cnvsqltext_doubles_single_quotes_and_cnvcsvtext_double_quotes()
    {
        // The SQL form doubles single quotes only, leaves double quotes as they are, and turns
        // null into an empty string.
        Assert.Equal("it''s \"x\"", gpbase.cnvsqltext("it's \"x\""));
        Assert.Equal("", gpbase.cnvsqltext(null));
        // The CSV form does the reverse: double quotes are doubled and single quotes are kept.
        Assert.Equal("a\"\"b 'c'", gpbase.cnvcsvtext("a\"b 'c'"));
        Assert.Equal("", gpbase.cnvcsvtext(""));
    }

    [Fact]
    public void Operate_log_and_error_log_append_to_the_program_log()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        // These statics place the log at dir/logtest.log, and they stay set for any later test in
        // this domain.
        gpbase.cur_path = dir;
        gpbase.prog_name = "logtest";
        gpbase.operate_log("first");
        gpbase.error_log("second");
        // Each call appends one line in call order, ending with its tag and then the message.
        string[] lines = File.ReadAllLines(Path.Combine(dir, "logtest.log"));
        Assert.Equal(2, lines.Length);
        Assert.EndsWith(";OPE:first", lines[0]);
        Assert.EndsWith(";ERR:second", lines[1]);
        Directory.Delete(dir, true);
    }

    // start_program reads the domain's friendly name and the process command line, so each case
    // runs in a new AppDomain named after a part of this process's command line.
    [Fact]
    public void Start_program_takes_the_arguments_after_the_program_name()
    {
        string commandLine = Environment.CommandLine;
        string exe = Path.GetFileName(Environment.GetCommandLineArgs()[0]);
        // The expected cmd_line is whatever follows the first occurrence of the exe file name in
        // the raw command line, trimmed.
        string rest = commandLine.Substring(commandLine.IndexOf(exe) + exe.Length).Trim();

        // The trailing slash lets the expected paths be built by plain concatenation under a fresh
        // root.
        string root = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) + "/";

        // Started in root/prgsrc/bin/Debug, the program folder is expected to resolve to
        // root/prgbin, with the manual beside it.
        string[] withArgs = StartIn(exe, root + "prgsrc/bin/Debug");
        Assert.Equal(Path.GetFileNameWithoutExtension(exe), withArgs[2]);
        Assert.Equal(rest, withArgs[3]);
        Assert.Equal(root + "prgbin", withArgs[0]);
        Assert.Equal(root + "manual", withArgs[1]);

        // A command line that ends with the program's name has no arguments.
        string[] noArgs = StartIn(commandLine, root + "prgbin/tool");
        Assert.Equal("", noArgs[3]);
        Assert.Equal(root + "prgbin/tool", noArgs[0]);
        Assert.Equal(root + "manual", noArgs[1]);
        Directory.Delete(root, true);
    }

    static string[] StartIn(string friendlyName, string currentDirectory)
    {
        // The new domain reuses this domain's setup, so it can load gplib and this test assembly.
        AppDomain domain = AppDomain.CreateDomain(friendlyName, null, AppDomain.CurrentDomain.SetupInformation);
        try
        {
            domain.SetData("dir", currentDirectory);
            // DoCallBack takes no arguments and needs a static method, so the input and the result
            // travel through SetData and GetData.
            domain.DoCallBack(RunStartProgram);
            return (string[])domain.GetData("result");
        }
        finally
        {
            // Unloading in finally drops the domain and its copy of gpbase's statics even if
            // start_program throws.
            AppDomain.Unload(domain);
        }
    }

    static void RunStartProgram()
    {
        // The current directory is shared by the whole process, so it is restored after
        // start_program has read it.
        string saved = Environment.CurrentDirectory;
        string dir = (string)AppDomain.CurrentDomain.GetData("dir");
        // The directory is created first, because setting CurrentDirectory to a missing folder
        // throws.
        Directory.CreateDirectory(dir);
        Environment.CurrentDirectory = dir;
        gpbase.start_program();
        Environment.CurrentDirectory = saved;
        AppDomain.CurrentDomain.SetData("result", new[] { gpbase.cur_path, gpbase.man_path, gpbase.prog_name, gpbase.cmd_line });
    }
}
