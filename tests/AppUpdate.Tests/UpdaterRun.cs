using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Reflection.Emit;
using System.Threading;
using System.Windows.Forms;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace AppUpdate.Tests
{
    /// <summary>
    /// A program folder holding "CYRETIX Update.exe" and a server folder served by stubs/UpdateServer on a free
    /// loopback port. Run starts the updater as a user does, in an AppDomain based on the program folder.
    /// </summary>
    public sealed class UpdaterRun : IDisposable
    {
        static readonly string Bin = AppDomain.CurrentDomain.BaseDirectory;
        public readonly string App, Srv, Updates;
        public string[] Boxes = new string[0];
        readonly string root;
        readonly Process server;

        public UpdaterRun()
        {
            root = Path.Combine(Path.GetTempPath(), "appupdate-" + Guid.NewGuid().ToString("N"));
            App = Directory.CreateDirectory(Path.Combine(root, "app")).FullName;
            Srv = Directory.CreateDirectory(Path.Combine(root, "srv")).FullName;
            Updates = Path.Combine(App, "UPDATES");
            foreach (string f in Directory.GetFiles(Bin))
            {
                string n = Path.GetFileName(f);
                if (n.StartsWith("CYRETIX Update.exe") || n.EndsWith(".dll") && !n.StartsWith("xunit") && n != "AppUpdate.Tests.dll")
                    File.Copy(f, Path.Combine(App, n));
            }
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            Config(File.ReadAllText(Path.Combine(Bin, "XMLConfig_BClient.xml")).Replace(">9503<", ">" + port + "<"));
            server = Process.Start(new ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName,
                "\"" + Path.Combine(Bin, "UpdateServer.exe") + "\" \"" + Srv + "\" " + port) { UseShellExecute = false, RedirectStandardOutput = true });
            server.StandardOutput.ReadLine();
        }

        /// <summary>Writes the program's config file; null deletes it.</summary>
        public void Config(string xml)
        {
            string f = Path.Combine(App, "XMLConfig_BClient.xml");
            if (xml == null) File.Delete(f); else File.WriteAllText(f, xml);
        }

        /// <summary>Runs the updater with these arguments; true if it ended.</summary>
        public bool Run(DialogResult answer, params string[] args)
        {
            AppDomain d = AppDomain.CreateDomain("updater", null, new AppDomainSetup { ApplicationBase = App + Path.DirectorySeparatorChar });
            var boxes = (MessageBoxes)d.CreateInstanceFromAndUnwrap(Path.Combine(Bin, "AppUpdate.Tests.dll"), typeof(MessageBoxes).FullName);
            boxes.Answer(answer);
            var t = new Thread(() => d.ExecuteAssembly(Path.Combine(App, "CYRETIX Update.exe"), args));
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            bool ended = t.Join(60000);
            Boxes = boxes.Seen();
            return ended;
        }

        /// <summary>Writes a small program with this file version; when run it appends its text to started.log.</summary>
        public static void Program(string path, string version, string text = null)
        {
            var name = new AssemblyName(Path.GetFileNameWithoutExtension(path)) { Version = new Version(version) };
            AssemblyBuilder ab = AppDomain.CurrentDomain.DefineDynamicAssembly(name, AssemblyBuilderAccess.Save, Path.GetDirectoryName(path));
            ab.SetCustomAttribute(new CustomAttributeBuilder(typeof(AssemblyFileVersionAttribute).GetConstructor(new[] { typeof(string) }), new object[] { version }));
            ab.DefineVersionInfoResource();
            ModuleBuilder mb = ab.DefineDynamicModule(Path.GetFileName(path), Path.GetFileName(path));
            TypeBuilder tb = mb.DefineType("P");
            MethodBuilder m = tb.DefineMethod("Main", MethodAttributes.Static | MethodAttributes.Public, typeof(void), Type.EmptyTypes);
            ILGenerator il = m.GetILGenerator();
            il.Emit(OpCodes.Call, typeof(AppDomain).GetProperty("CurrentDomain").GetGetMethod());
            il.Emit(OpCodes.Callvirt, typeof(AppDomain).GetProperty("BaseDirectory").GetGetMethod());
            il.Emit(OpCodes.Ldstr, "started.log");
            il.Emit(OpCodes.Call, typeof(Path).GetMethod("Combine", new[] { typeof(string), typeof(string) }));
            il.Emit(OpCodes.Ldstr, (text ?? version) + "\n");
            il.Emit(OpCodes.Call, typeof(File).GetMethod("AppendAllText", new[] { typeof(string), typeof(string) }));
            il.Emit(OpCodes.Ret);
            tb.CreateType();
            ab.SetEntryPoint(m);
            ab.Save(Path.GetFileName(path));
        }

        public static string Version(string path)
        {
            FileVersionInfo v = FileVersionInfo.GetVersionInfo(path);
            return v.FileMajorPart + "." + v.FileMinorPart + "." + v.FileBuildPart + "." + v.FilePrivatePart;
        }

        /// <summary>The text of the program folder's started.log, waiting up to 10 s for it.</summary>
        public string Started()
        {
            string f = Path.Combine(App, "started.log");
            for (int i = 0; i < 50 && !File.Exists(f); i++) Thread.Sleep(200);
            return File.Exists(f) ? File.ReadAllText(f) : "";
        }

        public void Dispose()
        {
            try { server.Kill(); } catch (InvalidOperationException) { }
            try { Directory.Delete(root, true); } catch (IOException) { }
        }
    }

    /// <summary>Lives in the updater's AppDomain: answers each message box (a Form under Mono) and keeps its caption.</summary>
    public class MessageBoxes : MarshalByRefObject
    {
        readonly List<Form> seen = new List<Form>();
        readonly List<string> captions = new List<string>();

        public string[] Seen() { lock (captions) return captions.ToArray(); }

        public void Answer(DialogResult answer)
        {
            new Thread(() =>
            {
                while (true)
                {
                    Thread.Sleep(200);
                    try
                    {
                        foreach (Form f in Application.OpenForms)
                            if (f.Name != "AppUpdate" && f.Visible && !seen.Contains(f))
                            {
                                seen.Add(f);
                                lock (captions) captions.Add(f.Text);
                                f.BeginInvoke((MethodInvoker)delegate { f.DialogResult = answer; });
                            }
                    }
                    catch (InvalidOperationException) { }
                }
            }) { IsBackground = true }.Start();
        }
    }
}
