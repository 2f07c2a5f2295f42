/*
 * Exercises each of Program.Main's jobs by seeding current-user Run and Uninstall registry keys or
 * temp files, calling Main through Run, and checking both the printed lines and what remains
 * afterwards. Run captures console output, so each assertion compares the exact lines Main writes.
 * Dispose deletes both registry trees after each test so that seeded entries do not carry over
 * into the next one.
 */
using System;
using System.IO;
using Microsoft.Win32;
using Xunit;

namespace SimpleNinja.Tests
{
    /// <summary>
    /// Runs SimpleNinja's start with its arguments on registry entries and temp files that the tests
    /// make (test.sh gives the run a throwaway HOME, machine registry and temp folder).
    /// </summary>
    public class SimpleNinjaTests : IDisposable
    {
        const string RunKey = @"Software\Microsoft\Windows\CurrentVersion\Run";
        const string UninstallKey = @"Software\Microsoft\Windows\CurrentVersion\Uninstall";

        /// <summary>
        /// The false argument keeps a test that never created one of these keys from throwing here.
        /// </summary>
        public void Dispose()
        {
            Registry.CurrentUser.DeleteSubKeyTree(RunKey, false);
            Registry.CurrentUser.DeleteSubKeyTree(UninstallKey, false);
        }

        static string[] Run(params string[] args)
        {
            // The old writer is restored in finally, so an exception from Main still leaves later
            // output going to the test runner.
            TextWriter runner_output = Console.Out;
            var output = new StringWriter();
            Console.SetOut(output);
            try { Program.Main(args); }
            finally { Console.SetOut(runner_output); }
            // RemoveEmptyEntries drops the empty piece after the last newline, so a run that
            // prints nothing gives an empty array.
            return output.ToString().Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
        }

        [Fact]
        public void CleanStartupsListsAJunkEntryOnADryRunAndRemovesItOnARealOne()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(RunKey))
            {
                key.SetValue("Ghost", "\"/nonexistent/ghost.exe\" /min");
                key.SetValue("Present", "/bin/sh -c true");
            }
            // The dry run reports Ghost, whose quoted path does not exist, without removing it, so
            // the real run reports it again and a third run finds nothing left.
            Assert.Equal(new[] { "HKCU: Ghost" }, Run("/CLEANSTARTUPS", "/DRYRUN"));
            Assert.Equal(new[] { "HKCU: Ghost" }, Run("/CLEANSTARTUPS"));
            Assert.Empty(Run("/CLEANSTARTUPS"));
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(RunKey))
                Assert.Equal(new[] { "Present" }, key.GetValueNames());
        }

        [Fact]
        public void CleanJunkTakesTheTempFoldersOwnTmpFilesAndComprehensiveAlsoItsSubfolders()
        {
            string temp = Path.GetTempPath();
            string top = Path.Combine(temp, "top.tmp"), kept = Path.Combine(temp, "kept.txt");
            string nested = Path.Combine(Directory.CreateDirectory(Path.Combine(temp, "sub")).FullName, "nested.tmp");
            foreach (string file in new[] { top, kept, nested })
                File.WriteAllText(file, "junk");
            // Without /COMPREHENSIVE only top.tmp, directly in the temp folder, is taken, and
            // kept.txt is never taken because it is not a .tmp file.
            Assert.Equal(new[] { top }, Run("/CLEANJUNK"));
            Assert.True(File.Exists(nested));
            Assert.Equal(new[] { nested }, Run("/CLEANJUNK", "/COMPREHENSIVE"));
            Assert.False(File.Exists(top) || File.Exists(nested));
            Assert.True(File.Exists(kept));
        }

        [Fact]
        public void UnwantedAppsReportsOnlyInstalledProgramsOnThePreinstalledList()
        {
            // The first line of the list copied beside the test assembly names a program that
            // counts as unwanted, while Text Editor is not on it.
            string preinstalled = File.ReadAllLines(Path.Combine(Path.GetDirectoryName(typeof(SimpleNinjaTests).Assembly.Location), "preinstalled_apps.txt"))[0];
            foreach (string name in new[] { preinstalled, "Text Editor" })
                using (RegistryKey key = Registry.CurrentUser.CreateSubKey(UninstallKey + "\\" + name))
                    key.SetValue("DisplayName", name);
            Assert.Equal(new[] { preinstalled }, Run("/UNWANTEDAPPS"));
        }

        [Fact]
        public void NoArgumentOrAnUnknownOneDoesNothing()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(RunKey))
                key.SetValue("Ghost", "/nonexistent/ghost.exe");
            Assert.Empty(Run());
            Assert.Empty(Run("/OTHER"));
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(RunKey))
                Assert.Equal(new[] { "Ghost" }, key.GetValueNames());
        }
    }
}
