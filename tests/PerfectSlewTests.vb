''' <summary>
''' Each test drives the form as the program makes it, in the folder of App.exe, where the form
''' keeps Perfect_slew.ini, Perfect_slew.log and IMAGE_TO_SOLVE.FIT.
''' </summary>
Public Class PerfectSlewTests
    Implements IDisposable

    ''' <summary>
    ''' Every file path in the tests is built from this folder, so each test reads exactly the ini,
    ''' image and log files the form writes beside App.exe.
    ''' </summary>
    Private Shared ReadOnly Dir As String = IO.Path.GetDirectoryName(GetType(PerfectSlew).Assembly.Location)
    Private Shared ReadOnly Ini As String = IO.Path.Combine(Dir, "Perfect_slew.ini")
    Private Shared ReadOnly Image As String = IO.Path.Combine(Dir, "IMAGE_TO_SOLVE.FIT")
    Private Form As PerfectSlew

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test. Deleting the ini
    ''' makes each form start from defaults, and deleting the image means any image read later was
    ''' written during that test. File.Delete does nothing when the file is absent.
    ''' </summary>
    Public Sub New()
        IO.File.Delete(Ini)
        IO.File.Delete(Image)
    End Sub

    ''' <summary>
    ''' Closes the form that Start left open, so the next test's form never runs beside it. Tests
    ''' that close the form themselves set Form to Nothing first, so it is not closed twice.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Close()
    End Sub

    ''' <summary>
    ''' Closing the previous form first keeps one form alive. Tests that call Start twice rely on
    ''' the second form reading what the first one saved. Show raises the form's Load event, and
    ''' after it the tests expect the timer to be enabled and the connections to be logged.
    ''' </summary>
    Private Function Start() As PerfectSlew
        If Form IsNot Nothing Then Form.Close()
        Form = New PerfectSlew()
        Form.Show()
        Return Form
    End Function

    Private Shared Function Log() As String
        ' FileShare.ReadWrite lets the log be read while the form still holds it open for writing.
        ' A read that allowed only other readers would fail against that writer.
        Using Reader As New IO.StreamReader(New IO.FileStream(IO.Path.Combine(Dir, "Perfect_slew.log"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Return Reader.ReadToEnd()
        End Using
    End Function

    Private Shared Sub Click(ByVal Page As TabPage, ByVal Button As Button)
        ' Button.PerformClick does nothing unless the button can be selected, and a button on a
        ' hidden tab page cannot be, so its page is shown first. Saving moves to PageSlew, so
        ' every click names its page.
        CType(Page.Parent, TabControl).SelectedTab = Page
        Button.PerformClick()
    End Sub

    Private Shared Sub Target(ByVal F As PerfectSlew, ParamArray Values() As Decimal)
        ' Values come in the order RA hours, minutes, seconds, then DEC degrees, minutes, seconds.
        ' Each value must lie within its control's range, or setting Value throws.
        F.ra_hor.Value = Values(0) : F.ra_min.Value = Values(1) : F.ra_seg.Value = Values(2)
        F.dec_grad.Value = Values(3) : F.dec_min.Value = Values(4) : F.dec_seg.Value = Values(5)
    End Sub

    Private Shared Function Fields(ByVal F As PerfectSlew) As Decimal()
        ' Uses the same order as Target, so whole arrays can be compared.
        Return {F.ra_hor.Value, F.ra_min.Value, F.ra_seg.Value, F.dec_grad.Value, F.dec_min.Value, F.dec_seg.Value}
    End Function

    ' Lets the form's 1 s Timer tick at least once.
    Private Shared Sub PumpPastATick()
        Dim Watch As Stopwatch = Stopwatch.StartNew()
        While Watch.ElapsedMilliseconds < 1500
            ' A WinForms Timer ticks through the message loop, so sleeping alone would never run
            ' it. DoEvents every 20 ms lets the 1 s tick through, with 500 ms to spare.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub StartShowsSavedSettingsAndConnects()
        ' The expected indexes tie stored values to list positions: Camara=Autoguiado gives camera
        ' 1, ZonaBusca=4 with TipoVentana=0 gives Busqueda 5, BN=3 gives Binning 2 (BN is index
        ' plus one), and Filtro=4 gives filter 4.
        IO.File.WriteAllLines(Ini, {"[Camera]", "Camara=Autoguiado", "Tiempo=20", "BN=3", "Filtro=4",
            "[Elbrus]", "ZonaBusca=4", "TipoVentana=0",
            "[SyncMode]", "WaitDome=True", "TimeDome=60", "Sync2=True", "[Traza]", "Traza=True"})
        Dim F As PerfectSlew = Start()
        Assert.Equal({1, 5, 2, 4}, {F.btnCamara.SelectedIndex, F.Busqueda.SelectedIndex, F.Binning.SelectedIndex, F.Filtro.SelectedIndex})
        Assert.Equal({20D, 60D}, {F.TimeExp.Value, F.TimeDome.Value})
        Assert.True(F.WaitDome.Checked And F.Sync2.Checked And F.btnTraza.Checked)
        Assert.True(F.Timer.Enabled)
        Assert.Contains(": Conectado a Maxim.CCDCamera", Log())
        Assert.Contains(": Conectado a POTH.Telescope", Log())

        IO.File.Delete(Ini)
        ' With no ini, the defaults are expected, and the log is expected to be empty even though
        ' the previous form wrote to it.
        F = Start()
        Assert.Equal({"Principal", "5x5 grados ángulo dual", "1x1", "0"}, {F.btnCamara.Text, F.Busqueda.Text, F.Binning.Text, F.Filtro.Text})
        Assert.False(F.WaitDome.Checked Or F.Sync2.Checked Or F.btnTraza.Checked)
        Assert.Equal("", Log())
    End Sub

    <Fact>
    Public Sub SaveWritesEverySettingAndKeepsOtherSections()
        Dim F As PerfectSlew = Start()
        ' Written after Start, so the form never read this file. Saving is expected to keep [Otro]
        ' and to overwrite Modo=7 with 1.
        IO.File.WriteAllLines(Ini, {"[Otro]", "Clave=Valor", "[Camera]", "Modo=7"})
        F.btnCamara.SelectedIndex = 1
        F.Busqueda.SelectedIndex = 1
        F.TimeExp.Value = 15
        F.Binning.SelectedIndex = 3
        F.Filtro.SelectedIndex = 6
        F.WaitDome.Checked = True
        F.TimeDome.Value = 30
        F.btnTraza.Checked = True
        Click(F.PageConfigure, F.Almacena)

        Dim Saved As New IniFile(Ini)
        Assert.Equal({"Autoguiado", "15", "4", "1", "6"}, {"Camara", "Tiempo", "BN", "Modo", "Filtro"}.Select(Function(K) Saved.ReadValue("Camera", K)))
        Assert.Equal({"2", "1"}, {Saved.ReadValue("Elbrus", "TipoVentana"), Saved.ReadValue("Elbrus", "ZonaBusca")})
        Assert.Equal({"True", "30", "False", "True"}, {Saved.ReadValue("SyncMode", "WaitDome"), Saved.ReadValue("SyncMode", "TimeDome"), Saved.ReadValue("SyncMode", "Sync2"), Saved.ReadValue("Traza", "Traza")})
        Assert.Equal("Valor", Saved.ReadValue("Otro", "Clave"))
        ' A single [Camera] heading shows that the keys were updated inside the existing section
        ' and no second section was appended.
        Assert.Single(IO.File.ReadAllLines(Ini), "[Camera]")
        Assert.Contains(": Almacenada configuración", Log())
        Assert.Same(F.PageSlew, F.Pestañas.SelectedTab)

        F.btnTraza.Checked = False
        Click(F.PageConfigure, F.Almacena)
        Assert.Equal("False", Saved.ReadValue("Traza", "Traza"))
        ' Splitting on the message gives one more piece than there are matches, so exactly one
        ' save was logged; the save made with trace off added no line.
        Assert.Single(Log().Split({": Almacenada configuración"}, StringSplitOptions.None).Skip(1))
    End Sub

    <Fact>
    Public Sub EverySettingComesBackAfterSave()
        ' Eight rounds cover every Busqueda index from 0 to 7. Through Mod they also cover both
        ' cameras, all four binnings, filters 0 to 6 (7 Mod 7 wraps to 0) and both states of each
        ' check box.
        For Choice As Integer = 0 To 7
            Dim F As PerfectSlew = Start()
            F.Busqueda.SelectedIndex = Choice
            F.btnCamara.SelectedIndex = Choice Mod 2
            F.TimeExp.Value = 5 + Choice
            F.Binning.SelectedIndex = Choice Mod 4
            F.Filtro.SelectedIndex = Choice Mod 7
            F.WaitDome.Checked = Choice Mod 2 = 0
            F.TimeDome.Value = 100 + Choice
            F.Sync2.Checked = Choice Mod 3 = 0
            F.btnTraza.Checked = Choice Mod 2 = 1
            Click(F.PageConfigure, F.Almacena)

            ' Start closes F first, so Again can only get these values from the ini that Almacena
            ' wrote.
            Dim Again As PerfectSlew = Start()
            Assert.Equal({Choice, Choice Mod 2, Choice Mod 4, Choice Mod 7}, {Again.Busqueda.SelectedIndex, Again.btnCamara.SelectedIndex, Again.Binning.SelectedIndex, Again.Filtro.SelectedIndex})
            Assert.Equal({5D + Choice, 100D + Choice}, {Again.TimeExp.Value, Again.TimeDome.Value})
            Assert.Equal({Choice Mod 2 = 0, Choice Mod 3 = 0, Choice Mod 2 = 1}, {Again.WaitDome.Checked, Again.Sync2.Checked, Again.btnTraza.Checked})
        Next
    End Sub

    <Fact>
    Public Sub GetRaDecReadsTheMount()
        Dim F As PerfectSlew = Start()
        Target(F, 5, 30, 15, 40, 20, 10)
        Click(F.PageSlew, F.Obtener)
        ' The mount starts at zero, so every value typed in by Target must be replaced.
        Assert.Equal({0D, 0D, 0D, 0D, 0D, 0D}, Fields(F))
    End Sub

    <Fact>
    Public Sub TimerColoursTheFieldsByTheMount()
        Dim F As PerfectSlew = Start()
        F.dec_seg.Value = 2
        ' Two DEC seconds are enough for the fields to differ from the mount.
        Assert.False(F.Same_RADEC())
        PumpPastATick()
        ' An RA field turns coral too, though only dec_seg changed: the colour reflects the whole
        ' position.
        Assert.Equal(Color.LightCoral, F.ra_hor.BackColor)
        Assert.Equal(Color.LightCoral, F.dec_seg.BackColor)

        F.dec_seg.Value = 0
        Assert.True(F.Same_RADEC())
        PumpPastATick()
        Assert.Equal(Color.White, F.ra_hor.BackColor)
        Assert.Equal(Color.White, F.dec_seg.BackColor)
    End Sub

    <Fact>
    Public Sub TraceLogsEachStepUntilClosing()
        Dim F As PerfectSlew = Start()
        F.btnTraza.Checked = True
        Click(F.PageConfigure, F.Almacena)
        Click(F.PageSlew, F.Obtener)
        F.Close()
        ' Cleared so that Dispose does not close the form again.
        Form = Nothing
        Dim Lines() As String = Log().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        ' Each log line is a time, ": " and then a message. The first ": " ends the time, because
        ' a time such as 21:05:09 has no space after its colons.
        Assert.Equal({": Almacenada configuración", ": Inicio de Get Ra/Dec", ": Fin de Get Ra/Dec", ": Perfect_slew finalizado"},
            Lines.Select(Function(Line) Line.Substring(Line.IndexOf(": "))))
        Assert.All(Lines, Sub(Line) Assert.True(Date.TryParse(Line.Substring(0, Line.IndexOf(": ")), Nothing)))
    End Sub

    <Fact>
    Public Sub SlewSyncWithTheMainCamera()
        Dim F As PerfectSlew = Start()
        F.TimeExp.Value = 12
        F.Binning.SelectedIndex = 1
        F.Filtro.SelectedIndex = 3
        F.btnTraza.Checked = True
        Click(F.PageConfigure, F.Almacena)
        Target(F, 5, 30, 15, 40, 20, 10)
        Click(F.PageSlew, F.Sync)

        Assert.True(F.Same_RADEC())
        Dim Header As String = IO.File.ReadAllText(Image)
        ' Values are right-justified to column 30. Binning index 1 gives XBINNING 2, and filter
        ' index 3 gives FILTER 3.
        Assert.StartsWith("SIMPLE  =                    T", Header)
        Assert.Contains("EXPTIME =                   12", Header)
        Assert.Contains("XBINNING=                    2", Header)
        Assert.Contains("YBINNING=                    2", Header)
        Assert.Contains("FILTER  =                    3", Header)
        Assert.Contains(": Realizado slew inicial", Log())
        Assert.Contains(": Elbrus resolvió la foto", Log())
        Assert.Contains(": Realizado re-slew", Log())
        Assert.Contains(": Fin de Slew+Sync", Log())
    End Sub

    <Fact>
    Public Sub SlewSyncWithTheGuiderTwiceAfterTheDome()
        Dim F As PerfectSlew = Start()
        F.btnCamara.SelectedIndex = 1
        F.Binning.SelectedIndex = 2
        F.Sync2.Checked = True
        F.WaitDome.Checked = True
        F.TimeDome.Value = 5
        F.btnTraza.Checked = True
        Click(F.PageConfigure, F.Almacena)
        Target(F, 1, 2, 3, 4, 5, 6)
        Click(F.PageSlew, F.Sync)

        Assert.True(F.Same_RADEC())
        ' Guider binning index 2 gives 3, and the guider's image has no FILTER card.
        Assert.Contains("XBINNING=                    3", IO.File.ReadAllText(Image))
        Assert.DoesNotContain("FILTER", IO.File.ReadAllText(Image))
        Dim Text As String = Log()
        Assert.True(Text.IndexOf(": Fin de espera de la cúpula") < Text.IndexOf(": Iteración: 2"))
        ' With Sync2 on, the iterations count down from 2 to 1, and each one re-slews.
        Assert.True(Text.IndexOf(": Iteración: 2") < Text.IndexOf(": Iteración: 1"))
        ' The count of pieces minus one is the number of re-slews.
        Assert.Equal(2, Text.Split({": Realizado re-slew"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub GetRaDecAfterASlewSouthKeepsTheSign()
        Dim F As PerfectSlew = Start()
        Click(F.PageConfigure, F.Almacena)
        ' A southern target carries its minus sign on the degrees.
        Target(F, 3, 4, 5, -12, 30, 45)
        Click(F.PageSlew, F.Sync)
        ' Zeroing the fields shows that Obtener fills them from the mount, not from the values
        ' left over from Target.
        Target(F, 0, 0, 0, 0, 0, 0)
        Click(F.PageSlew, F.Obtener)
        Assert.Equal({3D, 4D, 5D, -12D, 30D, 45D}, Fields(F))

        ' With 0 degrees the sign cannot sit on the degrees, so minutes and seconds carry it, and
        ' it must come back on them.
        Target(F, 3, 4, 5, 0, -30, -45)
        Click(F.PageSlew, F.Sync)
        Target(F, 0, 0, 0, 0, 0, 0)
        Click(F.PageSlew, F.Obtener)
        Assert.Equal({3D, 4D, 5D, 0D, -30D, -45D}, Fields(F))
    End Sub
End Class
