/*
 * Saves the one command-line argument as the ProductKey string value under the HKLM ADInfo key,
 * then ends the process with exit code 0 on success or 1 on a wrong argument count or any
 * exception.
 */
using System;
using Microsoft.Win32;

namespace ADInfoActivation
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    internal sealed class MainModule
    {
        [STAThread]
        public static void Main()
        {
            Console.Title = "Activating AD Info";

            Console.WriteLine("Please wait...");

            System.Threading.Thread.Sleep(1000);

            try
            {
                // Only exactly one argument is accepted, so zero or several arguments lead to the
                // error message and exit code 1.
                if (ADInfoActivation.My.MyProject.Application.CommandLineArgs.Count == 1)
                {
                    // CreateSubKey opens the key if it exists or creates it, so SetValue
                    // overwrites any earlier ProductKey.
                    RegistryKey Root = Registry.LocalMachine.CreateSubKey("Software\\Prinovan\\ADInfo");

                    if (Root == null)
                    {
                        throw new ApplicationException("Unable to open [HKLM\\Software\\Prinovan\\ADInfo] with Write access");
                    }

                    Root.SetValue("ProductKey", ADInfoActivation.My.MyProject.Application.CommandLineArgs[0], RegistryValueKind.String);

                    Root.Close();

                    Console.WriteLine("Product key saved successfully");

                    Environment.Exit(0);
                    return;
                }

                Console.WriteLine("Invalid number of command line arguments");
            }
            catch (Exception Ex)
            {
                Console.WriteLine("ERROR: " + Ex.Message);
            }

            // Exit code 1 is reached after the argument-count message or after any caught
            // exception has been printed.
            Environment.Exit(1);
        }
    }
}
