Imports System.IO
Imports System.Runtime.CompilerServices
Imports TorviDex
Imports TorviDex.Input

' TorviDex against the tax authority's series service as FrmSerial.SerialComunicate.vb reaches it; the name resolves to
' this machine's stand-in (stubs/AtWebServices), started by scripts/services.sh with the sub-user below.
Public Class TorviDexTests

    ''' <summary>
    ''' Every proxy built here uses this address, so all tests talk to the same service and see the
    ''' series it already keeps.
    ''' </summary>
    Private Const Url As String = "https://servicos.portaldasfinancas.gov.pt:422/SeriesWSService"

    ''' <summary>
    ''' CallerFilePath makes the compiler fill here with this source file's path, so the
    ''' certificates are found from the source tree, two folders up, whatever the working directory;
    ''' callers must pass only name.
    ''' </summary>
    Private Shared Function CertFile(name As String, <CallerFilePath> Optional here As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(here), "..", "..", "stubs", "AtWebServices", "certs", name)
    End Function

    Private Shared Function NewProxy(password As String) As SeriesWSProxy
        ' Only the password varies between tests, so the wrong-password test differs from the good
        ' case in nothing else.
        Dim service As New ServiceConnParam(Url, "999999990/1", password, CertFile("ChaveCifraPublicaAT2027.cer"), CertFile("999999990.pfx"), "brirobex")
        Return New SeriesWSProxy("666", service)
    End Function

    <Fact>
    Public Sub RegistaSerie_IsFoundByConsult_CannotBeRegisteredTwice_AndIsCancelled()
        ' The stand-in keeps series for its lifetime, so each run registers a new one.
        Dim serie As String = "T" & DateTime.Now.ToString("MMddHHmmssfff")
        Dim proxy = NewProxy("brirobex-at")
        Dim registar As New SeriesRegistarParam(serie, SeriesWSProxy.SerieTipoEnum.N, SeriesWSProxy.TipoDocEnum.FT, 1, Date.Today)

        Dim registered = proxy.RegistaSerie(registar)
        ' A Nothing result fails with proxy.Errors as the message, so a failed call shows the
        ' proxy's own errors in the test output.
        Assert.True(registered IsNot Nothing, proxy.Errors)
        Assert.Equal("2001", registered.infoResultOper.codResultOper)
        ' Assert.Single both checks that exactly one series came back and returns it for the
        ' checks below.
        Dim info = Assert.Single(registered.infoSerie)
        Assert.Equal("SI", info.classeDoc)
        Assert.Equal("A", info.estado)
        Assert.Equal("999999990", info.nifComunicou)

        ' The consult filters only by the series name and FT; its validation code must match the
        ' one given at registration.
        Dim found = proxy.ConsultarSeries(New SeriesConsultarParam(serie, Nothing, Nothing, SeriesWSProxy.TipoDocEnum.FT, Nothing, Nothing, Nothing, Nothing, Nothing))
        Assert.Equal("2002", found.infoResultOper.codResultOper)
        Assert.Equal(info.codValidacaoSerie, Assert.Single(found.infoSerie).codValidacaoSerie)

        ' Registering the same parameters again must give a different result code and no series.
        Dim again = proxy.RegistaSerie(registar)
        Assert.NotEqual("2001", again.infoResultOper.codResultOper)
        Assert.True(again.infoSerie Is Nothing OrElse again.infoSerie.Length = 0)

        ' Cancelling needs the validation code from the registration; afterwards the series'
        ' estado moves from "A" to "N".
        Dim cancelled = proxy.AnularSerie(New SeriesAnularParam(serie, SeriesWSProxy.TipoDocEnum.FT, info.codValidacaoSerie, SeriesWSProxy.MotivoAnulacaoEnum.ER, True))
        Assert.Equal("2004", cancelled.infoResultOper.codResultOper)
        Assert.Equal("N", Assert.Single(cancelled.infoSerie).estado)
    End Sub

    <Fact>
    Public Sub WrongPassword_FaultIsKeptInErrorsAndBlocksLaterCalls()
        Dim proxy = NewProxy("errada")
        Dim consultar As New SeriesConsultarParam("A", Nothing, Nothing, SeriesWSProxy.TipoDocEnum.FT, Nothing, Nothing, Nothing, Nothing, Nothing)

        ' With a bad password the call gives Nothing and the fault's text stays in proxy.Errors
        ' instead of being thrown.
        Assert.Null(proxy.ConsultarSeries(consultar))
        Assert.Contains("Autenticação", proxy.Errors)
        ' The second call also gives Nothing, so the proxy doesn't recover on its own after the
        ' fault.
        Assert.Null(proxy.ConsultarSeries(consultar))
    End Sub

    <Fact>
    Public Sub SerieWithDoubledSeparator_IsRefusedBeforeConsultAndRegister()
        ' Both checks read Errors straight from the parameter objects, with no proxy or call, so
        ' the doubled separators ("." in one, "-" in the other) are refused when the parameters
        ' are built.
        Dim consultar As New SeriesConsultarParam("A..B", Nothing, Nothing, SeriesWSProxy.TipoDocEnum.FT, Nothing, Nothing, Nothing, Nothing, Nothing)
        Dim registar As New SeriesRegistarParam("A--B", SeriesWSProxy.SerieTipoEnum.N, SeriesWSProxy.TipoDocEnum.FT, 1, Date.Today)

        Assert.Contains("separadores consecutivos", consultar.Errors)
        Assert.Contains("separadores consecutivos", registar.Errors)
    End Sub

End Class
