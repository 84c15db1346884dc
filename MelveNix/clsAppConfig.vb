Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' Instances are written to and read from XML with XmlSerializer, so each public read/write
''' property below becomes one element, and a property's initializer is the value kept when a loaded
''' file lacks that element.
''' </summary>
Public Class clsAppConfig

    ''' <summary>
    ''' Serializes CF into memory, adds line breaks to the text, then overwrites the file at sPath;
    ''' it returns True whenever it finishes, and any exception from serializing or writing reaches
    ''' the caller.
    ''' </summary>
    Public Function Save(ByVal sPath As String, ByVal CF As clsAppConfig) As Boolean
        Dim xmlString As String
        Dim XmlObj As XmlTextWriter
        Dim xmlStream As MemoryStream
        Dim fs As New XmlSerializer(CF.GetType)
        xmlStream = New MemoryStream
        XmlObj = New XmlTextWriter(xmlStream, Encoding.UTF8)
        fs.Serialize(XmlObj, CF)
        xmlStream = CType(XmlObj.BaseStream, MemoryStream)
        Dim UTF As UTF8Encoding = New System.Text.UTF8Encoding
        xmlString = UTF.GetString(xmlStream.ToArray())

        ' Encoding.UTF8 makes the writer emit a byte-order mark, which decodes to one leading
        ' character; dropping it makes the file start at the XML declaration.
        xmlString = xmlString.Substring(1)
        ' The serializer writes everything on one line, and these replacements put each element on
        ' its own line. Order matters: the declaration and closing-root replacements run before
        ' the general one, which would otherwise also indent the root element and its closing tag.
        xmlString = xmlString.Replace("?><", "?>" & Environment.NewLine & "<")
        xmlString = xmlString.Replace("></clsAppConfig>", ">" & Environment.NewLine & "</clsAppConfig>")
        xmlString = xmlString.Replace("><", ">" & Environment.NewLine & "  <")
        My.Computer.FileSystem.WriteAllText(sPath, xmlString, False)
        Return True
    End Function
    ''' <summary>
    ''' Saves this instance to the path in sFicheroXMLConfig and always returns True.
    ''' </summary>
    Public Function SaveMe()
        Save(sFicheroXMLConfig, Me)

        Return True
    End Function

    ''' <summary>
    ''' Ignores the current instance and returns a new one read from sPath, or Nothing after any
    ''' failure such as a missing file or bad XML, so callers must handle Nothing.
    ''' </summary>
    Public Function Load(ByVal sPath As String) As clsAppConfig
        Dim reader As StreamReader
        Dim plantilla As New clsAppConfig
        Dim result As clsAppConfig
        Dim deserializer As New XmlSerializer(plantilla.GetType)
        result = Nothing
        reader = Nothing

        Try
            reader = New StreamReader(sPath)

            Dim config As clsAppConfig = CType(deserializer.Deserialize(reader), clsAppConfig)
            reader.Close()

            result = config
        Catch ex As Exception
            DBG_Excepcion(True, "clsAppConfig", "Load", "1", "", "")
            Try
                ' If the StreamReader could not be opened, reader is still Nothing; the inner Try
                ' keeps a failing Close from escaping.
                reader.Close()
            Catch ex2 As Exception
                DBG_Excepcion(True, "clsAppConfig", "Load", "1", "", "")
            End Try
        End Try

        Return result
    End Function

    Property Host As String = "host.example"

    Property Skin As String = "iMaginary"

    Private _Puerto As Object = PUERTO_POR_DEFECTO_para_conexion
    ''' <summary>
    ''' The getter turns a non-numeric stored value back into PUERTO_POR_DEFECTO_para_conexion, but
    ''' the setter stores 0 for non-numeric input, so setting "abc" and then reading gives 0, not
    ''' the default.
    ''' </summary>
    Property Puerto() As Object
        Get
            If Not (IsNumeric(_Puerto)) Then _Puerto = PUERTO_POR_DEFECTO_para_conexion
            Return CInt(_Puerto)
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            _Puerto = CInt(value)
        End Set
    End Property

    Private _WebAPI As String = "https://gateway.example"
    ''' <summary>
    ''' Reading has a side effect: a value containing //gateway.example, the initial one included,
    ''' is replaced by the backend address and the whole configuration is saved. The field changes
    ''' before SaveMe, so the read made during that save finds no match and does not save again.
    ''' </summary>
    Property WebAPI() As String
        Get
            Dim Result As String = _WebAPI
            If Result.Contains("//gateway.example") Then
                _WebAPI = "http://backend.example"
                Me.SaveMe()
            End If
            Return _WebAPI
        End Get
        Set(ByVal value As String)
            _WebAPI = value
        End Set
    End Property

    Private _ID As Object = 0
    Property ID() As Object
        Get
            If Not (IsNumeric(_ID)) Then _ID = 0
            Return CInt(_ID)
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            _ID = CInt(value)
        End Set
    End Property

    Property Usuario As String = ""

    Private _WAN As Object = 1 'El campo WAN se usó para indicar qué cliente era local (LAN) o Remoto (WAN), pero ese campo ya no se usa; por tanto, ahora se deberá usar como indicador del Tipo de Branding solicitado, ya que el Cliente como tal, ya no depende del tipo de Branding
    ''' <summary>
    ''' A stored non-numeric value reads as 1, but non-numeric input to the setter is stored as 0.
    ''' </summary>
    Property WAN() As Object
        Get
            If Not (IsNumeric(_WAN)) Then _WAN = 1
            Return CInt(_WAN)
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            _WAN = CInt(value)
        End Set
    End Property

    Property UltimoBranding As String = ""

    Private _IDBranding As Integer = 0
    Property IDBranding() As Object
        Get
            If Not (IsNumeric(_IDBranding)) Then _IDBranding = 0
            Return _IDBranding
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            _IDBranding = CInt(value)
        End Set
    End Property

    Private _Clave As String = ""
    ''' <summary>
    ''' Holds the text exactly as given, which is the ciphered form; this is the only form
    ''' XmlSerializer writes, because Clave_Descifrada is a method pair, not a property.
    ''' </summary>
    Property Clave() As String
        Get
            Dim Result As String
            Result = _Clave
            Return Result
        End Get
        Set(ByVal value As String)
            Dim sTmp As String
            sTmp = value
            _Clave = sTmp
        End Set
    End Property

    ''' <summary>
    ''' Deciphers _Clave with DescifraXOR and CONST_CLAVEENCRIPTACION; an empty _Clave returns ""
    ''' without calling it.
    ''' </summary>
    Function Clave_Descifrada() As String
        Dim Result As String = ""
        If Not (_Clave = "") Then Result = DescifraXOR(_Clave, CONST_CLAVEENCRIPTACION)

        Return Result
    End Function

    ''' <summary>
    ''' Stores value ciphered with CifraXOR; an empty value clears _Clave without ciphering.
    ''' </summary>
    Sub Clave_Descifrada(ByVal value As String)
        If Not (value = "") Then
            _Clave = CifraXOR(value, CONST_CLAVEENCRIPTACION)
        Else
            _Clave = ""
        End If
    End Sub

    Private _AutoLogin As Integer = 0
    ''' <summary>
    ''' Kept as 0 or 1 and read back as a Boolean: non-numeric input gives 0 and any other non-zero
    ''' number gives 1, so setting -5 reads as True.
    ''' </summary>
    Property AutoLogin() As Object
        Get
            If Not (IsNumeric(_AutoLogin)) Then _AutoLogin = 0
            Return _AutoLogin <> 0
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            If CInt(value) <> 0 Then value = 1
            _AutoLogin = CInt(value)
        End Set
    End Property

    Private _ClaveGuardada As Boolean = True
    Property ClaveGuardada() As Object
        Get
            If Not (IsNumeric(_ClaveGuardada)) Then _ClaveGuardada = False
            Return _ClaveGuardada
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 0
            If CInt(value) <> 0 Then value = 1
            _ClaveGuardada = (CInt(value) <> 0)
        End Set
    End Property

    Private _EXPORT_P1 As Integer = 1
    ''' <summary>
    ''' Starts enabled, and non-numeric input also enables it.
    ''' </summary>
    Property EXPORT_P1() As Object
        Get
            If Not (IsNumeric(_EXPORT_P1)) Then _EXPORT_P1 = 1
            Return _EXPORT_P1 <> 0
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 1
            If CInt(value) <> 0 Then value = 1
            _EXPORT_P1 = CInt(value)
        End Set
    End Property

    Private _EXPORT_XMLExportarCurvas As Integer = 0
    ''' <summary>
    ''' Starts at 0, so it reads False, yet non-numeric input is stored as 1 and reads True.
    ''' </summary>
    Property EXPORT_XMLExportarCurvas() As Object
        Get
            If Not (IsNumeric(_EXPORT_XMLExportarCurvas)) Then _EXPORT_XMLExportarCurvas = 0
            Return _EXPORT_XMLExportarCurvas <> 0
        End Get
        Set(ByVal value As Object)
            If Not (IsNumeric(value)) Then value = 1
            If CInt(value) <> 0 Then value = 1
            _EXPORT_XMLExportarCurvas = CInt(value)
        End Set
    End Property


    Property Idioma As String = "es"

    ''' <summary>
    ''' Evaluated when the instance is built, so it is the EXPORT folder beside the running
    ''' executable unless a loaded file supplies another path.
    ''' </summary>
    Property RutaCierres As String = Application.StartupPath & "\EXPORT"

End Class
