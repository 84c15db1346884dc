Imports System.IO
Imports System.Reflection


Public Class clsFileVersion

    ''' <summary>
    ''' Set once, when the class is first used; every version property reads the file at this path.
    ''' </summary>
    Shared mLocation As String = Reflection.Assembly.GetExecutingAssembly().Location


    Private Shared Sub mostrarInfo()
        Console.WriteLine("Información sobre la versión de: {0}", EXEName)

        Console.WriteLine("Versión: {0}", FileVersion)
        Console.WriteLine()

        ' The format {0,5} right-aligns each number in a five-character column.
        Console.WriteLine("Mayor  : {0,5}", FileMajorPart)
        Console.WriteLine("Menor  : {0,5}", FileMinorPart)
        Console.WriteLine("Build  : {0,5}", FileBuildPart)
        Console.WriteLine("Private: {0,5}", FilePrivatePart)
    End Sub

    Public Shared Function GET_Info() As String
        Dim sVersion As String = ""

        Try
            sVersion &= CStr(FileMajorPart)
            sVersion &= "." & CStr(FileMinorPart)
            sVersion &= "." & CStr(FileBuildPart)
        Catch ex As Exception
            DBG_Excepcion(True, "clsFileVersion", "GET_Info", "1", "", "")
            sVersion = ""
        End Try

        Return sVersion
    End Function

    ''' <summary>
    ''' Each of these properties queries FileVersionInfo anew, so GET_Info reads the file's version
    ''' resource three times.
    ''' </summary>
    Private Shared ReadOnly Property FileMajorPart() As Integer
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FileMajorPart
        End Get
    End Property

    Private Shared ReadOnly Property FileMinorPart() As Integer
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FileMinorPart
        End Get
    End Property

    Private Shared ReadOnly Property FileBuildPart() As Integer
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FileBuildPart
        End Get
    End Property


    Private Shared ReadOnly Property FilePrivatePart() As Integer
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FilePrivatePart
        End Get
    End Property


    ''' <summary>
    ''' The full version string as stored in the file, which mostrarInfo prints alongside the
    ''' separate parts.
    ''' </summary>
    Private Shared ReadOnly Property FileVersion() As String
        Get
            Return FileVersionInfo.GetVersionInfo(mLocation).FileVersion
        End Get
    End Property


    ''' <summary>
    ''' Only the file name, without its directory.
    ''' </summary>
    Private Shared ReadOnly Property EXEName() As String
        Get
            Return Path.GetFileName(mLocation)
        End Get
    End Property

End Class
