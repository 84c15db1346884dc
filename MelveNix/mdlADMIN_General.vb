' Shared helpers for the admin screens. They cover guards that stop changes for test users,
' rounding a time down to its quarter hour, swapping decimal separators, pumping the message loop,
' and normalising a host or IP string. The module also holds one shared clsDatosParaGCE instance.
Option Explicit On

Imports DevExpress.XtraEditors

Module mdlADMIN_General
    Public cDatosParaGCE As New clsDatosParaGCE

    ''' <summary>
    ''' The warning is shown here, so a caller only has to exit when the result is True.
    ''' </summary>
    Public Function ES_USUARIO_DE_PRUEBAS() As Boolean
        ES_USUARIO_DE_PRUEBAS = False
        If (mdlADMIN_Comunicaciones.USUARIO_DE_PRUEBAS = True) Then
            ES_USUARIO_DE_PRUEBAS = True
            Beep()
            XtraMessageBox.Show("Su usuario no permite realizar los cambios solicitados", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Function

    ''' <summary>
    ''' This always returns False, so this check never blocks a save.
    ''' </summary>
    Public Function ES_AGRUPACION_DE_PRUEBAS() As Boolean
        ES_AGRUPACION_DE_PRUEBAS = False
    End Function

    ''' <summary>
    ''' Rounds down to the quarter hour. Minutes 1 to 14 match no branch and are subtracted whole:
    ''' 10:08 becomes 10:00, and 10:37 loses 7 minutes to become 10:30.
    ''' </summary>
    Public Function QH_ObtenerQHDeHora(ByVal dHoraMinuto As Date) As Date
        Dim iMinutos As Integer
        Dim dInicio As Date

        iMinutos = dHoraMinuto.Minute
        If (iMinutos <> 0) And (iMinutos <> 15) And (iMinutos <> 30) And (iMinutos <> 45) Then
            If (iMinutos > 15) And (iMinutos < 30) Then
                iMinutos = iMinutos - 15
            ElseIf (iMinutos > 30) And (iMinutos < 45) Then
                iMinutos = iMinutos - 30
            ElseIf (iMinutos > 45) Then
                iMinutos = iMinutos - 45
            End If
            dHoraMinuto = dHoraMinuto.AddMinutes(iMinutos * (-1))
        End If
        ' The date is fixed at 1/1/1 and the seconds are dropped, so results compare by time of
        ' day alone.
        dInicio = New Date(1, 1, 1, dHoraMinuto.Hour, dHoraMinuto.Minute, 0)
        QH_ObtenerQHDeHora = dInicio
    End Function

    ''' <summary>
    ''' The argument is an Object, so Replace binds at run time. Under a comma culture, "3.5"
    ''' becomes "3,5".
    ''' </summary>
    Public Function ReemplazaDecimal_ALocal(ByVal sValorOriginal As Object) As String
        Return sValorOriginal.Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
    End Function

    Public Function ReemplazaDecimal_AAmericano(ByVal sValorOriginal As Object) As String
        Return sValorOriginal.Replace(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
    End Function

    ''' <summary>
    ''' Any exception thrown while pumping messages is swallowed.
    ''' </summary>
    Public Sub Mi_DoEvents()
        Try
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    Public Function DameHost_o_IPValida(ByVal sHostName As String) As String
        ' Cambiamos los separadores decimales por puntos.
        sHostName = sHostName.Replace(SeparadorDecimal, ".")
        ' ¿Es una IP o un HOST?
        ' Si lo que nos han pasado es una IP, nos aseguramos de que sea una IP válida.
        Dim asIP As String() = sHostName.Split(CChar("."))
        ' Only four-part strings are checked. Each part must be numeric and between 1 and 255, and
        ' the loop stops at the first part that fails.
        If (asIP.Length = 4) Then
            Dim bCorrectos As Boolean = True
            Dim i As Integer
            For i = 0 To 3
                Dim bCorrecto As Boolean = False
                If (IsNumeric(asIP(i))) Then
                    Dim iMinimoValido As Integer = 1
                    If (i = 0) Or (i = 3) Then iMinimoValido = 1
                    If (CType(asIP(i), Integer) >= iMinimoValido) And (CType(asIP(i), Integer) <= 255) Then bCorrecto = True
                End If
                If (bCorrecto = False) Then
                    bCorrectos = False
                    Exit For
                End If
            Next
        End If
        Return sHostName
    End Function
End Module
