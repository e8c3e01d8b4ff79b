''' <summary>
''' The flange pages: the option buttons pick the table and drawing, and the page shows the chosen
''' table's values in its header and in the drawing's marker cells.
''' </summary>
Public Class FlangeTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    Private Shared Function Row(ByVal Table As String) As String()
        Return IO.File.ReadAllLines("DataBase/" & Table & ".csv")(MainSize - 1).Split(","c)
    End Function

    Private Shared Sub Open(ByVal Page As String)
        ActiveTab = Page : Clicker()
    End Sub

    ' Columns that the drawing's number (DXF colour 5) markers show: the length of each marker line.
    Private Shared Function MarkerColumns() As List(Of Integer)
        Dim Cols As New List(Of Integer)
        For i = 1 To lc - 1
            If lineMem(i, 6) = "1" Then Cols.Add(CInt(Math.Abs(Val(lineMem(i, 4)) - Val(lineMem(i, 2)))))
        Next
        Return Cols
    End Function

    <Fact>
    Public Sub TheChosenClassGivesItsTablesValuesInTheHeaderAndDrawing()
        Dim Main = StartMainWindow()
        Open("Flaa1")
        Dim SeenOD As New List(Of String)
        For Each Choice In {2, 4}                           ' 300#, then 600#
            ItemSelected = Choice : Btn2Selected()
            Dim Cls = If(Choice = 2, "300", "600")
            Dim Data = Row("Flaa/Fla" & Cls)
            Assert.Equal("Flaa1", ActiveTab)
            Assert.Equal(Data(0).Replace("0+", "") & """NPS Large Weld Neck Flange " & Cls & "# RF", Main.Label1.Text)
            Assert.Equal("StudBolt Size : " & Data(20).Replace("0+", "") & """ UNC  (or M" & Data(25) & ")  x " & Data(22) & " Long", Main.Label6.Text)
            Assert.Equal("Flange Wt = " & Math.Round(Val(Data(26)) / 5) * 5 & " kg", Main.Label2.Text)
            Dim Cols = MarkerColumns()
            Assert.Contains(3, Cols)
            For Each Col In Cols
                Assert.Equal(Data(Col - 1), ActiveDba(1, MainSize, Col))
            Next
            SeenOD.Add(ActiveDba(1, MainSize, 3))
        Next
        Assert.NotEqual(SeenOD(0), SeenOD(1))
    End Sub

    <Fact>
    Public Sub RtjSwitchesTheDrawing()
        StartMainWindow()
        For Each Page In {"Flan3", "Flaa2", "Orif1", "Flan7"}
            Open(Page)
            If Page = "Orif1" Then ItemSelected = 4 : Btn2Selected()      ' 600#: Orif1 keeps one drawing at 300#
            ItemSelected = 1 : Btn3Selected()
            Assert.Equal(Page, CurrentDxf)
            ItemSelected = 2 : Btn3Selected()
            Assert.Equal(Page & "a", CurrentDxf)
            Assert.Equal(Page, ActiveTab)
            Assert.StartsWith("RTJ Ring No : R-", Forms.frmCyvibex.Label4.Text)
            ' Back on RF, the ring number and the RTJ distance are gone.
            ItemSelected = 1 : Btn3Selected()
            Assert.Equal("", Forms.frmCyvibex.Label4.Text)
            Assert.Equal("", Forms.frmCyvibex.Label5.Text)
        Next
    End Sub

    <Fact>
    Public Sub AClassThePageDoesNotOfferIsCorrectedOnLoad()
        Dim Main = StartMainWindow()
        ItemSelected = 7 : Btn2Selected()                          ' 2500# on Flan1
        Open("Flan2")                                               ' Flan2 stops at 1500#
        Assert.Equal("1500#", ASMEClass)
        Assert.EndsWith("Slip-On Flange 1500# RF", Main.Label1.Text)
        Assert.Equal(Row("Flan/Flg1500")(27), ActiveDba(1, MainSize, 28))
        Open("Orif1")
        ItemSelected = 5 : Btn2Selected()                          ' 900# RTJ on Orif1
        ItemSelected = 2 : Btn3Selected()
        Open("Orif2")                                               ' Orif2 is made in 300# RF only
        Assert.Equal("300#", ASMEClass)
        Assert.Equal("RF", Face)
        Assert.EndsWith("Orifice Slip-On Flange 300# RF", Main.Label1.Text)
        Assert.Equal(Row("Orif/Orif300")(26), ActiveDba(1, MainSize, 27))
    End Sub
End Class
