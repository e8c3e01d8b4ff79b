''' <summary>
''' Gasket, nut, line-blank and strainer pages with their sample tables and drawings, and the rules
''' that choose the table, column or drawing they show.
''' </summary>
Public Class GasketNutBlankStrainerTests
    Implements IDisposable

    ''' <summary>
    ''' Units and ActiveTab are shared module state that outlive a test. Putting them back to Metric
    ''' and Flan1 before the window goes keeps one test's unit or page from carrying into the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Units = "Metric" : ActiveTab = "Flan1"
        CloseMainWindow()
    End Sub

    ''' <summary>
    ''' Each test starts from a fresh install and a fresh window. Setting ActiveTab and then calling
    ''' Clicker loads that page's table and drawing, and the window is returned so its labels can be
    ''' read.
    ''' </summary>
    Private Shared Function Open(ByVal Page As String) As NorraNix.frmCyvibex
        Dim Main = StartMainWindow()
        ActiveTab = Page : Clicker()
        Return Main
    End Function

    ''' <summary>Cell of a shipped table, row and column counted from 1 as the loader does.</summary>
    Private Shared Function Cell(ByVal Table As String, ByVal Row As Integer, ByVal Col As Integer) As Double
        ' Row and Col count from 1, so row 16 is array index 15 and column 4 is split index 3. Val
        ' gives 0 for a blank or non-numeric cell. The relative path depends on the working folder
        ' that FreshInstall sets.
        Return Val(IO.File.ReadAllLines("DataBase/" & Table & ".csv")(Row - 1).Split(","c)(Col - 1))
    End Function

    ''' <summary>The columns the drawing's number markers show (colour 5, length = column).</summary>
    Private Shared Function NumberMarkers() As Integer()
        Dim Cols As New List(Of Integer)
        ' lineMem rows 1 to lc - 1 are the drawing's lines. A row whose field 6 is "1" is a number
        ' marker, and the distance between fields 2 and 4 is the column it shows: a marker from 10
        ' to 44 stands for column 34.
        For i = 1 To lc - 1
            If lineMem(i, 6) = "1" Then Cols.Add(CInt(Math.Abs(Val(lineMem(i, 4)) - Val(lineMem(i, 2)))))
        Next
        ' Sorting lets the result be compared with an ascending literal whatever order the drawing
        ' lists its markers in.
        Return Cols.OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub SpiralGasketDrawsTheDimensionsOfTheChosenClass()
        Dim Main = Open("Gspr1")
        Assert.Equal("6""NPS Spiral Wound Gasket 300# RF", Main.Label1.Text)
        Assert.Equal({34, 35, 36, 37}, NumberMarkers())
        ' 300# is class 2: the headers copy columns 4, 11, 17 and 20 of row 16 into 34 to 37.
        Assert.Equal({Cell("Gspr/Gspr1", 16, 4), Cell("Gspr/Gspr1", 16, 11), Cell("Gspr/Gspr1", 16, 17), Cell("Gspr/Gspr1", 16, 20)},
                     {Val(ActiveDba(1, 16, 34)), Val(ActiveDba(1, 16, 35)), Val(ActiveDba(1, 16, 36)), Val(ActiveDba(1, 16, 37))})
        ' Changing the class on Btn2 recopies the header columns, so columns 34 and 36 are read
        ' again from the new class's source columns.
        ItemSelected = 5 : Btn2Selected()
        Assert.Equal("6""NPS Spiral Wound Gasket 900# RF", Main.Label1.Text)
        ' 900# is class 5, whose third dimension comes from column 18.
        Assert.Equal(Cell("Gspr/Gspr1", 16, 7), Val(ActiveDba(1, 16, 34)))
        Assert.Equal(Cell("Gspr/Gspr1", 16, 18), Val(ActiveDba(1, 16, 36)))
        ' The two spaces after "=" belong to this page's label. Column 30 of row 16 is the weight,
        ' rounded to two places.
        Assert.Equal("Weight =  " & Math.Round(Cell("Gspr/Gspr1", 16, 30), 2) & " kg", Main.Label2.Text)
    End Sub

    <Fact>
    Public Sub ClassCarriedOverFromGspr1ThatGspr2DoesNotMakeShowsNotManufactured()
        Dim Main = Open("Gspr1")
        ' Item 6 is 1500# on Gspr1. Gspr2 keeps ASMEClass rather than resetting it, so it must
        ' report that nothing is made at that class.
        ItemSelected = 6 : Btn2Selected()
        ActiveTab = "Gspr2" : Clicker()
        Assert.Equal("1500#", ASMEClass)
        Assert.Equal("Not manufactured with the selected parameters", Main.Label2.Text)
    End Sub

    <Fact>
    Public Sub NutPageReadsOneMillimetreTableAndShowsWeightInHundredths()
        Dim Main = Open("Nuts1")
        Assert.Equal("6 Heavy Hex Nut", Main.Label1.Text)
        Assert.Equal({3, 4, 5}, NumberMarkers())
        ' Nuts1 keeps weight in hundredths of a kilogram in column 9, hence the factor 0.01.
        ' Unlike the gasket label, there is no space before "kg".
        Assert.Equal("Weight = " & Math.Round(Cell("Nuts/Nuts1", 16, 9) * 0.01, 2) & "kg", Main.Label2.Text)
        ' Item 3 on Btn1 picks the 1/2 size, which moves the row read below from 16 to 5.
        ItemSelected = 3 : Btn1Selected()
        Assert.Equal("1/2 Heavy Hex Nut", Main.Label1.Text)
        ' The unit change goes through saved and reloaded configs before Clicker redraws. The
        ' table name stays Nuts1, so the pound weight is converted from the same table at 2.20462
        ' lb per kg.
        Units = "Imperial" : SaveConfigs() : LoadConfigs() : Clicker()
        Assert.Equal("Nuts1", DataBaseName1)
        Assert.Equal("Weight = " & Math.Round(Cell("Nuts/Nuts1", 5, 9) * 2.20462 * 0.01, 2) & "lb", Main.Label2.Text)
    End Sub

    <Fact>
    Public Sub SpectacleBlindSwitchesTableAndDrawingWithTheFace()
        Dim Main = Open("Blnu1")
        Assert.Equal("6""NPS Spectacle Blind 300# RF", Main.Label1.Text)
        Assert.Equal("Blnu1_2_300_Millimetres", DataBaseName1)
        Assert.Equal("Blnu1", CurrentDxf)
        Assert.Equal({3, 4, 5, 6, 7}, NumberMarkers())
        ' The length in Label6 comes from column 24 of the RF table, but from column 22 of the RTJ
        ' table checked below.
        Assert.EndsWith("x " & Cell("Blnu/Blnu1_2_300_Millimetres", 16, 24) & " Long", Main.Label6.Text)
        ' Item 2 on Btn3 is the RTJ face, which switches both the table and the drawing to their
        ' Blnu1a forms.
        ItemSelected = 2 : Btn3Selected()
        Assert.Equal("6""NPS Spectacle Blind 300# RTJ", Main.Label1.Text)
        Assert.Equal("Blnu1a_2_300_Millimetres", DataBaseName1)
        Assert.Equal("Blnu1a", CurrentDxf)
        Assert.EndsWith("x " & Cell("Blnu/Blnu1a_2_300_Millimetres", 16, 22) & " Long", Main.Label6.Text)
    End Sub

    <Fact>
    Public Sub OnlyBlnu1AndBlnu2DrawTheirRtjDrawing()
        ' The RTJ face chosen on Blnu1 carries to Blnu2, which draws Blnu2a but still reads
        ' Blnu1a's table.
        Open("Blnu1")
        ItemSelected = 2 : Btn3Selected()
        ActiveTab = "Blnu2" : Clicker()
        Assert.Equal("Blnu2a", CurrentDxf)
        Assert.Equal("Blnu1a_2_300_Millimetres", DataBaseName1)
        ' On Blnu3 Face is still RTJ, yet it loads its plain drawing and its own table.
        ActiveTab = "Blnu3" : Clicker()
        Assert.Equal("RTJ", Face)
        Assert.Equal("Blnu3", CurrentDxf)
        Assert.Equal("Blnu3_2_300_Millimetres", DataBaseName1)
    End Sub

    <Fact>
    Public Sub YStrainerShowsItsDrainAndFollowsTheClassButton()
        Dim Main = Open("Srra1")
        Assert.Equal("6""NPS Y-Strainer Flanged 150#", Main.Label1.Text)
        ' Column 10 of the size row holds drain text, not a number, so it is compared as a string.
        Assert.Equal("1"" NPT Drain", ActiveDba(1, 16, 10))
        Assert.Equal({3, 4, 5}, NumberMarkers())
        ' Item 4 on Btn2 is 600#, which names the Srra1_600 table, whose weight is in column 8.
        ItemSelected = 4 : Btn2Selected()
        Assert.Equal("Srra1_600", DataBaseName1)
        Assert.Equal("Weight = " & Math.Round(Cell("Srra/Srra1_600", 16, 8), 2) & "kg", Main.Label2.Text)
        ' With sizes listed as DN, Srra4's header gives the DN size too.
        ListUnits = "Millimeters" : SaveConfigs() : LoadConfigs()
        ActiveTab = "Srra4" : Clicker()
        ' The trailing space stops a DN15 header from passing for DN150.
        Assert.StartsWith("DN" & ActiveDba(1, MainSize, 2) & " ", Main.Label1.Text)
    End Sub

    <Fact>
    Public Sub ConeStrainerCaptionFollowsTheChosenSize()
        Open("Srrd1")
        ' Items 1 and 3 put MainSize on different rows. For each row, column 14 must equal column
        ' 1 followed by "NPS, so the caption is rebuilt from the current row.
        For Each Item In {1, 3}
            ItemSelected = Item : Btn1Selected()
            Assert.Equal(ActiveDba(1, MainSize, 1) & """NPS", ActiveDba(1, MainSize, 14))
        Next
    End Sub

    <Fact>
    Public Sub Srra2TurnsA600ClassInto300()
        Open("Srra1")
        ItemSelected = 4 : Btn2Selected()
        ' Checked before the page runs: without the correction it would open a missing Srra2_600.
        ActiveTab = "Srra2" : LoadSettingsSrra()
        Assert.Equal("300#", ASMEClass)
        Clicker()
        Assert.Equal("Srra2_300", DataBaseName1)
        ' Forms.frmCyvibex is the same default instance that Open returned, so its header must
        ' show the corrected class.
        Assert.Contains(" 300#", Forms.frmCyvibex.Label1.Text)
    End Sub

    <Fact>
    Public Sub Srrb2TurnsA300ClassInto150()
        Open("Srrb1")
        ' Item 2 on Btn2 is 300# on Srrb1. LoadSettingsSrrb alone lowers it to 150# before Clicker
        ' names Srrb2_150.
        ItemSelected = 2 : Btn2Selected()
        Assert.Equal("Srrb1_300", DataBaseName1)
        ActiveTab = "Srrb2" : LoadSettingsSrrb()
        Assert.Equal("150#", ASMEClass)
        Clicker()
        Assert.Equal("Srrb2_150", DataBaseName1)
    End Sub
End Class
