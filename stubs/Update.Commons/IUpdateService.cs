// Stand-in for the update service contract (Update.Commons.dll) that AppUpdate reaches over .NET Remoting.
// Written from AppUpdate's calls; stubs/UpdateServer serves it.
namespace Update.Commons
{
    public interface IUpdateService
    {
        /// <summary>Files offered to the program, each as "name;version;size;subfolder".</summary>
        string[] GetFiles(string usuario, string rutaApp, int idProgramaOrigen);

        /// <summary>The named file as a zip.</summary>
        byte[] GetFile(string archivo, string usuario, string rutaAppDestino, int idProgramaOrigen);
    }
}
