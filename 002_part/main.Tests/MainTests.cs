using System;
using System.Diagnostics;
using System.IO;
using Xunit;

// Runs main.exe as its user does, its answers typed on standard input. It signs in with
// Trusted_Connection, so test.sh starts the Kerberos realm and the SQL Server stand-in first.
public class MainTests
{
    static string Run(string input)
    {
        ProcessStartInfo start = new ProcessStartInfo("mono", "\"" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "main", "main.exe") + "\"")
        {
            RedirectStandardInput = true,
            RedirectStandardOutput = true,
            UseShellExecute = false,
        };
        using (Process main = Process.Start(start))
        {
            main.StandardInput.Write(input);
            main.StandardInput.Close();
            string output = main.StandardOutput.ReadToEnd();
            Assert.True(main.WaitForExit(60000));
            return output;
        }
    }

    [Fact]
    public void FetchesTheCustomerThreeWays()
    {
        string output = Run("1\ny\n2\ny\n3\nn\n");
        Assert.Contains("<CompanyName>Gewinn &amp; Söhne</CompanyName>", output);
        Assert.Contains("<row CustomerID=\"GEWIN\"", output);
        Assert.Contains("<Customers><row CustomerID=\"GEWIN\"", output);
        Assert.DoesNotContain("Exception", output);
    }

    [Fact]
    public void SaysWhenTheChoiceIsNoneAndWhenItIsNoNumber()
    {
        Assert.Contains("That is not a valid selection", Run("7\nn\n"));
        Assert.Contains("System.FormatException", Run("one\n\n"));
    }
}
