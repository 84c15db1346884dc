using System;
using System.Windows.Forms;
using System.Threading;
using System.IO;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;

using Update.Commons;
using ICSharpCode.SharpZipLib.Zip;
using System.Xml.Serialization;
using System.Diagnostics;
using System.Globalization;


using System.IO.Compression;

namespace AppUpdate
{
    public partial class AppUpdate : Form
    {
        clsAppConfig cAppConfig;
        string sURLServer = "tcp://";
        string sIDProgramaQueMeHaLanzado = "";

        string sRutaAPP;
        string sRutaXMLConfig;
        string sRutaUPDATES;

        public Thread hilo;
        private IUpdateService remoteService;

        const int DOM_VIRTUAL = 0;
        const int DOM_BCLIENT = 1;
        const int DOM_ADMIN = 2;
		//Normalmente el updater se lanza desde un elemento ya actualizado. Pero también puede pasar que el cliente de descarga
		//se lance desde los params de lanzamiento del instalador msi mientras se realiza la instalación. En este caso la aplicación
		//no está instalada y por tanto no existe un fichero xml con un formato correcto. Por ello hay que controlarlo. 
		//La forma de saberlo es observar si esta variable contiene un valor númerico (lo que ocurriría en una actualización)
		//o un valor alfanumérico o vacía, que contendría el path completo del msi (lo cual ocurriría en la instalación).

		//Sólo el cliente básico se puede instalar en el pc del usuario mediante un mensaje. Por tanto esta variable no podrá 
		//encontrarse en ningún momento fuera del rango anterior.
		int iIDProgramaOrigen = -1;	//-1 => no creado.
        string targetApplicationFullpath;
        string sProgramaALanzar = "";
		string[] archivos_del_actualizador={"CYRETIX Update.exe", "Update.Commons.dll", "ProgressODoom.dll", "ICSharpCode.SharpZipLib.dll"};


        public AppUpdate(string IDPrograma, string iProgramaOrigen)
        {
            InitializeComponent();

			sIDProgramaQueMeHaLanzado = IDPrograma;
			if (!(IsNumeric(iProgramaOrigen)))
				iIDProgramaOrigen=0;
			else
				iIDProgramaOrigen = int.Parse(iProgramaOrigen);
        }


