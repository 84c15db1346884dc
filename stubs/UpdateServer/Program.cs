// Stand-in update server for AppUpdate: serves Update.Commons.IUpdateService over a .NET Remoting
// TcpServerChannel on 127.0.0.1 from one folder (its files and subfolders).
// Usage: UpdateServer.exe <folder> [port=9503] [service=UpdateService]
using System;
using System.Collections;
using System.Diagnostics;
using System.IO;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Tcp;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip;
using Update.Commons;

namespace UpdateServer
{
    public class UpdateService : MarshalByRefObject, IUpdateService
    {
        private readonly string root;

        public UpdateService(string folder) { root = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar); }

        public override object InitializeLifetimeService() { return null; }

        public string[] GetFiles(string usuario, string rutaApp, int idProgramaOrigen)
        {
            string[] files = Directory.GetFiles(root, "*", SearchOption.AllDirectories);
            string[] list = new string[files.Length];
            for (int i = 0; i < files.Length; i++)
            {
                FileVersionInfo v = FileVersionInfo.GetVersionInfo(files[i]);
                list[i] = string.Join(";", Path.GetFileName(files[i]),
                    v.FileMajorPart + "." + v.FileMinorPart + "." + v.FileBuildPart + "." + v.FilePrivatePart,
                    new FileInfo(files[i]).Length.ToString(), SubFolder(files[i]));
            }
            Console.WriteLine("GetFiles: {0} files", list.Length);
            return list;
        }

        public byte[] GetFile(string archivo, string usuario, string rutaAppDestino, int idProgramaOrigen)
        {
            // The name comes without its subfolder: take the copy whose subfolder ends the client's target folder.
            string found = null;
            string destino = rutaAppDestino.Replace('\\', '/').TrimEnd('/');
            foreach (string f in Directory.GetFiles(root, Path.GetFileName(archivo), SearchOption.AllDirectories))
            {
                string sub = SubFolder(f);
                if ((sub == "" || destino.EndsWith("/" + sub.Replace('\\', '/'))) && (found == null || sub.Length > SubFolder(found).Length))
                    found = f;
            }
            if (found == null) throw new FileNotFoundException("Not on the server: " + archivo);
            Console.WriteLine("GetFile: {0}", found);
            using (var ms = new MemoryStream())
            {
                using (var zip = new ZipOutputStream(ms))
                {
                    zip.PutNextEntry(new ZipEntry(Path.GetFileName(found)));
                    byte[] data = File.ReadAllBytes(found);
                    zip.Write(data, 0, data.Length);
                }
                return ms.ToArray();
            }
        }

        private string SubFolder(string file)
        {
            return Path.GetDirectoryName(file).Substring(root.Length).TrimStart(Path.DirectorySeparatorChar);
        }
    }

    public static class Program
    {
        public static void Main(string[] args)
        {
            if (args.Length == 0 || !Directory.Exists(args[0]))
            {
                Console.Error.WriteLine("Usage: UpdateServer.exe <folder> [port=9503] [service=UpdateService]");
                Environment.Exit(2);
            }
            int port = args.Length > 1 ? int.Parse(args[1]) : 9503;
            string service = args.Length > 2 ? args[2] : "UpdateService";
            var props = new Hashtable { { "port", port }, { "bindTo", "127.0.0.1" } };
            ChannelServices.RegisterChannel(new TcpServerChannel(props, null), false);
            RemotingServices.Marshal(new UpdateService(args[0]), service, typeof(IUpdateService));
            Console.WriteLine("Serving {0} at tcp://127.0.0.1:{1}/{2}", Path.GetFullPath(args[0]), port, service);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
