' Builds empty, typed DataTables for measurements and for level bands, filters a table into a new
' one, and writes a table out as delimited text. The measurement table is keyed by timestamp and
' registered in mdlComunicacion.cllPidiendo_Medidas under the group ID passed in, while the band
' tables are only returned. Errors while building tables are logged through DBG_Excepcion, and the
' table built so far is returned. Errors while writing a file propagate to the caller after the
' writer is closed.
Imports System.IO

Module mdlBD

    'Fraguamos una tabla vacía que coincide con el retorno de FnRegPeriodoColectivos
    Public Function CrearTablaMedidas_ParaColeccion(ByVal sIDAgrupacion As String) As DataTable
        Dim dt1Tabla As New DataTable

        Try
            '=================================================================
            '=================================== Añadimos las columnas que vamos a insertar
            '=================================================================
            dt1Tabla.Columns.Add("FechaHoraReal", Type.GetType("System.DateTime"))

            dt1Tabla.Columns.Add("PActiva", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PAparente", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PReactiva", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PHI", Type.GetType("System.Double"))

            dt1Tabla.Columns.Add("CFA", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("CFB", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("CFC", Type.GetType("System.Double"))

            dt1Tabla.Columns.Add("TFA", Type.GetType("System.Int32"))
            dt1Tabla.Columns.Add("TFB", Type.GetType("System.Int32"))
            dt1Tabla.Columns.Add("TFC", Type.GetType("System.Int32"))

            dt1Tabla.Columns.Add("Coste", Type.GetType("System.Double"))

            dt1Tabla.Columns.Add("PFA", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PFB", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PFC", Type.GetType("System.Double"))
            dt1Tabla.Columns.Add("PF", Type.GetType("System.Double")) 'Calculado, PFInstantáneo

            'FechaHoraReal as PrimaryKey
            Dim keyColumn(0) As DataColumn
            ' With FechaHoraReal as primary key, adding a second row with the same timestamp
            ' throws ConstraintException, and Rows.Find can look rows up by time.
            keyColumn(0) = dt1Tabla.Columns.Item("FechaHoraReal")
            dt1Tabla.PrimaryKey = keyColumn

            ' The table is stored under sIDAgrupacion as key; if Add throws, the error is logged
            ' and the table is still returned but not registered.
            mdlComunicacion.cllPidiendo_Medidas.Add(dt1Tabla, sIDAgrupacion)
        Catch ex As Exception
            DBG_Excepcion(True, "mdlBD", "CrearTablaMedidas_ParaColeccion", "1", "", ex.Message)
        End Try

        'Retomamos
        Return dt1Tabla
    End Function

    'Devuelve DataTable para guaradar los datos  - SOLO MODELO
    Public Function CrearTablaFranjas_ParaColeccion(ByVal bConModelo As Boolean) As DataTable
        Dim dt1Tabla As New DataTable

        Try
            '----- Añadimos columnas a la tabla
            If bConModelo Then
                ' With bConModelo the two time columns and Productivo come first, giving nine
                ' columns; without it the table has only the six columns from IDModelo on.
                dt1Tabla.Columns.Add("Hora_Desde", GetType(DateTime))
                dt1Tabla.Columns.Add("Hora_Hasta", GetType(DateTime))

                dt1Tabla.Columns.Add("Productivo", GetType(Boolean))
            End If

            dt1Tabla.Columns.Add("IDModelo", GetType(Integer))
            dt1Tabla.Columns.Add("IDNivel", GetType(Integer))
            dt1Tabla.Columns.Add("Nivel_Desde", GetType(Double))
            dt1Tabla.Columns.Add("Nivel_Hasta", GetType(Double))
            dt1Tabla.Columns.Add("Color", GetType(String))
            dt1Tabla.Columns.Add("Descripcion", GetType(String))

        Catch ex As Exception
            DBG_Excepcion(True, "mdlBD", "CrearTablaFranjas_ParaColeccion", "0", "", "")
        End Try

        'Retomamos
        Return dt1Tabla
    End Function
    Public Function CrearTablaFranjas_ParaColeccion(ByVal sIDAgrupacion As String, ByVal bAñadirAColeccion As Boolean, ByVal bConModelo As Boolean) As DataTable
        Return CrearTablaFranjas_ParaColeccion(bConModelo)
    End Function
    'Devuelve DataTable para guaradar los datos  - SOLO MODELO - PARA COLECCION
    Public Function CrearTablaFranjas_ParaColeccion(ByVal sIDAgrupacion As String, ByVal bConModelo As Boolean) As DataTable
        'True es por defecto en la rutina original
        Return CrearTablaFranjas_ParaColeccion(sIDAgrupacion, True, bConModelo)
    End Function

#Region "Manipular datos de BBDD"
    'Dataview son líneas que no están borradas en la fila. Por defecto ya incluye un filtro de líneas no borradas
    'Con Filter puedes seleccionar las filas que quieres que estén en la view
    'Con sort puedes elegir de qué forma quieres verlas ordenadas
    Public Function BD_SelectDataTable(ByVal dt As DataTable, ByVal filter As String, ByVal sort As String) As DataTable
        ' Clone copies columns, constraints and primary key but no rows; ImportRow then copies
        ' each selected row with its values and row state, so the result is independent of dt.
        Dim dtResult As DataTable = dt.Clone()
        ' An empty filter selects every current row, and a filter with bad syntax throws to the
        ' caller. For example, filter "Nivel_Desde >= 10" with sort "Nivel_Desde DESC" gives the
        ' matching rows highest first.
        For Each fila As DataRow In dt.Select(filter, sort)
            dtResult.ImportRow(fila)
        Next
        Return dtResult
    End Function

    Public Sub DataTable2CSV(ByVal table As DataTable, ByVal filename As String, ByVal includeHeaders As Boolean, ByVal sepChar As String)
        ' Defaults deletePrevious to True, so each call starts a fresh file.
        DataTable2CSV(table, filename, includeHeaders, sepChar, True)
    End Sub
    Public Sub DataTable2CSV(ByVal table As DataTable, ByVal filename As String, ByVal includeHeaders As Boolean, ByVal sepChar As String, ByVal deletePrevious As Boolean)
        'deletePrevious - borra el fichero anterior si hubiera
        Dim bFicheroExiste As Boolean = False

        bFicheroExiste = My.Computer.FileSystem.FileExists(filename)
        If deletePrevious Then
            If bFicheroExiste Then
                ' The file is sent to the Recycle Bin rather than erased; with deletePrevious
                ' False, the existing file is appended to instead.
                My.Computer.FileSystem.DeleteFile(filename, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                bFicheroExiste = False
            End If
        End If

        'True si el fichero ya existe
        Dim writer As System.IO.StreamWriter = Nothing

        Try
            ' The second argument is the append flag: True only when the file existed and was
            ' kept.
            writer = New System.IO.StreamWriter(filename, bFicheroExiste)

            Dim sep As String = ""
            Dim builder As New System.Text.StringBuilder
            ' The header line is written whenever includeHeaders is set, including when appending.
            If includeHeaders Then
                For Each col As DataColumn In table.Columns
                    builder.Append(sep).Append(col.ColumnName)
                    ' sep starts empty and becomes sepChar after the first value, so there is no
                    ' leading or trailing separator: columns A and B with ";" give "A;B".
                    sep = sepChar
                Next col
                writer.WriteLine(builder.ToString())
            End If

            For Each row As DataRow In table.Rows
                sep = ""
                builder = New System.Text.StringBuilder

                For Each col As DataColumn In table.Columns
                    ' Values are appended unquoted in their default string form, using the current
                    ' culture for numbers and dates. A DBNull field becomes empty, so a row (1,
                    ' DBNull) with ";" writes "1;".
                    builder.Append(sep).Append(row(col.ColumnName))
                    sep = sepChar
                Next col
                writer.WriteLine(builder.ToString())
            Next row
        Finally
            ' Closing flushes the buffered text, and this runs even when a write throws.
            If Not writer Is Nothing Then writer.Close()
        End Try
    End Sub
#End Region

End Module
