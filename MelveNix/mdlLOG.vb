' Writes a plain debug log and a separate error log, and does nothing unless OPC_LOGDebug is set.
' Crear_LOG recreates both files empty. Each writer then opens its file in append mode on every
' call, prefixes a timestamp formatted with FMT_FECHA_Y_HORA_Y_SEGUNDO, and writes with the system
' default encoding.
Option Strict On
Option Explicit On

Module mdlLOG
    Public OPC_LOGDebug As Boolean = True

    ''' <summary>
    ''' Deletes and recreates both log files empty. It has no exception handling, so a failed delete
    ''' or write reaches the caller.
    ''' </summary>
    Public Sub Crear_LOG()
        If OPC_LOGDebug = True Then
            If My.Computer.FileSystem.FileExists(sPathLOG_DEBUG) Then
                My.Computer.FileSystem.DeleteFile(sPathLOG_DEBUG)
            End If
            My.Computer.FileSystem.WriteAllText(sPathLOG_DEBUG, String.Empty, False)
            If My.Computer.FileSystem.FileExists(sPathLOG_DEBUG_ERROR) Then
                My.Computer.FileSystem.DeleteFile(sPathLOG_DEBUG_ERROR)
            End If
            My.Computer.FileSystem.WriteAllText(sPathLOG_DEBUG_ERROR, String.Empty, False)
        End If
    End Sub

    Public Sub LOG_DEBUG(ByVal sCadena As String)
        If OPC_LOGDebug = True Then
            sCadena = "(" & Now.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO) & ") " & sCadena

            ' Opening and closing the file for every line puts each entry on disk at once; write
            ' failures go to DBG_Excepcion instead of the caller.
            Try
                Using LogWriter As New IO.StreamWriter(sPathLOG_DEBUG, True, System.Text.Encoding.Default)
                    LogWriter.WriteLine(sCadena)

                    LogWriter.Flush()        ' update underlying file
                    LogWriter.Close()        ' close the file
                End Using
            Catch ex As Exception
                DBG_Excepcion(True, "mdlLOG", "LOG_Debug", "1", , ex.Message)
            End Try
        End If
    End Sub

    Public Sub LOG_DEBUG_ERROR(ByVal sCadena As String)
        If OPC_LOGDebug = True Then
            ' An entry becomes the timestamped message line, a dashed separator line and two empty
            ' lines, because WriteLine adds a third line break after the two appended ones.
            sCadena = "(" & Now.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO) & ") " & sCadena & System.Environment.NewLine
            sCadena = sCadena & "----- ----- ----- ----- ----- ----- ----- ----- ----- ----- ----- ----- " & System.Environment.NewLine & System.Environment.NewLine

            Try
                Using LogWriter As New IO.StreamWriter(sPathLOG_DEBUG_ERROR, True, System.Text.Encoding.Default)
                    LogWriter.WriteLine(sCadena)

                    LogWriter.Flush()        ' update underlying file
                    LogWriter.Close()        ' close the file
                End Using
            Catch ex As Exception
                DBG_Excepcion(True, "mdlLOG", "LOG_Debug_ERROR", "1", , ex.Message)
            End Try
        End If
    End Sub

End Module
