''' <summary>
''' Branch outlet (Wbol), pipe branch (Wbpi), pipe (Pipe1) and wall-thickness (Piwt1) pages: each
''' opened through Clicker with two choices, and the unit switch of Piwt1's wall thickness.
''' </summary>
Public Class BranchPipeTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' True when the drawing holds a value marker (colour 5) for slot-1 column Col.
    Private Function Marks(ByVal Col As Integer) As Boolean
        For i = 1 To lc - 1
            If lineMem(i, 6) = "1" AndAlso Math.Abs(Val(lineMem(i, 4)) - Val(lineMem(i, 2))) = Col Then Return True
        Next
        Return False
    End Function

    Private Sub Open(ByVal Page As String)
        ActiveTab = Page : Clicker()
        Assert.Equal(Page, ActiveTab)
    End Sub

    <Fact>
    Public Sub OutletScheduleAndBranchSizeGiveHeightAndWeight()
        Dim Main = StartMainWindow()
        Open("Wbol1")
        ItemSelected = 12 : Btn3Selected()   ' Schedule XS
        ItemSelected = 10 : Btn2Selected()   ' branch row 14 = 4"
        Assert.Equal("WolXS", DataBaseName2)
        Assert.StartsWith("6"" x 4""NPS ", Main.Label1.Text)
        Assert.EndsWith(" Sch-XS", Main.Label1.Text)
        Assert.Equal("Weight = 3.35kg", Main.Label2.Text)
        ' Centre of the run to the outlet end: half the run OD (84.15) plus the outlet height (63).
        Assert.Equal(147.15, Val(ActiveDba(1, MainSize, 10)), 2)
        Assert.Equal("161", ActiveDba(1, MainSize, 11))
        Assert.True(Marks(3) And Marks(10) And Marks(11) And Marks(12))
    End Sub

    <Fact>
    Public Sub PipetClassAndBranchSizePickTheirColumns()
        Dim Main = StartMainWindow()
        Open("Wbpi10")
        ItemSelected = 4 : Btn3Selected()    ' 600#: Pipt4 columns 7 and 8
        ItemSelected = 6 : Btn2Selected()    ' branch row 10 = 2"
        Assert.StartsWith("6"" x 2""NPS ", Main.Label1.Text)
        Assert.EndsWith(" 600#", Main.Label1.Text)
        Assert.StartsWith("Weight = 8.09", Main.Label2.Text)
        Assert.Equal(326.15, Val(ActiveDba(1, MainSize, 10)), 2)
        Assert.True(Marks(3) And Marks(10))
    End Sub

    <Fact>
    Public Sub PipeScheduleAndSizeShowWallAndWeights()
        Dim Main = StartMainWindow()
        Open("Pipe1")
        ItemSelected = 13 : Btn2Selected()   ' Sch 80
        ItemSelected = 13 : Btn1Selected()   ' row 14 = 4"
        Assert.Equal("Pipe80", DataBaseName1)
        Assert.StartsWith("4""NPS  Sch-80 ", Main.Label1.Text)
        Assert.Equal("Weight =  16.35 kg/m", Main.Label2.Text)
        Assert.Equal("Weight full with water =  24.53 kg/m", Main.Label3.Text)
        Assert.Equal("6.13", ActiveDba(1, MainSize, 4))
        Assert.True(Marks(3) And Marks(4) And Marks(6))
    End Sub

    <Fact>
    Public Sub SmallestXxsPipeLeavesABore()
        Dim Main = StartMainWindow()
        Open("Pipe1")
        ItemSelected = 18 : Btn2Selected()   ' XXS
        ItemSelected = 1 : Btn1Selected()    ' row 2 = 1/8"
        Assert.StartsWith("1/8""NPS  Sch-XXS ", Main.Label1.Text)
        Assert.True(Val(ActiveDba(1, MainSize, 6)) > 0)
    End Sub

    ' Opens Piwt1 on 4" with its third wall (6.12 mm, Sch 80).
    Private Function OpenWall() As NorraNix.frmCyvibex
        Dim Main = StartMainWindow()
        Open("Piwt1")
        ItemSelected = 7 : Btn1Selected()    ' bores 1/2 3/4 1 1+1/2 2 3 4
        ItemSelected = 3 : Btn2Selected()
        Return Main
    End Function

    <Fact>
    Public Sub WallBoreAndThicknessFindTheirRow()
        Dim Main = OpenWall()
        Assert.Equal("4""NPS Pipe x 6.12 Wall Thickness", Main.Label1.Text)
        Assert.Equal("Weight =  16.33 kg/m", Main.Label2.Text)
        Assert.Equal("Weight full with water =  24.51 kg/m", Main.Label3.Text)
        Assert.Equal("Corresponding Schedule: Sch-80", Main.Label5.Text)
        Assert.Equal(102.06, Val(ActiveDba(1, MainSize, 8)), 2)
        Assert.True(Marks(3) And Marks(4) And Marks(8) And Marks(9))
    End Sub

    ' Piwt1's wall and bore are text that must be found in the table of the other unit system;
    ' Settings' Apply converts them.
    <Fact>
    Public Sub UnitSwitchInSettingsConvertsTheWallThickness()
        Dim Main = OpenWall()
        Main.ToolStripButton9.PerformClick()
        Forms.frmConfigs.RadioButton2.Checked = True
        Forms.frmConfigs.Button4.PerformClick()
        Assert.Equal("4""NPS Pipe x 0.241"" Wall Thickness", Main.Label1.Text)
        Assert.Equal("Corresponding Schedule: Sch-80", Main.Label5.Text)
        Main.ToolStripButton9.PerformClick()
        Forms.frmConfigs.RadioButton1.Checked = True
        Forms.frmConfigs.RadioButton4.Checked = True
        Forms.frmConfigs.Button4.PerformClick()
        Assert.Equal("100", PipeNominalBore)
        Assert.Equal("DN100 Pipe x 6.12 Wall Thickness", Main.Label1.Text)
    End Sub
End Class
