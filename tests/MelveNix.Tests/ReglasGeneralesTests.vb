Imports System.Globalization
Imports System.Threading
Imports MelveNix

' Issue 11: the rules of mdlGeneral that the jobs rest on.
<Collection("MelveNix")>
Public Class ReglasGeneralesTests

    <Fact>
    Public Sub CuartoDeHora_IdaYVuelta()
        Assert.Equal(0, QH_Desde_Hora(#12:14:59 AM#))
        Assert.Equal(1, QH_Desde_Hora(#12:15:00 AM#))
        Assert.Equal(95, QH_Desde_Hora(#11:59:59 PM#))
        Assert.Equal("00:00", Hora_Desde_QH(0))
        Assert.Equal("23:45", Hora_Desde_QH(95))
        Assert.Equal("00:00", Hora_Desde_QH(96))
        For iQH As Integer = 0 To 95
            Assert.Equal(iQH, QH_Desde_Hora(Date.ParseExact(Hora_Desde_QH(iQH), "HH:mm", CultureInfo.InvariantCulture)))
        Next
    End Sub

    <Fact>
    Public Sub PrimeroYUltimo_DeSemanaYDeMes()
        Assert.Equal(#3/11/2024#, DamePrimeroOUltimo_DeSemana(#3/13/2024 5:30:00 PM#, True))
        Assert.Equal(#3/17/2024#, DamePrimeroOUltimo_DeSemana(#3/13/2024#, False))
        Assert.Equal(#3/11/2024#, DamePrimeroOUltimo_DeSemana(#3/17/2024#, True))
        Assert.Equal(#3/18/2024#, DamePrimeroOUltimo_DeSemana(#3/18/2024#, True))
        Assert.Equal(#2/1/2024#, DamePrimeroOUltimo_DeMes(#2/17/2024#, True))
        Assert.Equal(#2/29/2024#, DamePrimeroOUltimo_DeMes(#2/17/2024#, False))
        Assert.Equal(28, DameDiasDelMes(2023, 2))
        Assert.Equal(#3/23/2024#, DameSemanaDesdeFecha(#3/17/2024#))
        Assert.Equal(#2/14/2024#, DameMesDesdeFecha(#1/15/2024#))
    End Sub

    <Fact>
    Public Sub Temporada_InviernoVerano()
        ' 2024: summer time from 31 March to 27 October.
        Assert.Equal(#3/31/2024#, DiaVerano_INICIO("NACIONAL", #7/1/2024#))
        Assert.Equal(#10/27/2024#, DiaVerano_FIN("NACIONAL", #7/1/2024#))
        Assert.Equal("INVIERNO", TipoDia_InviernoVerano("NACIONAL", #3/30/2024 11:45:00 PM#))
        Assert.Equal("VERANO", TipoDia_InviernoVerano("NACIONAL", #3/31/2024 1:00:00 AM#))
        Assert.Equal("VERANO", TipoDia_InviernoVerano("NACIONAL", #10/26/2024 11:45:00 PM#))
        Assert.Equal("INVIERNO", TipoDia_InviernoVerano("NACIONAL", #10/27/2024 1:00:00 AM#))
        Assert.Equal(1, TipoDia_InviernoVerano_Integer("NACIONAL", #8/15/2023#))
        Assert.Equal(0, TipoDia_InviernoVerano_Integer("NACIONAL", #12/15/2023#))
    End Sub

    <Fact>
    Public Sub N2Local_Y_N2USA_EnAmbosSentidos()
        EnCultura(New CultureInfo("es-ES"), Sub()
                               Assert.Equal("1234,5", N2Local("1234.5"))
                               Assert.Equal(0.25, CDbl(N2Local("0.25")))
                               Assert.Equal("1234.5", N2USA((1234.5).ToString))
                           End Sub)
        EnCultura(New CultureInfo("en-US"), Sub()
                               Assert.Equal("1234.5", N2Local("1234.5"))
                               Assert.Equal("1234.5", N2USA((1234.5).ToString))
                           End Sub)
    End Sub

    <Fact>
    Public Sub DameValorNumerico_CamposVaciosOMalos()
        EnCultura(New CultureInfo("es-ES"), Sub()
                               Assert.Equal(12.5, DameValorNumericoDobleDeCampo("12.5"))
                               Assert.Equal(0.0, DameValorNumericoDobleDeCampo(""))
                               Assert.Equal(0.0, DameValorNumericoDobleDeCampo(Nothing))
                               Assert.Equal(0.0, DameValorNumericoDobleDeCampo(DBNull.Value))
                               Assert.Equal(0.0, DameValorNumericoDobleDeCampo("abc"))
                               Assert.Equal(7, DameValorNumericoEnteroDeCampo("7"))
                               Assert.Equal(0, DameValorNumericoEnteroDeCampo(""))
                               Assert.Equal(0, DameValorNumericoEnteroDeCampo("x1"))
                           End Sub)
    End Sub

    <Fact>
    Public Sub TipoDeUsuario_DelLogin()
        Dim sAntes As String = LOGIN_TipoUsuario
        Try
            LOGIN_TipoUsuario = "ADV"
            Assert.Equal(enTipoDeCliente.ADV, DameTipoUsuario_DelLogin())
            LOGIN_TipoUsuario = " pro "
            Assert.Equal(enTipoDeCliente.PRO, DameTipoUsuario_DelLogin())
            LOGIN_TipoUsuario = ""
            Assert.Equal(enTipoDeCliente.INI, DameTipoUsuario_DelLogin())
            ' The links take the lower of customer and user tier: the tiers must grow.
            Assert.True(enTipoDeCliente.FREE < enTipoDeCliente.INI AndAlso enTipoDeCliente.INI < enTipoDeCliente.PRO AndAlso enTipoDeCliente.PRO < enTipoDeCliente.ADV)
        Finally
            LOGIN_TipoUsuario = sAntes
        End Try
    End Sub
End Class
