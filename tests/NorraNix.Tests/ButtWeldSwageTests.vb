''' <summary>
''' Butt-weld fitting and swage pages: their table lookups and the small-size rules they rest on.
''' Expected values are read from the shipped tables, so the tests hold for any sample values.
''' </summary>
Public Class ButtWeldSwageTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    Private Shared Function Row(ByVal Table As String, ByVal Line As Integer) As String()
        Return IO.File.ReadAllLines("DataBase/" & Table & ".csv")(Line - 1).Split(","c)
    End Function

    ' True when the drawing holds a number marker (DXF colour 5) for slot-1 column Col.
    Private Shared Function HasMarker(ByVal Col As Integer) As Boolean
        For i = 1 To lc - 1
            If lineMem(i, 6) = "1" AndAlso Val(lineMem(i, 4)) - Val(lineMem(i, 2)) = Col Then Return True
        Next
        Return False
    End Function

    Private Shared Sub Open(ByVal Page As String)
        ActiveTab = Page : Clicker()
        Assert.Equal(Page, ActiveTab)
    End Sub

    ' First small-size row the matrix row offers: the first column k+2 that is made after a "0".
    Private Shared Function FirstMade(ByVal Cells As String()) As Integer
        For k = 2 To 36
            If Cells(k + 1) <> "0" AndAlso Cells(k) = "0" Then Return k
        Next
        Return 0
    End Function

    <Fact>
    Public Sub ReducingTeeShowsTheChosenScheduleAndSmallSize()
        Dim Main = StartMainWindow()
        Open("Ftbw7")
        ItemSelected = 12 : Btn3Selected()   ' Schedule XS
        Dim Cells = Row("Ftbw/ReducingTeeXS", 16)
        Dim Small = FirstMade(Cells) + 2      ' third small size offered
        ItemSelected = 3 : Btn2Selected()
        Assert.Equal(Small, SmallSize)
        Assert.Equal("6"" x " & Row("Ftbw/ReducingTeeXS", Small)(0) & """NPS Reducing Tee  Sch-XS", Main.Label1.Text)
        Assert.Equal("Weight =  " & Math.Round(Val(Cells(Small + 40)), 2) & " kg", Main.Label2.Text)
        Assert.Equal(Cells(Small + 1), ActiveDba(1, MainSize, 39))
        Assert.True(HasMarker(39))
        Assert.True(HasMarker(4))
    End Sub

    <Fact>
    Public Sub SwageShowsTheChosenReducedSizeAndSchedule()
        Dim Main = StartMainWindow()
        Open("Fswa1")
        ItemSelected = 2 : Btn2Selected()    ' second reduced size of the 2" bore
        ItemSelected = 12 : Btn3Selected()   ' Schedule XS: the second of each group of four columns
        Dim Lines = IO.File.ReadAllLines("DataBase/Fswa/Fswa1_Metric.csv")
        Dim Cells = Lines.Select(Function(l) l.Split(","c)).Where(Function(c) c(0) = "2").ElementAt(1)
        Assert.Equal(Cells(2), PipeReducedSize)
        Assert.Equal("2""NPS x " & Cells(2) & """NPS Concentric Swage Sch-XS", Main.Label1.Text)
        Assert.Equal("Weight =  " & Math.Round(Val(Cells(16)), 2) & " kg", Main.Label2.Text)
        Assert.Equal(Cells(8), ActiveDba(1, MainSize, 8))
        Assert.Equal(Cells(12), ActiveDba(1, MainSize, 12))
        Assert.True(HasMarker(8))
    End Sub

    <Fact>
    Public Sub SmallSizesRunFromTheFirstMadeToOneBelowTheMainSize()
        Dim Main = StartMainWindow()
        Open("Ftbw9")
        Dim Low = FirstMade(Row("Ftbw/ReducersSTD", 16))
        Assert.Equal(Low, LowerLimit)
        Assert.Equal(15, HigherLimit)
        Assert.Equal(Row("Ftbw/ReducersSTD", Low)(0) & """", Main.Btn2_1.Text)
        Assert.Equal(16 - Low, Main.Btn2.DropDownItems.Cast(Of ToolStripItem)().Count(Function(i) i.Available And i.Text <> ""))
        ' A stored small size below the range is raised to its first size.
        SmallSize = 3 : SaveSettings() : Clicker()
        Assert.Equal(Low, SmallSize)
        ' A smaller main size lowers the top of the range, and the small size follows it.
        SmallSize = 15 : SaveSettings()
        ItemSelected = 11 - 6 + 1 : Btn1Selected()   ' main size row 11 (Reducers list from row 6)
        Assert.Equal(11, MainSize)
        Assert.Equal(10, SmallSize)
        Assert.Equal("2+1/2"" x 2""NPS " & Title & "  Sch-STD", Main.Label1.Text)
    End Sub

    <Fact>
    Public Sub SmallSizeNotMadeShowsNotAvailableWeight()
        Dim Main = StartMainWindow()
        Open("Ftbw7")
        Dim Cells = Row("Ftbw/ReducingTeeSTD", 16)
        Dim Gap = Enumerable.Range(LowerLimit, HigherLimit - LowerLimit + 1).First(Function(k) Cells(k + 1) = "0")
        ItemSelected = Gap - LowerLimit + 1 : Btn2Selected()
        Assert.Equal(Gap, SmallSize)
        Assert.Equal("Ftbw7", ActiveTab)
        Assert.Equal("Weight =  N/A kg", Main.Label2.Text)
        Assert.Equal("0", ActiveDba(1, MainSize, 39))
    End Sub
End Class
