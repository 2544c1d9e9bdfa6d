/*
 * Unit tests that check small helper classes by their visible results: B35.FileAccess character
 * codes and its Value property, WfDate parsing, sort keys and ordering, a SystemTools encrypt and
 * decrypt round trip, and the WinFamPreReq.exe program run as a child process. Each test builds
 * its own objects and shares no state.
 */
using System;
using System.Diagnostics;
using System.IO;
using WfComps;
using Xunit;

public class B35Tests
{
    [Fact]
    public void ToAscReadsTheCodeUnitAtTheIndexAndValueReadsEmpty()
    {
        var access = new B35.FileAccess();
        // Index 1 of "AB" is 'B', code 66. Index 2 is past the end and gives 0 instead of
        // throwing.
        Assert.Equal(66, access.ToAsc("AB", 1));
        Assert.Equal(0, access.ToAsc("AB", 2));
        // Setting Value does not change what the getter returns, which stays empty.
        access.Value = "stored";
        Assert.Equal("", access.Value);
    }
}

public class WfDateTests
{
    /// <summary>
    /// The initializer sets dateformat before Value, so the text is parsed with that format.
    /// </summary>
    static WfDate Date(string text, string format) => new WfDate { dateformat = format, Value = text };

    [Fact]
    public void ParsesMonthNamesAndNumericDates()
    {
        Assert.Equal(new DateTime(2020, 1, 5), Date("05 Jan 2020", "dd MMM yyyy").Dato);
        // "01/02/2020" read day first is 1 Feb 2020, which gives the sort key "20200201".
        Assert.Equal("20200201", Date("01/02/2020", "dd/MM/yyyy").SortDate);
        // a month name in the text switches a numeric format to "dd MMM yyyy"
        var named = Date("07 Mar 1901", "dd/MM/yyyy");
        Assert.Equal(new DateTime(1901, 3, 7), named.Dato);
        Assert.Equal("dd MMM yyyy", named.dateformat);
    }

    [Fact]
    public void EmptyOrBadTextGivesMinValueAndSortsFirst()
    {
        Assert.Equal(DateTime.MinValue, Date("", "dd/MM/yyyy").Dato);
        // Text that cannot be parsed falls back to DateTime.MinValue, whose key "00010101" sorts
        // before any real date.
        Assert.Equal("00010101", Date("not a date", "dd/MM/yyyy").SortDate);
        Assert.Equal(DateTime.MinValue, Date("01/02/2020", "Julian").Dato);
    }

    [Fact]
    public void CompareToAndSortDateOrderDates()
    {
        var older = Date("31/12/1899", "dd/MM/yyyy");
        var newer = Date("01 Jan 1900", "dd MMM yyyy");
        Assert.Equal(-1, older.CompareTo(newer));
        Assert.Equal(1, newer.CompareTo(older));
        Assert.Equal(0, older.CompareTo(Date("31/12/1899", "dd/MM/yyyy")));
        // CompareTo also accepts a plain string and compares it as date text.
        Assert.Equal(0, older.CompareTo("31/12/1899"));
        Assert.True(string.CompareOrdinal(older.SortDate, newer.SortDate) < 0);
    }
}

public class SystemToolsTests
{
    [Fact]
    public void DecryptGivesBackWhatEncryptMade()
    {
        var tools = new WFTools.SystemTools();
        byte[] key = new byte[24], iv = new byte[8];
        for (int i = 0; i < key.Length; i++) key[i] = (byte)(i * 7 + 3);
        for (int i = 0; i < iv.Length; i++) iv[i] = (byte)(i + 1);
        byte[] secret = tools.Encrypt("23 Mar 2024", key, iv);
        Assert.NotEqual(System.Text.Encoding.UTF8.GetBytes("23 Mar 2024"), secret);
        Assert.Equal("23 Mar 2024", tools.Decrypt(secret, key, iv));
    }

    [Fact]
    public void PreReqPrintsTheTrialDateThenRefusesThePlaceholderKey()
    {
        string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinFamPreReq.exe");
        // Runs the program under mono with one GUID argument and captures its standard output.
        var start = new ProcessStartInfo("mono", "\"" + exe + "\" {C4370868-B50F-4272-B38F-1DE566B55926}")
        {
            RedirectStandardOutput = true,
            UseShellExecute = false
        };
        string registry = Path.Combine(Path.GetTempPath(), "prereq-registry-" + Guid.NewGuid());
        // Each run gets a fresh registry folder, so the program's registry writes stay out of
        // other runs.
        start.EnvironmentVariables["MONO_REGISTRY_PATH"] = registry;
        try
        {
            var run = Process.Start(start);
            string output = run.StandardOutput.ReadToEnd();
            run.WaitForExit();
            string[] lines = output.Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries);
            // The first printed line is the date 22 days after today, in "dd MMM yyyy" form.
            Assert.Equal(DateTime.Now.AddDays(22).ToString("dd MMM yyyy"), lines[0].Trim());
            Assert.Contains("CryptographicException", output);
        }
        finally
        {
            if (Directory.Exists(registry)) Directory.Delete(registry, true);
        }
    }
}