        [STAThread]
        public static void Main(string[] args)
        {
            if (args.Length == 0)
                System.Windows.Forms.Application.Run(new AppUpdate("", "0"));
            else
                System.Windows.Forms.Application.Run(new AppUpdate(args[0], args[1]));
        }
        public bool IsNumeric(object Expression)
        {
            double retNum;

            return double.TryParse(Convert.ToString(Expression), System.Globalization.NumberStyles.Any, System.Globalization.NumberFormatInfo.InvariantInfo, out retNum);
        } 
        private void AppUpdate_Load(object sender, System.EventArgs e)
        {
            try
            {
                pbBarraMarquee.MarqueeStart();
                //ese pequeño fragmento de código se utiliza para esconder el formulario mientras se carga en memoria
                //justo antes de mostrarse...
                this.Hide();
                LOAD_APPLICATION();
            }
            catch (Exception)
            {
                FINALIZAR_APLICACION();
            }
        }
        private void LOAD_APPLICATION()
        {
            try
            {
                CheckForIllegalCrossThreadCalls = false;
                targetApplicationFullpath= System.AppDomain.CurrentDomain.BaseDirectory+"CYRETIX Update.exe";
                
                sRutaAPP = targetApplicationFullpath.Substring(0, targetApplicationFullpath.LastIndexOf(Path.DirectorySeparatorChar));
                string sFichXML = "";

                sProgramaALanzar = "";

                switch (iIDProgramaOrigen)
                {
                    case DOM_VIRTUAL:
                        sFichXML = "XMLConfig_virtual.xml";
                        sProgramaALanzar = "CYRETIX Virtual.exe";
                        break;
                    case DOM_BCLIENT:
                        sFichXML = "XMLConfig_BClient.xml";
                        if ((System.IO.File.Exists("XMLConfig_basicClient.xml")) && (!System.IO.File.Exists("XMLConfig_BClient.xml")))
                            System.IO.File.Move("XMLConfig_basicClient.xml", "XMLConfig_BClient.xml");
                        sProgramaALanzar = "CYRETIX BClient.exe";
                        break;
                    case DOM_ADMIN:
                        sFichXML = "XMLConfig_admin.xml";
                        sProgramaALanzar = "CYRETIX Admin.exe";
                        break;
                }//Aquí no es necesario ningún case más.


                //apuntamos las rutas predeterminadas al path inicial de la aplicación que esta en ejecución.
                
                sRutaXMLConfig = sRutaAPP + "\\" + sFichXML;
                sRutaUPDATES = sRutaAPP + "\\UPDATES\\";

                cAppConfig = new clsAppConfig();
                cAppConfig = cAppConfig.Load(sRutaXMLConfig);
                if (cAppConfig == null)
                {
                    MessageBox.Show("No existe el fichero " + sFichXML, "Update", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    FINALIZAR_APLICACION();
                }

                sURLServer = "tcp://" + cAppConfig.Host + ":" + cAppConfig.UPDATE_Puerto + "/" + cAppConfig.UPDATE_Servicio;

                //aquí se lanza el hilo
                Thread myThread = new Thread(new ThreadStart(RunUpdateProcess));
                myThread.Start();
            }
            catch (Exception)
            {
                FINALIZAR_APLICACION();
            }
        }
        private void AgregarALista(string texto)
        {
            if (lstLista.InvokeRequired)
            {
                lstLista.Invoke(new Action<string>(AgregarALista), texto);
                return;
            }
            lstLista.Items.Add(texto);
            lstLista.Refresh();
            lstLista.SelectedIndex = lstLista.Items.Count-1;
        }
        private bool ConnectRemoteServer()
        {
            try
            {
                remoteService = Activator.GetObject(typeof(IUpdateService), sURLServer) as IUpdateService;
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.Message);
            }

            return (remoteService != null);
        }
        private string GetVersion(FileInfo fInfo)
        {
            string version = "";
            try
            {
                version = version + FileVersionInfo.GetVersionInfo(fInfo.FullName).FileMajorPart + ".";
                version = version + FileVersionInfo.GetVersionInfo(fInfo.FullName).FileMinorPart + ".";
                version = version + FileVersionInfo.GetVersionInfo(fInfo.FullName).FileBuildPart + ".";
                version = version + FileVersionInfo.GetVersionInfo(fInfo.FullName).FilePrivatePart;
                if (version != "0.0.0.0")
                    return version;
            }
            catch (Exception)
            {
            }
            return ("Unknown");
        }
        private void FINALIZAR_APLICACION()
        {
            try { System.IO.File.Delete(sRutaAPP + "\\" + "Mark_Update.dlg"); }
            catch { }
            pbBarraMarquee.MarqueeStop();
            Application.Exit();
        }
        private void UpdateFiles()
        {
            try
            {
                bool correcto = false;

                //Recuperamos todos los archivos que han sido modificados en el servidor
                string[] archivos = remoteService.GetFiles(cAppConfig.Usuario,sRutaAPP, iIDProgramaOrigen);
                string sArchivo="";
                string Version_Servidor = "";
                long lArchivoTamaño = 0;
                

                //Para cada archivo, comprobamos si ha sido modificado o añadido
                foreach (string oArchivo in archivos)
                {
                    sArchivo = oArchivo.Split(new char[] { ';' })[0];
                    Version_Servidor = oArchivo.Split(new char[] { ';' })[1];
                    lArchivoTamaño=long.Parse(oArchivo.Split(new char[] { ';' })[2]);
                    string destino_particular = oArchivo.Split(new char[] { ';' })[3];

                    string Destino = sRutaAPP;
                    string DestinoUPDATES = sRutaUPDATES;
                    if (destino_particular != "")
                    {
                        Destino = Path.Combine(sRutaAPP, destino_particular);
                        DestinoUPDATES = Path.Combine(DestinoUPDATES, destino_particular);
                    }
                    string RutaFicheroLocal = Path.Combine(Destino, sArchivo);
                    string RutaFicheroActualizado = Path.Combine(DestinoUPDATES, sArchivo);

                    if (!RutaDentroDe(sRutaAPP, Destino) || !RutaDentroDe(sRutaAPP, RutaFicheroLocal) ||
                        !RutaDentroDe(sRutaUPDATES, DestinoUPDATES) || !RutaDentroDe(sRutaUPDATES, RutaFicheroActualizado))
                        continue;


                    
                    FileInfo FicheroEquivalenteLocalInfo;
                    FileInfo FicheroEquivalenteActualizadoInfo;

                    FicheroEquivalenteLocalInfo = new FileInfo(RutaFicheroLocal);
                    FicheroEquivalenteActualizadoInfo = new FileInfo(RutaFicheroActualizado);

                    string Version_Local = GetVersion(FicheroEquivalenteLocalInfo);
                    long versionLocal = 0;
                    long versionServidor = 0;

                    if (Version_Local != "Unknown")
                    {
                        versionLocal = VersionALong(Version_Local);
                        versionServidor = VersionALong(Version_Servidor);
                    }
                    else
                    {
                        versionLocal = 0;
                    }
                    try
                    {
                        if (FicheroEquivalenteLocalInfo.Exists)
                        {
                            //1.-	Si ambos tienen el mismo número nunca serán cambiados.  

                            //2	Si no tienen el mismo número, pero el número del ejecutable que estoy ejecutando tiene un MAYOR número, nunca será reemplazado. De tal manera, si  me bajo el programa
                            //desde internet con una versión menor que la local, entonces no sobreescribirá los ficheros existentes en local.
                            //3.	Si no tienen el mismo número, pero el número de la versión actualizada es MAYOR número que el local, 
                            //si el local esta en ejecución no se le modificará porque estará bloqueado; 
                            //si se baja de la web donde su versión es mayor también es imposible que eso ocurra en ejecución pues no debe estar en ejecución al actualizar.
                            //Sólo debe ser cuando no exista aún. Por tanto controlaremos primero que si el pc actual no tiene el fichero para copiarlo.
                            //4.	Si no tienen el mismo número, y el número del programa ejecutándose es MENOR que el número actualizado, nunca familia y Queda actualizado en el pc del usuario. 

                            if (Version_Local == "Unknown")
                            {
                                if (FicheroEquivalenteLocalInfo.Length != lArchivoTamaño)
                                    correcto = true;
                            }

                            if (versionServidor > versionLocal || (Version_Local == "Unknown") && (correcto != false))
                            {
                                if (FicheroEquivalenteActualizadoInfo.Exists)
                                {
                                    correcto = false;
                                    string Version_Actualizado = GetVersion(FicheroEquivalenteActualizadoInfo);
                                    long versionActualizado = 0;
                                    if (Version_Actualizado == "Unknown")
                                    {
                                        if (FicheroEquivalenteActualizadoInfo.Length != lArchivoTamaño)
                                            correcto = true;
                                    }
                                    else
                                    {
                                        versionActualizado = VersionALong(Version_Actualizado);
                                    }
                                    
                                    if (versionServidor > versionActualizado || (Version_Actualizado == "Unknown") && (correcto != false))
                                    {
                                        FicheroEquivalenteActualizadoInfo.Delete();
                                        DescargarArchivo(sArchivo, cAppConfig.Usuario, Destino, DestinoUPDATES, iIDProgramaOrigen, RutaFicheroActualizado, lArchivoTamaño);
                                    }
                                }
                                else
                                {
                                    //Nota: No chequea el tamaño del fichero a actualizar, porque si no existe y se necesita se descarga...
                                    //Basta con descargarlo.
                                    DescargarArchivo(sArchivo, cAppConfig.Usuario, Destino, DestinoUPDATES, iIDProgramaOrigen, RutaFicheroActualizado, lArchivoTamaño);
                                }

                            }
                        }
                        else 
                        {
                            versionServidor = VersionALong(Version_Servidor);
                            if (FicheroEquivalenteActualizadoInfo.Exists)
                            {
                                correcto = false;
                                string Version_Actualizado = GetVersion(FicheroEquivalenteActualizadoInfo);
                                long versionActualizado = 0;
                                if (Version_Actualizado == "Unknown")
                                {
                                    if (FicheroEquivalenteActualizadoInfo.Length != lArchivoTamaño)
                                        correcto = true;
                                }
                                else
                                {
                                    versionActualizado = VersionALong(Version_Actualizado);
                                }
                                
                                if (versionServidor > versionActualizado || (Version_Actualizado == "Unknown") && (correcto != false))
                                {
                                    FicheroEquivalenteActualizadoInfo.Delete();
                                    DescargarArchivo(sArchivo, cAppConfig.Usuario, Destino, DestinoUPDATES, iIDProgramaOrigen, RutaFicheroActualizado, lArchivoTamaño);
                                }
                            }
                            else
                            {
                                //Nota: No chequea el tamaño del fichero a actualizar, porque si no existe y se necesita se descarga...
                                //Basta con descargarlo.
                                DescargarArchivo(sArchivo, cAppConfig.Usuario, Destino, DestinoUPDATES, iIDProgramaOrigen, RutaFicheroActualizado, lArchivoTamaño);
                            }
                        }
                    }
                    catch (Exception)
                    { 
                    }
                }
            }
            catch (Exception)
            {
               FINALIZAR_APLICACION();
            }


            //Se termina el proceso de actualización. Pero antes de cerrar miramos
            //si no tenemos un backlog de actualizaciones para el programa actualizado, 
            //y las hacemos. 
            //El problema que puede ocurrir aquí es que el programa que se supone que he actualizar ya esté en ejecución..
            //porque hemos lanzado el updater pero ya estaba en ejecución el programa actualizador
            //para actualizar un programa diferente...
            if (sIDProgramaQueMeHaLanzado != "")
            {
                if (Directory.Exists(sRutaUPDATES) && ((Directory.GetFiles(sRutaUPDATES).Length > 0) || (Directory.GetDirectories(sRutaUPDATES).Length > 0)))
                {
                    int ID_Aplicacion = 0;
                    if (IsNumeric(sIDProgramaQueMeHaLanzado))
                    {
                        bool terminado = false;
                        ID_Aplicacion = int.Parse(sIDProgramaQueMeHaLanzado);
                        Process p=null;
                        try
                        {
                            p = Process.GetProcessById(ID_Aplicacion);
                            if (p.HasExited) terminado = true;
                        }
                        catch
                        {
                            terminado = true;
                        }
                        
                        //chequeamos que exista el directorio
                        if (!(Directory.Exists(sRutaUPDATES)))
                        {
                            DirectoryInfo DI = new DirectoryInfo(sRutaUPDATES);
                        }

                        if (terminado)
                        {
                            MoverActualizaciones(sRutaUPDATES, sRutaAPP);
                            Process.Start(Path.Combine(sRutaAPP, sProgramaALanzar));
                        }
                        else
                        {
                            DialogResult Dr = MessageBox.Show("¿Desea instalar las actualizaciones pendientes? (Para iniciar la actualización debe cerrar el programa '" + sProgramaALanzar + "')", "UPDATE", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                            if (Dr == DialogResult.Yes)
                            {
                                //Miramos si ha sido cerrado... si no lo ha sido lo esperamos (hasta un minuto...)
                                Stopwatch retardo = new Stopwatch();
                                retardo.Start();

                                AgregarALista("Pendiente de que se cierre '" + sProgramaALanzar+"'");
                                do
                                {
                                    //Dormimos el proceso para permitir que acabe el otro...
                                    System.Threading.Thread.CurrentThread.Join(500);
                                    if (p.HasExited) terminado = true;
                                }
                                while ((terminado == false) && (retardo.ElapsedMilliseconds < 60000));


                                //Copiamos de UPDATES a la carpeta que pertenezca (APP Virtual, o APP Admin o APP Cliente
                                if (terminado)
                                {
                                    MoverActualizaciones(sRutaUPDATES, sRutaAPP);
                                    Process po = new Process();
                                    po.StartInfo = new ProcessStartInfo(Path.Combine(sRutaAPP, sProgramaALanzar));
                                    po.Start();
                                }
                                else
                                {
                                    FINALIZAR_APLICACION();
                                }
                            }
                            else
                            {
                                FINALIZAR_APLICACION();
                            }
                        }
                    }//del isnumeric del programa que pide que borre lo que ha estado arrancado...
                }
            }

            FINALIZAR_APLICACION();
        }
        private void IniciarFormulario() { if (this.Visible == false) return; }//Esto es para evitar cross threads...
        private void RunUpdateProcess()
        {
            try
            {
                //Comenzamos el proceso de actualización comprobando si existe conexión con el servidor para actualizar los archivos
                if (ConnectRemoteServer() == false)
                {
                    return;
                }
                UpdateFiles();
            }
            catch (Exception ex)
            {
                MessageBox.Show("ERROR: " + ex.Message);
                FINALIZAR_APLICACION();
            }
        }
       
        public void MoverActualizaciones(string Origen, string Destino)
        {
            DirectoryInfo Src = new DirectoryInfo(Origen);

            foreach (FileInfo File in Src.GetFiles())
            {
                if (ArchivoNoActualizador(File.Name))
                {
                    string DestinoPath = Destino + "\\" + File.Name;
                    if (System.IO.File.Exists(DestinoPath))
                        System.IO.File.Delete(DestinoPath);
                    File.MoveTo(DestinoPath);
                }
                else
                {
                    string DestinoPath = Destino + "\\act_" + File.Name;
                    if (System.IO.File.Exists(DestinoPath))
                        System.IO.File.Delete(DestinoPath);
                    File.MoveTo(DestinoPath); 
                }
            }
            foreach (DirectoryInfo Dir in Src.GetDirectories())
            {
                foreach (FileInfo File in Dir.GetFiles())
                {
                    if (!(Directory.Exists(Destino + "\\" + Dir.Name)))
                    {
                        Directory.CreateDirectory(Destino + "\\" + Dir.Name);
                    }
                    if (ArchivoNoActualizador(File.Name))
                    {
                        string DestinoPath = Destino + "\\" + Dir.Name + "\\" + File.Name;
                        if (System.IO.File.Exists(DestinoPath))
                            System.IO.File.Delete(DestinoPath);
                        File.MoveTo(DestinoPath);
                    }
                    else
                    {
                        string DestinoPath = Destino + "\\" + Dir.Name + "\\act_" + File.Name;
                        if (System.IO.File.Exists(DestinoPath))
                            System.IO.File.Delete(DestinoPath);
                        File.MoveTo(DestinoPath);
                    } 
                }
                Dir.Delete(true);
            }
        }
        
        private static long VersionALong(string version)
        {
            try
            {
                Version v = new Version(version);
                return ((long)v.Major << 48) | ((long)v.Minor << 32) | ((long)Math.Max(v.Build, 0) << 16) | (long)Math.Max(v.Revision, 0);
            }
            catch (Exception)
            {
                return 0;
            }
        }

        private static bool RutaDentroDe(string carpetaBase, string ruta)
        {
            try
            {
                string b = Path.GetFullPath(carpetaBase).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
                string r = Path.GetFullPath(ruta).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar);
                return string.Equals(r, b, StringComparison.OrdinalIgnoreCase) ||
                       r.StartsWith(b + Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase);
            }
            catch (Exception)
            {
                return false;
            }
        }

