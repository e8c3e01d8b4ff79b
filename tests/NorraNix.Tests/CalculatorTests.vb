''' <summary>
''' Calculator pages: results worked from the shipped tables and the typed inputs.
''' </summary>
Public Class CalculatorTests
    Implements IDisposable

    ''' <summary>
    ''' Runs after each test and closes the main window that the test opened with StartMainWindow.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Opens a page on a fresh install, then applies typed inputs as the input dialog does.
    Private Sub OpenWith(ByVal Page As String, ByVal Typed As Action)
        ' The first Clicker loads the page with its defaults; the typed values are then set and
        ' saved, and a second Clicker reloads the page so its results are worked from them.
        ActiveTab = Page : Clicker()
        Typed() : SaveSettings() : Clicker()
    End Sub

    ' Columns shown by a colour-5 marker (a number) in the drawing now loaded.
    Private Function NumberMarkers() As List(Of Integer)
        Dim Cols As New List(Of Integer)
        ' A marker is a line whose column 6 holds "1". The column it shows is the absolute
        ' difference of columns 4 and 2, so a line drawn either way round gives the same column.
        For n = 1 To lc - 1
            If lineMem(n, 6) = "1" Then Cols.Add(CInt(Math.Abs(Val(lineMem(n, 4)) - Val(lineMem(n, 2)))))
        Next
        Return Cols
    End Function

    Private Function PipeRow(ByVal Row As Integer) As String()
        ' Row counts from 1 like MainSize, hence Row - 1 into the zero-based line array. Column 2
        ' holds the OD and column 3 the wall, as SafeSpan reads them.
        Return IO.File.ReadAllLines("DataBase/Pipe/PipeSTD.csv")(Row - 1).Split(","c)
    End Function

    <Fact>
    Public Sub ExpansionLegFollowsTheTypedTemperaturesLengthAndMaterial()
        Dim Main = StartMainWindow()
        ' Leg = K * Sqr(OD in inches * temperature rise * length in mm); expansion 0.012 mm/m/°C.
        For Each Typed In {New With {.Mat = "Carbon Steel", .Amb = 20.0, .Des = 120.0, .Len = 10000.0, .K = 1.25, .F = 1.0},
                           New With {.Mat = "Stainless Steel", .Amb = 15.0, .Des = 215.0, .Len = 6000.0, .K = 1.4, .F = 1.4}}
            OpenWith("Fxly1", Sub()
                                  Material = Typed.Mat : AmbTemp = Typed.Amb : DesTemp = Typed.Des : Length = Typed.Len
                              End Sub)
            ' The OD in column 2 is in millimetres; dividing by 25.4 gives the inches the leg
            ' formula takes.
            Dim OD = Val(PipeRow(MainSize)(2)) / 25.4
            Dim Rise = Typed.Des - Typed.Amb
            Assert.Equal(CStr(Int(Typed.K * Math.Sqrt(OD * Rise * Typed.Len))), ActiveDba(1, MainSize, 16))
            ' Worked: carbon steel from 20 to 120 °C over 10000 mm gives 0.012 * 100 * 10 * 1.0 =
            ' 12 mm. Stainless from 15 to 215 °C over 6000 mm gives 0.012 * 200 * 6 * 1.4 = 20.16
            ' mm.
            Assert.Equal(Math.Round(0.012 * Rise * Typed.Len / 1000 * Typed.F, 2), Val(ActiveDba(1, MainSize, 17)))
            Assert.Equal("Design Temp: " & Typed.Des & Chr(176) & "C", Main.Label3.Text)
            Assert.Equal("Fxly1", CurrentDxf)
            ' Passes when every marker column is 14, 16 or 17, so the drawing may show fewer of
            ' these but no others.
            Assert.Superset(New HashSet(Of Integer)({14, 16, 17}), New HashSet(Of Integer)(NumberMarkers()))
        Next
    End Sub

    <Fact>
    Public Sub FlowRateIsShownAndTypedInLitresPerSecondInMetricAndGallonsInImperial()
        Dim Main = StartMainWindow()
        Units = "Metric" : SaveConfigs() : LoadConfigs()
        OpenWith("Psiz1", Sub() Flowrate = 1000)
        ' Flowrate is held in gallons per minute: 1000 * 0.0630901964 = 63.09, shown as 63 l/s in
        ' metric.
        Assert.Equal("63 l/s", Main.Btn3.Text)
        Main.ApplyTypedValue("Flow Rate", "50")
        ' A typed 50 l/s is stored as 50 / 0.0630901964, about 792.5 gpm. The next lines turn that
        ' into cubic feet per second and take the diameter in inches from area = flow / velocity.
        Assert.Equal(50 / 0.0630901964, Flowrate, 6)
        Dim CuFtSec = 50 / 0.0630901964 * 0.13368055556 / 60
        Assert.Equal(Math.Sqrt(CuFtSec * 4 / (PsizVelocity * 3.14)) * 12, PsizDia, 6)
        Units = "Imperial" : SaveConfigs() : LoadConfigs()
        Main.ApplyTypedValue("Flow Rate", "1000")
        ' In imperial the typed number is kept unchanged as gallons per minute.
        Assert.Equal(1000.0, Flowrate)
        Assert.Equal("1000 gpm", Main.Btn3.Text)
    End Sub

    ' Calc_Safe_Span by hand: the shorter of the stress span and the deflection span governs.
    Private Function SafeSpan(ByVal Row As String(), ByVal InsThk As Double, ByVal Full As Boolean, ByRef By As String) As Double
        Dim OD = Val(Row(2)), ID = OD - 2 * Val(Row(3))
        ' Steel weight in kg/m is the annulus area in mm² times 1000 mm times 7850 kg/m³, divided
        ' by 1e9 mm³ per m³ and rounded to two places.
        Dim Steel = Math.Round((3.1415927 * OD ^ 2 / 4 - 3.1415927 * ID ^ 2 / 4) * 1000 * 7850 / 1000000000.0 * 100) / 100
        Dim Insul = (3.1416 * (OD + 2 * InsThk) ^ 2 / 4 - 3.1416 * OD ^ 2 / 4) * 1000 * 0.000000145
        Dim W = Steel + Insul + If(Full, 3.1415927 * ID ^ 2 / 4 / 1000 * 1.024, 0)
        Dim I = 0.0491 * (OD ^ 4 - ID ^ 4)
        Dim ByStress = Math.Sqrt(22 * I / (W / 1000 * OD / 2))
        ' The deflection span takes factor 13 when the OD is above 65 mm and 8 otherwise; both
        ' spans use the load per millimetre, W / 1000.
        Dim ByDeflection = (If(OD > 65, 13.0, 8.0) * 1920 * 203395 * 0.1019716212978 * I / (19 * W / 1000)) ^ 0.25
        By = If(ByDeflection < ByStress, "Deflection", "Stress")
        ' The result is rounded to a whole number, and that rounded value is what the page's
        ' column 16 is compared against.
        Return Math.Round(Math.Min(ByStress, ByDeflection))
    End Function

    <Fact>
    Public Sub SafeSpanIsLimitedByStressWhenLoadedAndByDeflectionWhenLight()
        Dim Main = StartMainWindow()
        Dim By As String = ""
        ' Full with 25 mm insulation: stress governs; empty and bare: deflection governs.
        For Each Typed In {New With {.Full = "Full", .Ins = 2, .Thk = 25.0, .By = "Stress"},
                           New With {.Full = "Empty", .Ins = 1, .Thk = 0.0, .By = "Deflection"}}
            OpenWith("Span1", Sub()
                                  Material = "Carbon Steel" : FullorEmpty = Typed.Full : InsThkIndex = Typed.Ins
                              End Sub)
            ' The thickness passed here (25 or 0) stands beside InsThkIndex (2 or 1), so the check
            ' holds only while those indexes mean those thicknesses.
            Dim Expected = SafeSpan(PipeRow(MainSize), Typed.Thk, Typed.Full = "Full", By)
            Assert.Equal(Typed.By, By)
            Assert.Equal(Expected, Val(ActiveDba(1, MainSize, 16)))
            Assert.Equal("This span in limited by " & Typed.By, Main.Label2.Text)
            Assert.Contains(16, NumberMarkers())
        Next
    End Sub

    <Fact>
    Public Sub DesignTemperatureBelowAmbientSwitchesToTheContractionDrawing()
        StartMainWindow()
        For Each Page In {"Fxly1", "Fxly2"}
            ' Ambient is 30 °C. A design temperature of 30 keeps the plain drawing, while 29 and
            ' -40 switch to the drawing with the "a" suffix, so the switch happens only below
            ' ambient.
            For Each Typed In {New With {.Des = 30.0, .Dxf = Page}, New With {.Des = 29.0, .Dxf = Page & "a"}, New With {.Des = -40.0, .Dxf = Page & "a"}}
                OpenWith(Page, Sub()
                                   AmbTemp = 30 : DesTemp = Typed.Des
                               End Sub)
                Assert.Equal(Typed.Dxf, CurrentDxf)
                Assert.Equal(Page, ActiveTab)
                ' A fall in temperature still gives a positive leg (Abs of the difference).
                Assert.True(Val(ActiveDba(1, MainSize, 16)) >= 0)
                Assert.Contains(16, NumberMarkers())
            Next
        Next
    End Sub
End Class
