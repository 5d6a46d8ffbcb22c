/*
 * Deletes each subfolder of the working directory except ChartsData and Downloads, but only when
 * the directory's full path contains either of two fixed names. Errors go to trace output instead
 * of stopping the program, and defining TRACE keeps those Trace calls compiled in.
 */
#define TRACE

namespace DeleteSubDirectories {
    using System;
    using System.Diagnostics;

    internal static class Module1 {
        [STAThread]
        public static void Main() {
            try {

                string COntents = System.IO.Directory.GetCurrentDirectory().ToString();

                // The name can match anywhere in the path, including a parent folder, and the
                // match ignores case.
                if (COntents.Trim().ToUpper().IndexOf("FASTRADE") > -1 || COntents.Trim().ToUpper().IndexOf("BOLTPLUS") > -1) {

                    string[] Directories = System.IO.Directory.GetDirectories(COntents);
                    for (int I = 0; I <= Directories.Length - 1; I++) {
                        // Subfolder name is the last part of the path, uppercased, so the kept-folder
                        // check ignores case and surrounding spaces.
                        string FolderName = System.IO.Path.GetFileName(Directories[I]).Trim().ToUpper();

                        if (FolderName != "ChartsData".ToUpper() && FolderName != "Downloads".ToUpper()) {
                            try {

                                // Passing true deletes the folder's contents as well; without it,
                                // a non-empty folder would throw.
                                System.IO.Directory.Delete(Directories[I], true);

                            } catch (Exception ex) {

                                // Catching each folder's error here lets the loop go on to the
                                // next folder.
                                Trace.WriteLine("Error in Delete Directory" + Directories[I] + "   " + ex.Message);

                            }
                        }

                    }

                }

            } catch (Exception ex) {
                Trace.WriteLine("Error in Delete Directories" + ex.Message);

            }

        }

    }
}
