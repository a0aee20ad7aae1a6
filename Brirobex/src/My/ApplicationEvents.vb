Imports System.Globalization
Imports System.Threading

Namespace My

    ' The events of the application (Startup, Shutdown...), beside its generated part Application.Designer.vb.
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            DefineCultura()
        End Sub

        ''' <summary>
        ''' The code was written for the regional settings whose short date is dd-MM-yyyy: it writes
        ''' dates in the culture's short form and compares them with SQL's style 105 (dd-mm-yyyy).
        ''' Mono's pt-PT writes dd/MM/yyyy, so the machine's culture takes that date form.
        ''' </summary>
        Friend Shared Sub DefineCultura()
            Dim cultura As CultureInfo = CType(CultureInfo.CurrentCulture.Clone(), CultureInfo)
            cultura.DateTimeFormat.DateSeparator = "-"
            cultura.DateTimeFormat.ShortDatePattern = "dd-MM-yyyy"
            CultureInfo.DefaultThreadCurrentCulture = cultura
            Thread.CurrentThread.CurrentCulture = cultura
        End Sub

    End Class

End Namespace