        bool ArchivoNoActualizador(string FileName)
        {
            //Veamos si este es el archivo que esta cogiendo el programa o es uno de los que son obligatorios en cualquier caso...
            foreach (string CmpFilename in archivos_del_actualizador)
            {
                if (FileName == CmpFilename)
                    return false;
            }
            return true;
        }
        private void DescargarArchivo(string archivo,
                                      string Usuario,
                                      string sRutaAPP_temp,
                                      string sRutaUPDATES_temp,
                                      int iIDProgramaOrigen,
                                      string fileNameActualizado,
                                      long lBytesArchivo)
        {

            IniciarFormulario();
            
            if (!(Directory.Exists(sRutaUPDATES_temp)))
            {
                Directory.CreateDirectory(sRutaUPDATES_temp);
            }

            //Descargamos el archivo solicitado
            byte[] data;
            string FicheroZIP = fileNameActualizado.Substring(0, fileNameActualizado.LastIndexOf("."))+".zip";
            
            AgregarALista("Descargando '" + archivo + "' desde el servidor. (" + lBytesArchivo/1024 + " Kilobytes)");
            data = remoteService.GetFile(archivo, Usuario,sRutaAPP_temp,iIDProgramaOrigen);
            using (FileStream fs = new FileStream(FicheroZIP, FileMode.Create, FileAccess.Write))
            {
                using (BinaryWriter writer = new BinaryWriter(fs))
                {
                    writer.Write(data, 0, data.Length);
                }
            }

            Descomprimir(sRutaUPDATES_temp, FicheroZIP);

            AgregarALista("'" + archivo + "' descargado correctamente.");

        }
        
        public void Descomprimir(string directorio, string zipFic)
        {
            if (!zipFic.ToLower().EndsWith(".zip"))
            {
                zipFic = Directory.GetFiles(zipFic, "*.zip")[0];
            }
            if (directorio == "")
                directorio = ".";
            ZipInputStream s = new ZipInputStream(File.OpenRead(zipFic));
            ZipEntry theEntry;
            while ((theEntry = s.GetNextEntry()) != null)
            {
                string destino = directorio + "\\" + Path.GetFileName(theEntry.Name);

                FileStream streamWriter;

                try
                {
                    streamWriter = File.Create(destino);
                }
                catch (DirectoryNotFoundException)
                {
                    Directory.CreateDirectory(Path.GetDirectoryName(destino));
                    streamWriter = File.Create(destino);
                }
                
                int size = 2048;
                byte[] data = new byte[2048];
                while (true)
                {
                    size = s.Read(data, 0, data.Length);
                    if (size > 0)
                    {
                        streamWriter.Write(data, 0, size);
                    }
                    else
                    {
                        break;
                    }
                }
                streamWriter.Close();
            }
            s.Close();

            File.Delete(zipFic);

        }

    }
}
