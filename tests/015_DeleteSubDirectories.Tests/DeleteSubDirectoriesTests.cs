/*
 * Runs the DeleteSubDirectories program's Main by reflection inside a temporary folder and checks
 * which subfolders survive. The helper makes that folder the current directory for the call and
 * restores the previous one in a finally block. The test builds kept folders, doomed folders with
 * nested files, and a root-level file, then removes the whole folder whatever the outcome.
 */
using System;
using System.IO;
using Xunit;

namespace DeleteSubDirectories.Tests
{
    public class DeleteSubDirectoriesTests
    {
        static void RunIn(string folder)
        {
            string previous = Directory.GetCurrentDirectory();
            Directory.SetCurrentDirectory(folder);
            try
            {
                // Passing true makes a missing type or assembly throw instead of returning null.
                Type module = Type.GetType("DeleteSubDirectories.Module1, DeleteSubDirectories", true);
                // Main is looked up as a public method and invoked as a static method with no
                // arguments.
                module.GetMethod("Main").Invoke(null, null);
            }
            finally
            {
                // Restoring the directory keeps later tests in this process from running in a
                // deleted folder.
                Directory.SetCurrentDirectory(previous);
            }
        }

        // In an install folder the program keeps ChartsData and Downloads and deletes every other
        // subfolder with its contents.
        [Fact]
        public void KeepsChartsDataAndDownloadsAndDeletesTheRest()
        {
            // A GUID in the name keeps parallel or repeated runs apart.
            string root = Path.Combine(Path.GetTempPath(), "FasTrade_" + Guid.NewGuid().ToString("N"));
            // User1 holds a nested folder and a file, so the test shows deletion with contents.
            foreach (string sub in new[] { "ChartsData", "Downloads", "Screens", Path.Combine("User1", "Data") })
                Directory.CreateDirectory(Path.Combine(root, sub));
            File.WriteAllText(Path.Combine(root, "User1", "Data", "Orders.db"), "x");
            // A root-level file must survive, because only subfolders are removed.
            File.WriteAllText(Path.Combine(root, "App.exe.config"), "x");
            try
            {
                RunIn(root);
                Assert.True(Directory.Exists(Path.Combine(root, "ChartsData")));
                Assert.True(Directory.Exists(Path.Combine(root, "Downloads")));
                Assert.False(Directory.Exists(Path.Combine(root, "Screens")));
                Assert.False(Directory.Exists(Path.Combine(root, "User1")));
                Assert.True(File.Exists(Path.Combine(root, "App.exe.config")));
            }
            finally
            {
                // This cleanup also runs when an assertion fails.
                Directory.Delete(root, true);
            }
        }
    }
}
