using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace AppUpdate.Tests
{
    public class AppUpdateTests
    {
        const string Client = "CYRETIX BClient.exe";

        static string Ended()
        {
            Process p = Process.Start(new ProcessStartInfo("true") { UseShellExecute = false });
            p.WaitForExit();
            return p.Id.ToString();
        }

        [Fact]
        public void U1_CallerEnded_DownloadsNewerFilesMovesThemInAndStartsTheProgram()
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), "1.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, "Update.Commons.dll"), "9.0.0.0");
                File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(r.Srv, "es")).FullName, "leeme.txt"), "hola");
                for (int i = 1; i <= 12; i++) File.WriteAllText(Path.Combine(r.Srv, "es", "nota" + i + ".txt"), "nota");

                Assert.True(r.Run(DialogResult.None, Ended(), "1"));

                Assert.Equal("2.0.0.0", UpdaterRun.Version(Path.Combine(r.App, Client)));
                Assert.Equal("hola", File.ReadAllText(Path.Combine(r.App, "es", "leeme.txt")));
                Assert.Equal("9.0.0.0", UpdaterRun.Version(Path.Combine(r.App, "act_Update.Commons.dll")));
                Assert.Equal("1.0.0.0", UpdaterRun.Version(Path.Combine(r.App, "Update.Commons.dll")));
                Assert.Empty(Directory.GetFileSystemEntries(r.Updates));
                Assert.Equal("2.0.0.0\n", r.Started());
                Assert.Empty(r.Boxes);
            }
        }

        [Fact]
        public void U2_CallerRunning_AsksWaitsForItMovesAndStartsTheProgram()
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), "1.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                Process caller = Process.Start(new ProcessStartInfo("sleep", "3") { UseShellExecute = false });

                Assert.True(r.Run(DialogResult.Yes, caller.Id.ToString(), "1"));

                Assert.Equal(new[] { "UPDATE" }, r.Boxes);
                Assert.True(caller.HasExited);
                Assert.Equal("2.0.0.0", UpdaterRun.Version(Path.Combine(r.App, Client)));
                Assert.Equal("2.0.0.0\n", r.Started());
            }
        }

        [Fact]
        public void U2_AnsweredNo_LeavesTheUpdateStagedAndStartsNothing()
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), "1.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                Process caller = Process.Start(new ProcessStartInfo("sleep", "30") { UseShellExecute = false });

                Assert.True(r.Run(DialogResult.No, caller.Id.ToString(), "1"));
                caller.Kill();

                Assert.Equal(new[] { "UPDATE" }, r.Boxes);
                Assert.Equal("1.0.0.0", UpdaterRun.Version(Path.Combine(r.App, Client)));
                Assert.Equal("2.0.0.0", UpdaterRun.Version(Path.Combine(r.Updates, Client)));
                Assert.False(File.Exists(Path.Combine(r.App, "started.log")));
            }
        }

        [Fact]
        public void U3_NothingNewer_DownloadsNothingAndEnds()
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), "2.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");

                Assert.True(r.Run(DialogResult.OK, Ended(), "1"));

                Assert.Empty(r.Boxes);
                Assert.False(Directory.Exists(r.Updates));
                Assert.False(File.Exists(Path.Combine(r.App, "started.log")));
            }
        }

        [Theory]
        [InlineData(null)]
        [InlineData("<clsAppConfig><Host>")]
        public void U4_NoOrBadConfigFile_ShowsItsMessageAndEnds(string xml)
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                r.Config(xml);

                Assert.True(r.Run(DialogResult.OK, Ended(), "1"));

                Assert.Equal(new[] { "Update" }, r.Boxes);
                Assert.False(File.Exists(Path.Combine(r.App, Client)));
                Assert.False(Directory.Exists(r.Updates));
            }
        }

        [Theory]
        [InlineData("3.0.0.0", "2.0.0.0", false)]
        [InlineData("1.9.0.0", "1.10.0.0", true)]
        public void Download_OnlyWhenTheServersVersionIsNewer(string local, string onServer, bool downloaded)
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), local);
                UpdaterRun.Program(Path.Combine(r.Srv, Client), onServer);

                Assert.True(r.Run(DialogResult.OK, "", "1"));

                Assert.Equal(downloaded, File.Exists(Path.Combine(r.Updates, Client)));
            }
        }

        [Theory]
        [InlineData("2.0.0.0", "1.0.0.0", false)]
        [InlineData("1.5.0.0", "1.0.0.0", true)]
        [InlineData("1.5.0.0", null, true)]
        public void Download_ReplacesAStagedCopyOnlyWhenItIsOlder(string staged, string local, bool replaced)
        {
            using (var r = new UpdaterRun())
            {
                if (local != null) UpdaterRun.Program(Path.Combine(r.App, Client), local);
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                UpdaterRun.Program(Path.Combine(Directory.CreateDirectory(r.Updates).FullName, Client), staged, "staged");

                Assert.True(r.Run(DialogResult.OK, "", "1"));

                Assert.Equal(replaced, File.ReadAllBytes(Path.Combine(r.Updates, Client)).SequenceEqual(File.ReadAllBytes(Path.Combine(r.Srv, Client))));
            }
        }

        [Theory]
        [InlineData("la vieja", null, false)]
        [InlineData("vieja", null, true)]
        [InlineData("vieja", "vieja", true)]
        public void Download_AFileOfUnknownVersionOnlyWhenItsSizeDiffersFromTheServers(string local, string staged, bool downloaded)
        {
            using (var r = new UpdaterRun())
            {
                File.WriteAllText(Path.Combine(r.App, "notas.txt"), local);
                if (staged != null) File.WriteAllText(Path.Combine(Directory.CreateDirectory(r.Updates).FullName, "notas.txt"), staged);
                File.WriteAllText(Path.Combine(r.Srv, "notas.txt"), "la nueva");

                Assert.True(r.Run(DialogResult.OK, "", "1"));

                Assert.Equal(downloaded, File.Exists(Path.Combine(r.Updates, "notas.txt")) && File.ReadAllText(Path.Combine(r.Updates, "notas.txt")) == "la nueva");
                Assert.Equal(local, File.ReadAllText(Path.Combine(r.App, "notas.txt")));
            }
        }

        [Fact]
        public void Download_OverwritesAZipLeftByAnInterruptedRun()
        {
            using (var r = new UpdaterRun())
            {
                UpdaterRun.Program(Path.Combine(r.App, Client), "1.0.0.0");
                UpdaterRun.Program(Path.Combine(r.Srv, Client), "2.0.0.0");
                File.WriteAllText(Path.Combine(Directory.CreateDirectory(r.Updates).FullName, "CYRETIX BClient.zip"), "cortado");

                Assert.True(r.Run(DialogResult.OK, "", "1"));

                Assert.Equal("2.0.0.0", UpdaterRun.Version(Path.Combine(r.Updates, Client)));
            }
        }

        [Theory]
        [InlineData("sub/f.dll", true)]
        [InlineData("", true)]
        [InlineData("../f.dll", false)]
        [InlineData("sub/../../f.dll", false)]
        [InlineData("../app2/f.dll", false)]
        public void Download_SkipsPathsOutsideTheProgramFolder(string relative, bool inside)
        {
            string app = Path.Combine(Path.GetTempPath(), "app");
            MethodInfo rule = typeof(global::AppUpdate.AppUpdate).GetMethod("RutaDentroDe", BindingFlags.NonPublic | BindingFlags.Static);
            Assert.Equal(inside, rule.Invoke(null, new object[] { app, Path.Combine(app, relative) }));
        }
    }
}
