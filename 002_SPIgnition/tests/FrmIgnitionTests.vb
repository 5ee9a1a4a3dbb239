Imports System.IO
Imports System.Reflection
Imports SPIgnition
Imports Xunit

' Each test opens the main window as the program does (Load runs) and drives its menus,
' grids and private routines.
Public Class FrmIgnitionTests

    ''' <summary>
    ''' Private instance members only: this reaches the form's private routines and fields, and also
    ''' Control's protected OnMouseClick and OnKeyDown, which Pulsar and Tecla use.
    ''' </summary>
    Private Const Privado As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Show runs the form's Load handler, so the grids hold their default contents before a test
    ''' reads them; each test wraps the result in Using so the window is disposed.
    ''' </summary>
    Private Shared Function Abrir() As frmIgnition
        Dim f As New frmIgnition
        f.Show()
        Return f
    End Function

    Private Shared Sub Llamar(ByVal f As frmIgnition, ByVal nombre As String, ParamArray args() As Object)
        ' The lookup is by name alone, so an overloaded name makes GetMethod throw
        ' AmbiguousMatchException, and a misspelt one returns Nothing and fails on Invoke.
        GetType(frmIgnition).GetMethod(nombre, Privado).Invoke(f, args)
    End Sub

    Private Shared Function Campo(ByVal f As frmIgnition, ByVal nombre As String) As Object
        ' The field comes back boxed, so the tests compare against literals of its own type (80.0!
        ' for a Single, 30S for a Short); an Integer literal would not be equal.
        Return GetType(frmIgnition).GetField(nombre, Privado).GetValue(f)
    End Function

    ' A mouse click on a cell of the grid, as the user makes it.
    Private Shared Sub Pulsar(ByVal g As grid, ByVal fila As Integer)
        ' Twips become pixels at 15 to one, and 5 is added so the point falls inside the cell
        ' rather than on its border: with column 0 at the stub's default 960 twips, x = 64 + 5 =
        ' 69, and row 7 at 1680 twips gives y = 112 + 5 = 117.
        Dim x As Integer = g.grd.ColPos(1) \ 15 + 5
        Dim y As Integer = g.grd.RowPos(fila) \ 15 + 5
        ' OnMouseClick is virtual, so invoking Control's method runs the grid's override, which
        ' picks the cell and raises its events.
        GetType(Control).GetMethod("OnMouseClick", Privado).Invoke(g.grd, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    Private Shared Sub Tecla(ByVal g As grid, ByVal k As Keys)
        ' The key goes to txtgrd, the grid's edit box, not to the grid itself.
        GetType(Control).GetMethod("OnKeyDown", Privado).Invoke(g.txtgrd, New Object() {New KeyEventArgs(k)})
    End Sub

    Private Shared Function Tabla(ByVal g As grid) As String
        Dim s As String = ""
        ' Row 0 is the header and is skipped; two rows holding 6000/20 and 7000/30 give
        ' "6000:20|7000:30|".
        For i As Integer = 1 To g.Rows - 1
            s = s & g(i, 0) & ":" & g(i, 1) & "|"
        Next
        Return s
    End Function

    Private Shared Function Mapa() As String
        Dim ruta As String = Path.GetTempFileName()
        ' Parameters are written as name=value lines and tables as lines starting with # that hold
        ' rpm:value pairs split by |; "after" is not a parameter, and High_rpm_multiple is
        ' capitalised differently from the grid's name.
        File.WriteAllText(ruta, "Reference=80" & vbCrLf & "min_rpm=6000" & vbCrLf & "max_rpm=7000" & vbCrLf &
            "rpm_step=500" & vbCrLf & "delay_multiple=4" & vbCrLf & "low_rpm_pulse=30" & vbCrLf & "High_rpm_multiple=5" & vbCrLf &
            "ignition_cut_off=1" & vbCrLf & "#adv_vs_rpm=6000:20|7000:30" & vbCrLf &
            "#adv_vs_tps=0:100" & vbCrLf & "#adv_vs_gear=1:50|2:60" & vbCrLf & "after=1" & vbCrLf)
        Return ruta
    End Function

    <Fact>
    Public Sub Start_FillsTheGridsAndDrawsTheCurve()
        Using f As frmIgnition = Abrir()
            ' 13 rows: the header plus 12 default parameters.
            Assert.Equal(13, f.grd3.Rows)
            Assert.Equal("reference:72|", Tabla(f.grd3).Substring(0, 13))
            Assert.Contains("min_engine_rpm:200|", Tabla(f.grd3))
            ' 15 rows: the header plus 14 points from 5500 to 12000 rpm in steps of 500.
            Assert.Equal(15, f.grd0.Rows)
            Assert.Equal("5500:12.6|6000:12.6|", Tabla(f.grd0).Substring(0, 20))
            Assert.Equal("12000", f.grd0(14, 0))
            ' Only the header row, so the default throttle table is empty.
            Assert.Equal(1, f.grd1.Rows)
            Assert.NotNull(f.pic.Image)
            ' Exit closes the window, which releases each grid with it.
            f.mnExit_Click(f.mnExit, EventArgs.Empty)
            Assert.True(f.grd0.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub Open_LoadsParametersTablesAndRegeneratesTheTable()
        Using f As frmIgnition = Abrir()
            Llamar(f, "CargarFichero", Mapa())
            ' Exactly eight parameters are listed: the names are lowercased and the unknown
            ' "after" line is dropped.
            Assert.Equal("reference:80|min_rpm:6000|max_rpm:7000|rpm_step:500|delay_multiple:4|low_rpm_pulse:30|" &
                "high_rpm_multiple:5|ignition_cut_off:1|", Tabla(f.grd3))
            Assert.Equal(80.0!, Campo(f, "reference"))
            Assert.Equal(30S, Campo(f, "low_rpm_pulse"))
            Assert.Equal(5S, Campo(f, "high_rpm_multiple"))
            Assert.Equal(1S, Campo(f, "ignition_cut_off"))
            Assert.Equal("6000:20|7000:30|", Tabla(f.grd0))
            Assert.Equal("0:100|", Tabla(f.grd1))
            Assert.Equal("1:50|2:60|", Tabla(f.grd2))
            ' 6000 rpm: (80 - 20) / 36000 s = 1666.7 us, / 4 = 417; 6500 lies halfway, at 25 degrees.
            Assert.Equal("6000:417|6500:353|7000:298|", Tabla(f.grdTable))
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenOpen_GivesTheSameMapBack()
        Using f As frmIgnition = Abrir()
            Llamar(f, "CargarFichero", Mapa())
            ' All four tables are captured before saving, and New clears them before reloading, so
            ' the equality can come only from the saved file.
            Dim antes As String = Tabla(f.grd3) & Tabla(f.grd0) & Tabla(f.grd1) & Tabla(f.grd2)
            f.saveDialog.FileName = Path.GetTempFileName()
            Llamar(f, "GuardarFichero")
            f.mnNew_Click(f.mnNew, EventArgs.Empty)
            Llamar(f, "CargarFichero", f.saveDialog.FileName)
            Assert.Equal(antes, Tabla(f.grd3) & Tabla(f.grd0) & Tabla(f.grd1) & Tabla(f.grd2))
        End Using
    End Sub

    <Fact>
    Public Sub Update_DelayFromTheCurveHoldingItsEnds()
        Using f As frmIgnition = Abrir()
            Llamar(f, "CargarTabla", f.grd0, "6000:30|7000:40")
            f.mnUpdate_Click(f.mnUpdate, EventArgs.Empty)
            ' The table keeps the default rpm range of 14 rows, not the two points of the curve.
            Assert.Equal(14, f.grdTable.Rows - 1)
            ' Before the curve 30 holds, then 30 at 6000, 35 at 6500, and past its end 40 holds.
            Assert.Equal("5500:212|6000:194|6500:158|", Tabla(f.grdTable).Substring(0, 27))
            ' At 12000 rpm, 40 degrees under the default reference of 72 with the default multiple
            ' of 6: (72 - 40) / 72000 s = 444.4 us, / 6 = 74.
            Assert.Equal("74", f.grdTable(14, 1))
        End Using
    End Sub

    <Fact>
    Public Sub EditBox_EnterChangesTheParameterAndEscapeChangesNothing()
        Using f As frmIgnition = Abrir()
            f.pestaña.SelectedIndex = 1
            ' In the default list row 7 holds delay_multiple; Return must write the edited text
            ' both to the cell and to the form's field.
            Pulsar(f.grd3, 7)
            Assert.True(f.grd3.txtgrd.Visible)
            f.grd3.txtgrd.Text = "4"
            Tecla(f.grd3, Keys.Return)
            Assert.False(f.grd3.txtgrd.Visible)
            Assert.Equal("4", f.grd3(7, 1))
            Assert.Equal(4S, Campo(f, "delay_multiple"))

            Pulsar(f.grd3, 1)
            f.grd3.txtgrd.Text = "99"
            ' Escape hides the box and keeps both the cell and the field at 72.
            Tecla(f.grd3, Keys.Escape)
            Assert.False(f.grd3.txtgrd.Visible)
            Assert.Equal("72", f.grd3(1, 1))
            Assert.Equal(72.0!, Campo(f, "reference"))
        End Using
    End Sub

    <Fact>
    Public Sub Help_ShowsForTheParameterMovedTo()
        Using f As frmIgnition = Abrir()
            f.pestaña.SelectedIndex = 1
            Pulsar(f.grd3, 6)
            ' The help text follows the last row clicked, here row 12, which holds min_engine_rpm.
            Pulsar(f.grd3, 12)
            Assert.StartsWith("Minimum rpm value to consider the engine", f.txtInfo.Text)
            ' Row 3 has no help text, so the box is emptied rather than keeping row 12's text.
            Pulsar(f.grd3, 3)
            Assert.Equal("", f.txtInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub New_AfterOpenBringsTheDefaultsBack()
        Using f As frmIgnition = Abrir()
            Llamar(f, "CargarFichero", Mapa())
            Dim curva As Image = f.pic.Image
            f.mnNew_Click(f.mnNew, EventArgs.Empty)
            ' New draws a new curve image rather than keeping the one drawn for the opened map.
            Assert.NotSame(curva, f.pic.Image)
            Assert.Equal(72.0!, Campo(f, "reference"))
            Assert.Equal(13, f.grd3.Rows)
            Assert.Equal(15, f.grd0.Rows)
            Assert.Equal(1, f.grd2.Rows)
        End Using
    End Sub

End Class
