/*
 * Runs the activation executable as a child process and checks its exit code, its standard output
 * and the product key it leaves in the local machine registry. With one argument it expects exit
 * code 0, a success message and the argument stored as ProductKey. With zero or two arguments it
 * expects exit code 1 and an error message.
 */
using System;
using System.Diagnostics;
using System.IO;
using Microsoft.Win32;
using Xunit;

namespace CSharpTests
{
    /// <summary>
    /// Tests in the same xUnit collection never run in parallel, so registry tests do not overlap.
    /// </summary>
    [Collection("Registry")]
    public class ActivationTests
    {
        private static (int Code, string Output) RunActivation(string Arguments)
        {
            string Exe = Path.Combine(Path.GetDirectoryName(typeof(ActivationTests).Assembly.Location), "ADInfoActivation.exe");
            bool OnMono = Type.GetType("Mono.Runtime") != null;
            // Under Mono the executable is started through the mono host, with its path quoted as
            // the first argument so that spaces in it survive.
            var Info = new ProcessStartInfo(OnMono ? "mono" : Exe, (OnMono ? "\"" + Exe + "\" " : "") + Arguments)
            {
                UseShellExecute = false,
                RedirectStandardOutput = true
            };
            using (Process P = Process.Start(Info))
            {
                // Output is read to the end before WaitForExit, so a child that fills the
                // redirected pipe cannot block both processes.
                string Output = P.StandardOutput.ReadToEnd();
                P.WaitForExit();
                return (P.ExitCode, Output);
            }
        }

        [Fact]
        public void SavesItsArgumentAsTheProductKey()
        {
            try
            {
                var Result = RunActivation("1234-SOMEKEY");
                Assert.Equal(0, Result.Code);
                Assert.Contains("Product key saved successfully", Result.Output);
                using (RegistryKey Key = Registry.LocalMachine.OpenSubKey("Software\\Prinovan\\ADInfo"))
                    Assert.Equal("1234-SOMEKEY", Key.GetValue("ProductKey"));
            }
            finally
            {
                // Runs even when an assertion fails. Key?. covers a missing subkey, and false
                // keeps DeleteValue from throwing when the value was never written.
                using (RegistryKey Key = Registry.LocalMachine.OpenSubKey("Software\\Prinovan\\ADInfo", true))
                    Key?.DeleteValue("ProductKey", false);
            }
        }

        [Theory]
        [InlineData("")]
        [InlineData("ONE TWO")]
        public void RefusesAWrongArgumentCount(string Arguments)
        {
            var Result = RunActivation(Arguments);
            Assert.Equal(1, Result.Code);
            Assert.Contains("Invalid number of command line arguments", Result.Output);
        }
    }
}
