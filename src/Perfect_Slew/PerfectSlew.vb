' Keeps a form for pointing a telescope at typed RA/DEC coordinates and refining the pointing by
' plate solving. On load it reads saved settings from an INI file beside the assembly, connects to
' MaxIm's camera and telescope and to a POTH telescope object, gets tracking on, copies the mount
' position into the RA/DEC fields and starts a timer. The timer colours those fields by whether
' the mount matches them. The Slew button reads the INI file again, slews, exposes, saves the
' frame to a fixed FITS path, runs the Elbrus solver on it and slews again when the image solves.
' The store button writes the settings to the INI file, and the Slew button refuses to run until
' that file exists.
Imports MaxIm

Namespace Perfect_Slew
Public Class PerfectSlew
    ''' <summary>
    ''' Folder of the running assembly; the INI file, the sync image and the log all live there.
    ''' </summary>
    Private Path As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    Private CfgPath As String = Path & "\Perfect_slew.ini"
    ''' <summary>
    ''' Fixed path that every exposure overwrites and the solver reads, so each save must finish
    ''' before Analyze runs.
    ''' </summary>
    Private SyncImg As String = Path & "\IMAGE_TO_SOLVE.FIT"
    Private Telescopio As POTH.Telescope
    Private AppMaxIm As MaxIm.Application
    Private Camara As CCDCamera
    Private Fichero = CreateObject("Scripting.FileSystemObject")
    ''' <summary>
    ''' The log file is created when the form is constructed, replacing any earlier one, even when
    ''' logging is off; Log only decides whether lines are written to it.
    ''' </summary>
    Private Traza = Fichero.CreateTextFile(Path & "\Perfect_slew.log", True)
    Private Log As Boolean = False

    ''' <summary>
    ''' Blocks the calling thread, here the UI thread, for the given number of milliseconds.
    ''' </summary>
    Private Sub Sleep(ByVal dwMilliseconds As Long)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim confIni As IniFile
        Dim aux As String
        Dim aux2 As String

        ' Without an INI file the controls keep their designer defaults and Log stays False, so
        ' nothing is written to the log during load.
        If (System.IO.File.Exists(CfgPath)) Then
            ' Cargamos parámetros
            confIni = New IniFile(CfgPath)
            aux = confIni.ReadValue("Camera", "Camara")
            ' Any value other than the two known names falls back to index 0.
            If aux = "Principal" Then btnCamara.SelectedIndex = 0 Else If aux = "Autoguiado" Then btnCamara.SelectedIndex = 1 Else btnCamara.SelectedIndex = 0
            ' Inverse of the mapping in Almacena_Click: ZonaBusca 1 uses TipoVentana 1 to 3 for
            ' indexes 0 to 2, and ZonaBusca 2, 3, 4, 8 and 9 select indexes 3 to 7, so ZonaBusca 8
            ' selects index 6. An unknown ZonaBusca selects index 2, while ZonaBusca 1 with an
            ' unknown TipoVentana leaves the index unchanged.
            aux = confIni.ReadValue("Elbrus", "ZonaBusca")
            If aux = "1" Then
                aux2 = confIni.ReadValue("Elbrus", "TipoVentana")
                If aux2 = "1" Then Busqueda.SelectedIndex = 0 Else If aux2 = "2" Then Busqueda.SelectedIndex = 1 Else If aux2 = "3" Then Busqueda.SelectedIndex = 2
            ElseIf aux = "2" Then
                Busqueda.SelectedIndex = 3
            ElseIf aux = "3" Then
                Busqueda.SelectedIndex = 4
            ElseIf aux = "4" Then
                Busqueda.SelectedIndex = 5
            ElseIf aux = "8" Then
                Busqueda.SelectedIndex = 6
            ElseIf aux = "9" Then
                Busqueda.SelectedIndex = 7
            Else
                Busqueda.SelectedIndex = 2
            End If
            TimeExp.Value = confIni.ReadValue("Camera", "Tiempo")
            ' The INI stores the binning factor itself, so the list index is BN - 1; BN 2 selects
            ' index 1.
            Binning.SelectedIndex = CInt(confIni.ReadValue("Camera", "BN")) - 1
            Filtro.SelectedIndex = confIni.ReadValue("Camera", "Filtro")
            ' WaitDome, Sync2 and Traza are stored as True/False text and converted to Boolean
            ' here; only True changes a checkbox, so False leaves its default.
            If confIni.ReadValue("SyncMode", "WaitDome") Then WaitDome.Checked = True
            TimeDome.Value = CInt(confIni.ReadValue("SyncMode", "TimeDome"))
            If confIni.ReadValue("SyncMode", "Sync2") Then Sync2.Checked = True
            If confIni.ReadValue("Traza", "Traza") Then
                btnTraza.Checked = True
                Log = True
            End If
        End If

        If Log Then Traza.WriteLine(Date.Now & ": Leida configuración")

        ' Ahora configuramos Maxim, POTH, etc
        AppMaxIm = CreateObject("MaxIm.Application")
        If Log Then Traza.WriteLine(Date.Now & ": Conectado a Maxim")
        Camara = AppMaxIm.CCDCamera
        ' Each connection is requested and then checked; on failure the message is shown and End
        ' stops the whole application.
        Camara.LinkEnabled = True
        If Not Camara.LinkEnabled Then
            If Log Then Traza.WriteLine(Date.Now & ": ERROR: Problema en conexión a Maxim.CCDCamera")
            MsgBox("ERROR: Problema en conexión a Maxim.CCDCamera")
            End
        End If
        If Log Then Traza.WriteLine(Date.Now & ": Conectado a Maxim.CCDCamera")
        AppMaxIm.TelescopeConnected = True
        If Not AppMaxIm.TelescopeConnected Then
            If Log Then Traza.WriteLine(Date.Now & ": ERROR: Problema en conexión a Maxim.Telescope")
            MsgBox("ERROR: Problema en conexión a MaxIm.Telescope")
            End
        End If
        If Log Then Traza.WriteLine(Date.Now & ": Conectado a Maxim.Telescope")

        ' A separate POTH telescope object does all coordinate reads and slews, while MaxIm's
        ' telescope link is only connected.
        Telescopio = CreateObject("POTH.Telescope")
        If Log Then Traza.WriteLine(Date.Now & ": Conectado a POTH")
        Telescopio.Connected = True
        If Not Telescopio.Connected Then
            If Log Then Traza.WriteLine(Date.Now & ": ERROR: Problema en conexión a POTH")
            MsgBox("ERROR: Problema en conexión a POTH")
            End
        End If
        If Log Then Traza.WriteLine(Date.Now & ": Conectado a POTH.Telescope")

        ' If the driver allows it, tracking is switched on directly; otherwise the user is
        ' prompted again and again until the mount reports tracking.
        If Telescopio.CanSetTracking Then
            If Not Telescopio.Tracking Then
                Telescopio.Tracking = True
            End If
        Else
            While Not Telescopio.Tracking
                If Log Then Traza.WriteLine(Date.Now & ": Debe iniciar tracking en la montura")
                MsgBox("Debe iniciar tracking en la montura")
            End While
        End If

        ' Fills the target fields with the current mount position, so the timer starts with
        ' matching, white fields.
        Get_Posicion()
        If Log Then Traza.WriteLine(Date.Now & ": Leidas coordenadas iniciales de montura")
        Timer.Enabled = True
        If Log Then Traza.WriteLine(Date.Now & ": Iniciado Timer")
    End Sub

    ''' <summary>
    ''' Releases the COM references and closes the log, whether or not logging was on.
    ''' </summary>
    Private Sub Form_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Telescopio = Nothing
        AppMaxIm = Nothing
        Camara = Nothing
        If Log Then Traza.WriteLine(Date.Now & ": Perfect_slew finalizado")
        Traza.Close()
    End Sub

    Private Sub Almacena_Click(sender As Object, e As EventArgs) Handles Almacena.Click
        ' Writes every setting on each click and also records the sync image path. Log takes the
        ' checkbox value here, so logging can be switched on or off without restarting.
        Dim confIni As IniFile = New IniFile(CfgPath)

        confIni.WriteValue("SyncMode", "SyncImg", SyncImg)
        If btnCamara.SelectedIndex = 0 Then confIni.WriteValue("Camera", "Camara", "Principal") Else confIni.WriteValue("Camera", "Camara", "Autoguiado")

        ' Encodes the search choice as the TipoVentana and ZonaBusca pair that Form_Load decodes;
        ' indexes 3 to 7 all write TipoVentana 0.
        Select Case Busqueda.SelectedIndex
            Case 0
                confIni.WriteValue("Elbrus", "TipoVentana", 1)
                confIni.WriteValue("Elbrus", "ZonaBusca", 1)
            Case 1
                confIni.WriteValue("Elbrus", "TipoVentana", 2)
                confIni.WriteValue("Elbrus", "ZonaBusca", 1)
            Case 2
                confIni.WriteValue("Elbrus", "TipoVentana", 3)
                confIni.WriteValue("Elbrus", "ZonaBusca", 1)
            Case 3
                confIni.WriteValue("Elbrus", "TipoVentana", 0)
                confIni.WriteValue("Elbrus", "ZonaBusca", 2)
            Case 4
                confIni.WriteValue("Elbrus", "TipoVentana", 0)
                confIni.WriteValue("Elbrus", "ZonaBusca", 3)
            Case 5
                confIni.WriteValue("Elbrus", "TipoVentana", 0)
                confIni.WriteValue("Elbrus", "ZonaBusca", 4)
            Case 6
                confIni.WriteValue("Elbrus", "TipoVentana", 0)
                confIni.WriteValue("Elbrus", "ZonaBusca", 8)
            Case 7
                confIni.WriteValue("Elbrus", "TipoVentana", 0)
                confIni.WriteValue("Elbrus", "ZonaBusca", 9)
            Case Else
                confIni.WriteValue("Elbrus", "TipoVentana", 3)
                confIni.WriteValue("Elbrus", "ZonaBusca", 1)
        End Select

        confIni.WriteValue("Camera", "Tiempo", TimeExp.Value)
        confIni.WriteValue("Camera", "BN", Binning.SelectedIndex + 1)
        confIni.WriteValue("Camera", "Modo", 1)
        confIni.WriteValue("Camera", "Filtro", Filtro.SelectedIndex)
        If WaitDome.Checked Then confIni.WriteValue("SyncMode", "WaitDome", True) Else confIni.WriteValue("SyncMode", "WaitDome", False)
        confIni.WriteValue("SyncMode", "TimeDome", TimeDome.Value)
        If Sync2.Checked Then confIni.WriteValue("SyncMode", "Sync2", True) Else confIni.WriteValue("SyncMode", "Sync2", False)
        If btnTraza.Checked Then
            confIni.WriteValue("Traza", "Traza", True)
            Log = True
        Else
            confIni.WriteValue("Traza", "Traza", False)
            Log = False
        End If

        If Log Then Traza.WriteLine(Date.Now & ": Almacenada configuración")

        ' Switches to the slew tab once the settings are stored.
        Pestañas.SelectedTab = PageSlew
    End Sub

    ''' <summary>
    ''' Compares the typed target with the mount position after rounding both to six decimals, so
    ''' the timer and the Slew button share one definition of a match.
    ''' </summary>
    Public Function Same_RADEC() As Boolean
        Dim RA As Object
        Dim DEC As Object
        Dim ra_aux As Object
        Dim dec_aux As Object

        ' The sign is carried by the degrees field, or by minutes and seconds when the degrees are
        ' 0. For example, -12° 30' 0" becomes -12 - 0.5 = -12.5, 0° -30' 0" becomes -0.5, and
        ' 5h 30m 15s becomes 5 + 0.5 + 0.0041667 = 5.504167.
        RA = ra_hor.Value + (ra_min.Value / 60) + (ra_seg.Value / 3600)
        If dec_grad.Value >= 0 Then
            DEC = dec_grad.Value + (dec_min.Value / 60) + (dec_seg.Value / 3600)
        Else
            DEC = dec_grad.Value - (dec_min.Value / 60) - (dec_seg.Value / 3600)
        End If
        ra_aux = Math.Abs(Math.Round(CDec(RA), 6) - Math.Round(CDec(Telescopio.RightAscension), 6))
        dec_aux = Math.Abs(Math.Round(CDec(DEC), 6) - Math.Round(CDec(Telescopio.Declination), 6))
        ' The tolerance 0.000277 is just under 1/3600 (0.0002778), so under one second of RA hours
        ' and one arc-second of DEC. For example, a typed RA of 5.504167 against a mount RA of
        ' 5.504400 differs by 0.000233 and counts as the same.
        If ra_aux <= 0.000277 And dec_aux <= 0.000277 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Runs from the end of Form_Load onward and queries the mount on every tick; white means the
    ''' fields match the mount, light coral means a slew is needed or the fields were edited.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        If Same_RADEC() Then
            ra_hor.BackColor = Color.White
            ra_min.BackColor = Color.White
            ra_seg.BackColor = Color.White
            dec_grad.BackColor = Color.White
            dec_min.BackColor = Color.White
            dec_seg.BackColor = Color.White
        Else
            ra_hor.BackColor = Color.LightCoral
            ra_min.BackColor = Color.LightCoral
            ra_seg.BackColor = Color.LightCoral
            dec_grad.BackColor = Color.LightCoral
            dec_min.BackColor = Color.LightCoral
            dec_seg.BackColor = Color.LightCoral
        End If
    End Sub

    ''' <summary>
    ''' Splits each decimal value into whole units, minutes and seconds by truncating and carrying
    ''' the remainder times 60. For example, RA 5.5042 gives 5 h; 0.5042 * 60 = 30.252 gives 30 m;
    ''' 0.252 * 60 = 15.12 rounds to 15 s.
    ''' </summary>
    Private Sub Get_Posicion()
        Dim aux As Double

        ra_hor.Value = Fix(Telescopio.RightAscension)
        aux = (Telescopio.RightAscension - ra_hor.Value) * 60
        ra_min.Value = Fix(aux)
        aux = (aux - ra_min.Value) * 60
        ' Rounding can yield 60, so the seconds are capped at 59 instead of carrying into the
        ' minutes.
        ra_seg.Value = Math.Min(Math.Round(CDec(aux), 0), 59D)

        dec_grad.Value = Fix(Telescopio.Declination)
        aux = (Telescopio.Declination - dec_grad.Value) * 60
        ' Fix truncates toward zero, so a negative DEC leaves a negative remainder. Its absolute
        ' value is taken so that minutes and seconds are shown positive and the sign stays on the
        ' degrees field. Between 0 and -1 degrees the degrees field is 0, so minutes and seconds
        ' stay negative and carry the sign.
        If dec_grad.Value < 0 Then aux = Math.Abs(aux)
        dec_min.Value = Fix(aux)
        aux = (aux - dec_min.Value) * 60
        ' Also clamped at -59, because between 0 and -1 degrees the seconds can be negative.
        dec_seg.Value = Math.Max(Math.Min(Math.Round(CDec(aux), 0), 59D), -59D)
    End Sub

    ''' <summary>
    ''' Reloads the fields from the mount; the button colour and the wait cursor mark the call while
    ''' it runs.
    ''' </summary>
    Private Sub obtener_Click(sender As Object, e As EventArgs) Handles Obtener.Click

        If Log Then Traza.WriteLine(Date.Now & ": Inicio de Get Ra/Dec")
        Obtener.BackColor = Color.LightCoral
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Get_Posicion()

        Obtener.BackColor = Color.Transparent
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Log Then Traza.WriteLine(Date.Now & ": Fin de Get Ra/Dec")
    End Sub

    ''' <summary>
    ''' Handles the Sync button. The settings are read from the INI file, not from the controls, so
    ''' unsaved edits on the settings tab have no effect.
    ''' </summary>
    Private Sub Slew_Click(sender As Object, e As EventArgs) Handles Sync.Click
        ' Variables del punto de observación
        Dim RA As Object
        Dim DEC As Object
        ' Variables de configuración
        Dim TipoCamara As Object
        Dim Tiempo As Object
        Dim BN As Object
        Dim Filtro As Object
        Dim TipoVentana As Object
        Dim ZonaBusca As Object
        Dim WaitDome As Object
        Dim TimeDome As Object
        Dim Sync2 As Object
        ' Variables auxiliares
        Dim ConfIni As IniFile
        Dim Iteracion As Object
        Dim imaviewer As Document
        Dim Elbrus As Object

        If Log Then Traza.WriteLine(Date.Now & ": Inicio de Slew+Sync")
        Sync.BackColor = Color.LightCoral
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If Not (System.IO.File.Exists(CfgPath)) Then
            If Log Then Traza.WriteLine(Date.Now & ": ERROR: Perfect_slew debe configurarse previamente")
            MsgBox("ERROR: Perfect_slew debe configurarse previamente")
        Else
            ' Cargamos parámetros
            ConfIni = New IniFile(CfgPath)
            ' The flags are compared with the text True, matching how Almacena_Click writes them.
            WaitDome = ConfIni.ReadValue("SyncMode", "WaitDome") = "True"
            TimeDome = ConfIni.ReadValue("SyncMode", "TimeDome")
            Sync2 = ConfIni.ReadValue("SyncMode", "Sync2") = "True"
            TipoCamara = ConfIni.ReadValue("Camera", "Camara")
            Tiempo = ConfIni.ReadValue("Camera", "Tiempo")
            BN = ConfIni.ReadValue("Camera", "BN")
            Filtro = ConfIni.ReadValue("Camera", "Filtro")
            TipoVentana = ConfIni.ReadValue("Elbrus", "TipoVentana")
            ZonaBusca = ConfIni.ReadValue("Elbrus", "ZonaBusca")

            If Log Then Traza.WriteLine(Date.Now & ": Cargados parámetros de configuración")

            ' Cargamos las coordenadas destino
            RA = ra_hor.Value + (ra_min.Value / 60) + (ra_seg.Value / 3600)
            If dec_grad.Value >= 0 Then
                DEC = dec_grad.Value + (dec_min.Value / 60) + (dec_seg.Value / 3600)
            Else
                DEC = dec_grad.Value - (dec_min.Value / 60) - (dec_seg.Value / 3600)
            End If
            If Log Then Traza.WriteLine(Date.Now & ": Leidas coordenadas de destino")

            ' The first slew is skipped when the mount already matches within the Same_RADEC
            ' tolerance.
            If Not Same_RADEC() Then
                Telescopio.SlewToCoordinates(RA, DEC)
                If Log Then Traza.WriteLine(Date.Now & ": Realizado slew inicial")
            End If

            ' Preparamos la cámara
            If TipoCamara = "Principal" Then
                ' The main camera uses BinX and BinY and the guider its own binning; the same
                ' setting picks the exposure call used below.
                Camara.BinX = CInt(BN)
                Camara.BinY = CInt(BN)
            Else
                Camara.GuiderBinning = CInt(BN)
            End If
            If Log Then Traza.WriteLine(Date.Now & ": Ajustado binning")

            ' Hacemos el wait de la cupula
            If WaitDome Then
                ' TimeDome is stored in seconds, so it is multiplied by 1000 to get milliseconds.
                Sleep(TimeDome * 1000)
                If Log Then Traza.WriteLine(Date.Now & ": Fin de espera de la cúpula")
            End If

            ' Preparamos el Elbrus
            Elbrus = CreateObject("Elbrus.ImageSolver")
            ' The solver is set up once and reused on every pass; it reads its image from SyncImg,
            ' so each exposure must be saved there before Analyze.
            Elbrus.EstimatedCoordinatesFrom = 1
            Elbrus.SkyZone = ZonaBusca
            Elbrus.SkyWindowType = TipoVentana
            Elbrus.ImagePath = SyncImg

            If Log Then Traza.WriteLine(Date.Now & ": Iniciado y configurado Elbrus")

            ' Ahora hacemos las syncronizaciones
            Iteracion = 1
            ' With Sync2 the expose, solve and slew steps run twice instead of once.
            If Sync2 Then Iteracion = 2

            While Iteracion > 0
                If Log Then Traza.WriteLine(Date.Now & ": Iteración: " & Iteracion)
                ' Sacamos la foto de sincronización y la guardamos
                If TipoCamara = "Principal" Then
                    ' Polls until the image is ready, keeping the UI thread busy for the whole
                    ' exposure; the guider branch polls until the guider stops running.
                    Camara.Expose(CInt(Tiempo), 1, CInt(Filtro))
                    Do
                    Loop While Camara.ImageReady = False
                Else
                    Camara.GuiderExpose(CInt(Tiempo))
                    Do
                    Loop While Camara.GuiderRunning = True
                End If
                If Log Then Traza.WriteLine(Date.Now & ": Realizada la foto de sincronización")

                ' The newest exposure is taken as MaxIm's current document, saved as FITS over the
                ' previous sync image and then closed.
                imaviewer = AppMaxIm.CurrentDocument
                imaviewer.SaveFile(SyncImg, MaxIm.ImageFormatType.mxFITS, False, 1)
                If Log Then Traza.WriteLine(Date.Now & ": Almacena la foto")
                imaviewer.Close()
                If Log Then Traza.WriteLine(Date.Now & ": Cierra la foto")

                ' Ahora hacemos el análisis con Elbrus
                Elbrus.Analyze()
                If Log Then Traza.WriteLine(Date.Now & ": Elbrus realizó el análisis")

                ' Only a solved image triggers the slew to the same RA/DEC again; an unsolved one
                ' is only logged, and the pass still counts toward the total.
                If Elbrus.Solved Then
                    If Log Then Traza.WriteLine(Date.Now & ": Elbrus resolvió la foto")
                    ' Volvemos a hacer el Slew
                    Telescopio.SlewToCoordinates(RA, DEC)
                    If Log Then Traza.WriteLine(Date.Now & ": Realizado re-slew")
                    If Sync2 Then
                        ' With Sync2, a 10 second pause follows each slew that comes after a
                        ' solve.
                        Sleep(10000)
                    End If
                Else
                    If Log Then Traza.WriteLine(Date.Now & ": Elbrus no pudo resolver la foto")
                End If
                Iteracion = Iteracion - 1
            End While
            ' Liberamos memoria
            Elbrus = Nothing
            ' The references are dropped and a collection is forced so that the solver and
            ' document wrappers can be collected.
            imaviewer = Nothing
            GC.Collect()
        End If

        ' The button colour and the cursor are restored on both paths, including when no INI file
        ' exists.
        Sync.BackColor = Color.Transparent
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If Log Then Traza.WriteLine(Date.Now & ": Fin de Slew+Sync")
    End Sub


End Class
End Namespace
