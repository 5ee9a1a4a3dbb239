' Edits an ignition map: a parameter grid (grd3), an advance-versus-rpm curve (grd0), tps and gear
' tables (grd1, grd2), and a per-rpm delay table (grdTable) built from them. Nuevo sets the
' parameter fields to defaults and CargarGrid builds the grids from those fields. Opening a .map
' file refills grd3 and the fields through CargarParametro, and the tables through CargarTabla.
' Saving writes the same "key=value" lines back. Grid edits either update a field or redraw a
' curve, and Update (GenerarTabla) turns the grd0 curve and the fields into delay counts; menus,
' toolbar buttons and Ctrl keys all route to the same handlers.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmIgnition
	Inherits System.Windows.Forms.Form

	Private Shared m_InitializingDefInstance As Boolean

	Private Const ignitiontype As String = "2D"
	
	''' <summary>
	''' Map parameters, mirrored as rows of grd3. Nuevo gives them defaults and CargarParametro
	''' overwrites them from a file or from a grd3 edit. The Short ones take Val results by implicit
	''' conversion, so fractions are rounded.
	''' </summary>
	Dim low_rpm_advance As Single
	Dim min_rpm, max_rpm As Short 
	Dim reference As Single
    Dim prescaler As Short
    Dim rpm_step As Short
	Dim delay_multiple As Short
	Dim scr_pulse As Short
	Dim silent_time As Short
	Dim low_rpm_pulse As Short
	Dim pulse_polarity As Short
	Dim ignition_cut_off As Short
	Dim min_engine_rpm As Short
	Dim min_period, high_rpm_multiple, low_rpm_multiple As Short

	''' <summary>
	''' Scratch fields shared as loop counters by dibujar, GenerarTabla, GuardarFichero and
	''' CargarGrid. Because x and oy are Short, the pixel positions dibujar stores in them are
	''' rounded to whole pixels.
	''' </summary>
	Dim i, rpm, x, oy As Short
	''' <summary>
	''' Pixels per data unit, recomputed by each dibujar call from the grid it draws.
	''' </summary>
	Dim escalax, escalay, y As Single
	Dim grd_sel As grid
    ''' <summary>
    ''' Name proposed by the save dialog: "ignition.map" after Nuevo, then the last name saved.
    ''' </summary>
    Dim filename As String
    Dim fnt As New Font("MS Serif", 10)

    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmIgnition)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' These two handlers are wired here rather than with Handles, so removing these lines
        ' silently disconnects the shortcuts and grd3 parameter edits.
        AddHandler MyBase.KeyDown, AddressOf frmIgnition_KeyDown
        AddHandler grd3.ValidateText, AddressOf grd3_ValidateText
    End Sub

    Private Sub frmIgnition_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CargarToolBar()

        grd0.editable = True
        grd1.editable = True
        grd2.editable = True
        grd3.editable = True

        ' Nuevo has to run before DibujaTodo, because dibujar reads the rows of grd0 that
        ' CargarGrid builds.
        Nuevo()

        DibujaTodo()
	
    End Sub

    ''' <summary>
    ''' Only the rpm curve (grd0) is drawn into pic; the gear curve (grd2) goes to pic2 through
    ''' dibujar1, and grd1 is never plotted.
    ''' </summary>
    Private Sub DibujaTodo()

        dibujar2D()

    End Sub

    Private Sub dibujar2D()

        dibujar(grd0, pic)

    End Sub

    Private Sub dibujar1()

        dibujar(grd2, pic2)

    End Sub

    '*************************************************************************
    '
    '       Dibuja la curva de ctl (columna 1 frente a columna 0) en caja
    '
    '*******************************************************************************
    Private Sub dibujar(ByVal ctl As grid, ByVal caja As PictureBox)

        ' The plot area leaves 50 px on the left, 30 px on the right, 10 px at the top and 30 px
        ' at the bottom. That is why the widths below subtract 80 and the heights subtract 40.
        Dim bmp As New Bitmap(caja.ClientSize.Width, caja.ClientSize.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim minx, maxx, maxy, px, py, ax, ay As Single

        ' The x range comes from the first and last data rows, so the rows are taken to be in
        ' ascending order of column 0.
        minx = Val(ctl(1, 0))
        maxx = Val(ctl(ctl.Rows - 1, 0))
        ' With one data row, or equal end values, this keeps the x scale from dividing by zero.
        If maxx <= minx Then maxx = minx + 1
        ' Starting at 1 keeps the y scale finite when every value is zero or negative. Negative
        ' values then plot below the axis.
        maxy = 1
        For i = 1 To ctl.Rows - 1
            If Val(ctl(i, 1)) > maxy Then maxy = Val(ctl(i, 1))
        Next
        ' Example with a 400 x 300 box, x from 5500 to 12000 and maxy 12.6: escalax = 320 / 6500 ≈
        ' 0.0492 and escalay = 260 / 12.6 ≈ 20.63.
        escalax = (bmp.Width - 80) / (maxx - minx)
        escalay = (bmp.Height - 40) / maxy

        g.Clear(caja.BackColor)
        ' Five values on each axis, with their grid lines.
        For i = 0 To 4
            x = 50 + i * (bmp.Width - 80) / 4
            oy = bmp.Height - 30 - i * (bmp.Height - 40) / 4
            g.DrawLine(Pens.LightGray, x, 10, x, bmp.Height - 30)
            g.DrawLine(Pens.LightGray, 50, oy, bmp.Width - 30, oy)
            g.DrawString(CStr(Math.Round(minx + i * (maxx - minx) / 4)), fnt, Brushes.Black, x - 15, bmp.Height - 25)
            g.DrawString(Format(i * maxy / 4, "0.#"), fnt, Brushes.Black, 5, oy - 8)
        Next
        ' The curve, with the current row's point marked.
        For i = 1 To ctl.Rows - 1
            ' With the scales above, the point (6000, 12.6) lands at px ≈ 50 + 500 × 0.0492 ≈ 74.6
            ' and py = 300 − 30 − 260 = 10, the top edge of the plot area.
            px = 50 + (Val(ctl(i, 0)) - minx) * escalax
            py = bmp.Height - 30 - Val(ctl(i, 1)) * escalay
            If i > 1 Then g.DrawLine(Pens.Blue, ax, ay, px, py)
            g.FillRectangle(Brushes.Blue, px - 2, py - 2, 4, 4)
            ' The grid's current row is ringed in red; grd0_RowColChange redraws so the ring
            ' follows the selection.
            If i = ctl.Row Then g.FillEllipse(Brushes.Red, px - 4, py - 4, 8, 8)
            ax = px
            ay = py
        Next

        ' The Graphics is released before the bitmap becomes the box's image, which replaces any
        ' previous drawing.
        g.Dispose()
        caja.Image = bmp

    End Sub

    '*************************************************************************
    '
    '       Interpola el valor y2 a partir de y1,x1, y2 y x
    '
    '*******************************************************************************
    Private Function interpolar(ByRef x1 As Single, ByRef y1 As Single, _
                        ByRef x2 As Single, ByRef y2 As Single, _
                        ByRef x As Single) As Single

        ' Straight-line interpolation between (x1, y1) and (x2, y2). Example: x1 = 6000, y1 = 20,
        ' x2 = 7000, y2 = 30, x = 6500 gives 10 × 500 / 1000 + 20 = 25.
        interpolar = (((y2 - y1) * (x - x1)) / (x2 - x1)) + y1

    End Function


    ''' <summary>
    ''' Projects a point (x, y, height h) onto pic for an oblique view. x moves right and y moves
    ''' left from the centre, both rise by half their value, and 10 pixels of bottom margin are
    ''' kept. With a 584 x 480 box, x = 100, y = 40 and h = 0 give nx = 352 and ny = 400. The
    ''' results are rounded into Short.
    ''' </summary>
    Private Sub perspectiva(ByRef x As Short, ByRef y As Short, ByRef h As Short, ByRef nx As Short, ByRef ny As Short)

        nx = pic.Width / 2 + x - y

        ny = pic.Height - (x / 2) - (y / 2) - h - 10

    End Sub

	Private Sub dibujar2()
		
	End Sub
	
	Public Sub mnAbout_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnAbout.Popup
		' Opening this item's popup runs the same action as clicking it; the Save, Update, Open
		' and New items do the same.
		Call mnAbout_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnAbout.Click
        MsgBox(Me.Text, MsgBoxStyle.Information, "About")
	End Sub

    Public Sub mnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnExit.Click
        Me.Close()
    End Sub

    ' The menus have no shortcuts: the form previews Ctrl+N, Ctrl+O and Ctrl+S.
    Private Sub frmIgnition_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        ' Keys without Ctrl return at once, so ordinary typing into the grids is left alone.
        If Not eventArgs.Control Then Exit Sub
        Select Case eventArgs.KeyCode
            Case Keys.N
                Me.mnNew_Click(mnNew, New System.EventArgs())
            Case Keys.O
                Me.mnOpen_Click(mnOpen, New System.EventArgs())
            Case Keys.S
                Me.mnSave_Click(mnSave, New System.EventArgs())
        End Select
    End Sub
	
	Public Sub mnSave_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSave.Popup
		Call mnSave_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnSave.Click
		'shows dialog box.
        With saveDialog
            ' The dialog is seeded with the current name, so repeated saves default to the same
            ' file.
            .FileName = filename
            .DefaultExt = "*.map"
            .Title = "Save map as..."
            .Filter = "Ignition map file (*.map)|*.map|All files (*.*)|*.*"
            ' A dialog failure or a Cancel leaves the file untouched; error trapping is switched
            ' off again before any writing starts.
            On Error Resume Next
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            If Err.Number Then Exit Sub
            If .FileName = "" Then Exit Sub
            On Error GoTo 0
        End With
		' GuardarFichero takes the name from saveDialog itself, so it relies on this dialog having
		' just returned OK.
		GuardarFichero()

    End Sub

    ''' <summary>
    ''' Writes the map in the format CargarFichero reads: "key=value" for each grd3 row with a key,
    ''' then the tables, "#adv_vs_gear" last.
    ''' </summary>
    Private Sub GuardarFichero()

        filename = saveDialog.FileName
        ' Output mode replaces any existing file. File number 1 is the same one CargarFichero
        ' uses, and each closes it before returning.
        FileOpen(1, filename, OpenMode.Output)
        For i = 1 To grd3.Rows - 1
            ' Only parameters that have a grd3 row are written. CargarGrid creates twelve such
            ' rows, and a loaded file can add others.
            If grd3(i, 0) <> "" Then PrintLine(1, grd3(i, 0) & "=" & grd3(i, 1))
        Next
        PrintLine(1, "#adv_vs_rpm=" & GuardarTabla(grd0))
        PrintLine(1, "#adv_vs_tps=" & GuardarTabla(grd1))
        ' CargarFichero stops reading at this key, so anything written after it would never be
        ' loaded back.
        PrintLine(1, "#adv_vs_gear=" & GuardarTabla(grd2))
        FileClose(1)

    End Sub

    ''' <summary>
    ''' The rows of ctl as "x:y" pairs joined by "|", as CargarTabla reads them.
    ''' </summary>
    Private Function GuardarTabla(ByVal ctl As grid) As String

        Dim cadena As String = ""

        ' Rows (5500, 12.6) and (6000, 14) give "5500:12.6|6000:14". A grid with only its header
        ' row gives "".
        For j As Integer = 1 To ctl.Rows - 1
            If j > 1 Then cadena = cadena & "|"
            cadena = cadena & ctl(j, 0) & ":" & ctl(j, 1)
        Next
        GuardarTabla = cadena

    End Function
	
	Public Sub mnUpdate_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnUpdate.Popup
		Call mnUpdate_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnUpdate.Click
		GenerarTabla()
    End Sub

    ''' <summary>
    ''' One row per rpm from min_rpm to max_rpm: the delay from the pickup pulse, "reference"
    ''' degrees before top dead centre, to the spark at the curve's advance, in multiples of
    ''' delay_multiple microseconds. Beyond the curve's ends the end point's advance holds.
    ''' </summary>
    Private Sub GenerarTabla()

        Dim avance As Single

        ' Keeps the header row and drops the previous results before refilling.
        grdTable.Rows = 1
        grdTable(0, 0) = "rpm"
        grdTable(0, 1) = "delay"
        For rpm = min_rpm To max_rpm Step rpm_step
            ' This default applies when rpm is above every row; it is the last row's advance.
            avance = Val(grd0(grd0.Rows - 1, 1))
            For i = 1 To grd0.Rows - 1
                ' Takes the first row at or above rpm, which assumes grd0 is sorted by rpm. When
                ' that is row 1, rpm is at or below the curve start and row 1's advance is used
                ' unchanged.
                If Val(grd0(i, 0)) >= rpm Then
                    avance = Val(grd0(i, 1))
                    If i > 1 Then avance = interpolar(Val(grd0(i - 1, 0)), Val(grd0(i - 1, 1)), Val(grd0(i, 0)), avance, CSng(rpm))
                    Exit For
                End If
            Next
            ' (reference - advance) degrees at rpm * 6 degrees a second, in microseconds.
            grdTable.AddItem(rpm & vbTab & CInt((reference - avance) / (rpm * 6) * 1000000 / delay_multiple))
        Next

    End Sub

    Private Sub CargarToolBar()
        tool.ImageList = im

        ' tool_ButtonClick identifies buttons by ToolTipText, so these texts must match its cases.
        ' ImageIndex points into the image list im.
        Dim Boton As New ToolBarButton
        Boton.ImageIndex = 0
        Boton.ToolTipText = "nuevo"
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.ImageIndex = 1
        Boton.ToolTipText = "abrir"
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.ImageIndex = 2
        Boton.ToolTipText = "guardar"
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.Style = ToolBarButtonStyle.Separator
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.ImageIndex = 3
        Boton.ToolTipText = "update"
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.ImageIndex = 4
        Boton.ToolTipText = "about"
        tool.Buttons.Add(Boton)

        Boton = New ToolBarButton
        Boton.Style = ToolBarButtonStyle.Separator
        tool.Buttons.Add(Boton)

    End Sub

	Public Sub mnOpen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnOpen.Popup
		Call mnOpen_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnOpen.Click
        
        With openDialog
            ' Clearing the name lets a cancelled dialog be detected by the empty FileName below,
            ' since ShowDialog's result is not checked.
            .FileName = ""
            .DefaultExt = "*.map"
            .Title = "Please select the map you want to open"
            .Filter = "Map ignition files (*.map)|*.map|All files|*.*"
            On Error GoTo Cancel

            '********Open dialog box if fails error handle and exit************
            .ShowDialog()

            '********if you leave it .FileName empty then exit************
            On Error GoTo 0
            ' Error trapping was turned off above, so a failure inside CargarFichero is raised to
            ' the caller rather than jumping to Cancel.
            If .FileName = "" Then Exit Sub
            CargarFichero(.FileName)
        End With
Cancel:
	End Sub

    Private Sub CargarFichero(ByRef cadena As String)

        Dim s0, s1 As String

        ' Only grd3 is cleared. Parameter fields whose keys are missing from the file keep their
        ' previous values.
        grd3.Rows = 1
        FileOpen(1, cadena, OpenMode.Input)

        Do While Not EOF(1)
            ' Input reads comma-delimited fields, so a comma inside a value would split it into
            ' separate entries. The table format uses "|" and ":" instead.
            Input(1, s0)
            parse(s0, s1, "=")
            ' Only the key is lower-cased, so CargarParametro's lowercase cases match whatever
            ' case the file uses; the value keeps its text.
            s0 = LCase(s0)

            If VB.Left(s0, 1) <> "#" Then
                ' Every non-"#" line becomes a grd3 row, even one with no "=" or with an empty
                ' key; only non-empty keys reach CargarParametro.
                grd3.AddItem(s0 & vbTab & s1)
                If s0 <> "" Then Call CargarParametro(s0, s1)
            Else
                Select Case s0
                    Case "#adv_vs_rpm"
                        Call CargarTabla(grd0, s1)
                    Case "#adv_vs_tps"
                        Call CargarTabla(grd1, s1)
                    Case "#adv_vs_gear"
                        Call CargarTabla(grd2, s1)
                        ' Leaving here ignores every line after the gear table. Unknown "#" keys
                        ' are skipped without effect.
                        Exit Do
                End Select
            End If
        Loop

        FileClose(1)

        ' Redraws the rpm curve and rebuilds the delay table from the newly loaded data.
        DibujaTodo()
        GenerarTabla()

    End Sub

    Private Sub CargarParametro(ByRef s0 As String, ByRef s1 As String)

        ' Unknown keys are ignored. Val reads the leading number and gives 0 for text that does
        ' not start with one. Assigning a value outside the Short range to a Short field raises an
        ' error.
        Select Case s0
            Case "reference"
                reference = Val(s1)
            Case "low_rpm_advance"
                low_rpm_advance = Val(s1)
            Case "min_rpm"
                min_rpm = Val(s1)
            Case "max_rpm"
                max_rpm = Val(s1)
            Case "rpm_step"
                rpm_step = Val(s1)
            Case "prescaler"
                prescaler = Val(s1)
            Case "delay_multiple"
                delay_multiple = Val(s1)
            Case "low_rpm_multiple"
                low_rpm_multiple = Val(s1)
            Case "scr_pulse"
                scr_pulse = Val(s1)
            Case "silent_time"
                silent_time = Val(s1)
            Case "pulse_polarity"
                pulse_polarity = Val(s1)
            Case "min_engine_rpm"
                min_engine_rpm = Val(s1)
            Case "low_rpm_pulse"
                low_rpm_pulse = Val(s1)
            Case "high_rpm_multiple"
                high_rpm_multiple = Val(s1)
            Case "ignition_cut_off"
                ignition_cut_off = Val(s1)
        End Select

    End Sub
	
	Public Sub parse(ByRef s0 As String, ByRef s1 As String, ByRef c As String)
		
		Dim pos As Short
		
		s1 = ""
		' Splits at the first c only: with c "=", "min_rpm=5500" leaves s0 "min_rpm" and s1
		' "5500". Without c, s0 is unchanged and s1 is "".
		pos = InStr(s0, c)
		If pos > 0 Then
			s1 = Mid(s0, pos + 1)
			s0 = VB.Left(s0, pos - 1)
		End If
		
	End Sub
	
	Public Sub mnNew_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnNew.Popup
		Call mnNew_Click(eventSender, eventArgs)
	End Sub
	
	Public Sub mnNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnNew.Click
		Call Nuevo()
		DibujaTodo()
	End Sub
	
	Private Sub Nuevo()
        ' low_rpm_multiple is not reset here, so it keeps its current value (zero when the form
        ' first opens).
        filename = "ignition.map"
        reference = 72

        low_rpm_advance = 12.6!
        rpm_step = 500
        min_rpm = 5500
        max_rpm = 12000
        prescaler = 7
        scr_pulse = 200
        silent_time = 1000
        delay_multiple = 6
        low_rpm_pulse = 20
        high_rpm_multiple = 3
        pulse_polarity = 0
        min_engine_rpm = 200
        ignition_cut_off = 0

		' CargarGrid builds grd0's rows from min_rpm, max_rpm and rpm_step, so those values must
		' be set before this call.
		CargarGrid()
	End Sub

    ''' <summary>
    ''' grd3 gets one row per parameter with its current value, grd0 the default curve (every rpm
    ''' of the table at low_rpm_advance); grd1 and grd2 keep only their header rows.
    ''' </summary>
    Private Sub CargarGrid()

        grd3.Rows = 1
        grd3.ColWidth(0) = 2000
        grd3(0, 0) = "parameter"
        grd3(0, 1) = "value"
        ' Str always writes a period as the decimal separator, which is what Val reads back,
        ' whatever the system locale.
        grd3.AddItem("reference" & vbTab & Trim(Str(reference)))
        grd3.AddItem("low_rpm_advance" & vbTab & Trim(Str(low_rpm_advance)))
        grd3.AddItem("min_rpm" & vbTab & min_rpm)
        grd3.AddItem("max_rpm" & vbTab & max_rpm)
        grd3.AddItem("rpm_step" & vbTab & rpm_step)
        grd3.AddItem("prescaler" & vbTab & prescaler)
        grd3.AddItem("delay_multiple" & vbTab & delay_multiple)
        grd3.AddItem("low_rpm_multiple" & vbTab & low_rpm_multiple)
        grd3.AddItem("scr_pulse" & vbTab & scr_pulse)
        grd3.AddItem("silent_time" & vbTab & silent_time)
        grd3.AddItem("pulse_polarity" & vbTab & pulse_polarity)
        grd3.AddItem("min_engine_rpm" & vbTab & min_engine_rpm)

        grd0.Rows = 1
        grd0(0, 0) = "rpm"
        grd0(0, 1) = "advance"
        ' With the defaults this makes 14 rows, at 5500, 6000, … 12000, each with an advance of
        ' 12.6.
        For rpm = min_rpm To max_rpm Step rpm_step
            grd0.AddItem(rpm & vbTab & Trim(Str(low_rpm_advance)))
        Next

        grd1.Rows = 1
        grd1(0, 0) = "tps"
        grd1(0, 1) = "%"
        grd2.Rows = 1
        grd2(0, 0) = "gear"
        grd2(0, 1) = "%"

    End Sub
	
	Private Sub CargarTabla(ByVal ctl As grid, ByRef cadena As String)
		
		Dim s0, s1 As String
		
		With ctl
            .Rows = 1
            ' "5500:12.6|6000:14" first adds the row 5500 / 12.6 and leaves "6000:14". That
            ' remainder has no "|", so it is added whole and the loop ends on "". The caller's
            ' string is consumed because it is passed ByRef.
            Do While cadena <> ""
                parse(cadena, s0, "|")
                parse(cadena, s1, ":")
                .AddItem(cadena & vbTab & s1)
                cadena = s0
            Loop
		End With
		
	End Sub
	
	Private Sub MuestraInfo()
		
		
		' Help text follows the selected grd3 key. Keys without a case clear the box.
		Select Case grd3.key
			Case "prescaler"
				txtInfo.Text = "Prescaler to divider the inner clock of the ignition module (typically 7)" & vbCrLf & vbCrLf & "6 - high rpm (from 8000 to 16000)" & vbCrLf & "7 - Low rpm (from 5000 to 14000)"
			Case "delay_multiple"
                txtInfo.Text = "Delay is calculated as a multiple of this parameter in microseconds, (typically 4)" & vbCrLf & vbCrLf & "For example a value of 22 in the table, and a multiple of 4us will give 22*4=88 us of delay"
            Case "low_rpm_pulse"
                txtInfo.Text = "The program will generate ignition pulses when rpm is under the lower rpm value of the table." & vbCrLf & "It is used if the hardware doesnt generate the low advance pulse (typically at 12º BTC)" & vbCrLf & vbCrLf & "For this operation it uses the next parameter."
            Case "low_rpm_multiple"
                txtInfo.Text = "Delay for low rpm (under the lowest rpm value of the table) is calculated by multipliying the read period value by this value (microseconds)"
            Case "scr_pulse"
                txtInfo.Text = "Pulse width in microseconds to fire the SCR. The spark duration is NOT proportional to this time, " & vbCrLf & "spark duration depends on capacitor size"
            Case "silent_time"
                txtInfo.Text = "Time in microseconds after firing the SCR to prevent new triggers."
            Case "pulse_polarity"
                txtInfo.Text = "Pulse from pickup / hall sensor polarity:" & vbCrLf & vbCrLf & "0 - pulses activates when voltage goes down (to ground)" & vbCrLf & "1 - pulses activates when voltage goes high (to vcc)"
            Case "min_engine_rpm"
                txtInfo.Text = "Minimum rpm value to consider the engine is runing, if rpm is under this value the circuit considers the engine is stoped"
            Case "min_period"
                txtInfo.Text = "Minimum period value (high rpm) corresponding to the first value of the table"
            Case Else
                txtInfo.Text = ""

        End Select

    End Sub

    Private Sub tool_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tool.ButtonClick

        ' Separators have no tooltip, so clicking one matches no case and does nothing.
        Select Case e.Button.ToolTipText
            Case "nuevo"
                Me.mnNew_Click(mnNew, New System.EventArgs())
            Case "abrir"
                Me.mnOpen_Click(mnOpen, New System.EventArgs())
            Case "guardar"
                Me.mnSave_Click(mnSave, New System.EventArgs())
            Case "update"
                Me.mnUpdate_Click(mnUpdate, New System.EventArgs())
            Case "about"
                Me.mnAbout_Click(mnAbout, New System.EventArgs())
        End Select

    End Sub

    Private Sub grd0_ValidateText() Handles grd0.ValidateText

        ' Both grd0 and grd1 edits redraw only the rpm curve. The delay table is not rebuilt until
        ' Update.
        DibujaTodo()

    End Sub

    Private Sub grd1_ValidateText() Handles grd1.ValidateText

        DibujaTodo()

    End Sub

    Private Sub grd2_ValidateText() Handles grd2.ValidateText

        dibujar1()

    End Sub

    Private Sub grd3_ValidateText()

        ' The edited value goes straight into the matching field, but nothing is redrawn or
        ' regenerated. Changing min_rpm, max_rpm or rpm_step does not rebuild grd0's rows.
        Call CargarParametro(grd3.key, grd3(grd3.Row, 1))

    End Sub

    Private Sub grd3_RowColChange() Handles grd3.RowColChange

        MuestraInfo()

    End Sub

    Private Sub grd0_RowColChange() Handles grd0.RowColChange

        ' Redrawing moves the red marker to the newly selected row.
        dibujar2D()

    End Sub

End Class
