Imports System.Threading
Imports MelveNix

' The program keeps its state in modules, so the MelveNix tests run one at a time.
<CollectionDefinition("MelveNix", DisableParallelization:=True)>
Public Class ColeccionMelveNix
End Class

Friend Module Comun
    ' Runs the message loop of the test thread until cond holds (False after ms).
    Friend Function Esperar(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > ms Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return True
    End Function

    ' Events of the program's sockets come back through the WinForms message loop of this thread.
    Friend Sub UsarBucleDeMensajes()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' An exception left unhandled in a window's event is written out, not shown as a dialog nobody answers.
        RemoveHandler Application.ThreadException, AddressOf ErrorDeLaInterfaz
        AddHandler Application.ThreadException, AddressOf ErrorDeLaInterfaz
    End Sub

    Private Sub ErrorDeLaInterfaz(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Console.Error.WriteLine(e.Exception.ToString())
    End Sub

    ' The main window, its socket events coming back through this thread's message loop. Its connection
    ' watchdog reads the login form, which the tests do not create, so it stays off.
    Friend Sub NuevaVentanaPrincipal()
        UsarBucleDeMensajes()
        fMainForm = New frmMain
        fMainForm.tmrConectadoAServer.Enabled = False
    End Sub

    ' Runs accion on the message loop once a visible form of type T (meeting cond) is up, e.g. a modal dialog.
    ' It gives up when the main window is replaced (a later test), so it never answers another test's dialog.
    Friend Sub AlAbrirse(Of T As Form)(ByVal accion As Action(Of T), Optional ByVal cond As Func(Of T, Boolean) = Nothing)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        Dim fPrincipal As frmMain = fMainForm
        AddHandler tmr.Tick, Sub()
                                 If fMainForm IsNot fPrincipal Then tmr.Stop() : Return
                                 Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (cond Is Nothing OrElse cond(x)))
                                 If f Is Nothing Then Return
                                 tmr.Stop()
                                 accion(f)
                             End Sub
        tmr.Start()
    End Sub

    ' Runs prueba with ci as the thread's culture, then puts the previous one back.
    Friend Sub EnCultura(ByVal ci As Globalization.CultureInfo, ByVal prueba As Action)
        Dim ciAntes As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = ci
        Try
            prueba()
        Finally
            Thread.CurrentThread.CurrentCulture = ciAntes
        End Try
    End Sub
End Module
