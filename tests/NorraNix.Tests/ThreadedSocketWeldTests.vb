''' <summary>
''' The threaded (Ftsc) and socket-weld (Ftsw) fitting pages: the table lookup through Clicker, and
''' the rating corrections LoadSettingsFtsc and LoadSettingsFtsw make before a table is named.
''' </summary>
Public Class ThreadedSocketWeldTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
        GC.Collect() : GC.WaitForPendingFinalizers()
    End Sub

    Private Shared Function Cell(ByVal Table As String, ByVal Row As Integer, ByVal Col As Integer) As String
        Return IO.File.ReadAllLines("DataBase/" & Table & ".csv")(Row - 1).Split(","c)(Col - 1)
    End Function

    ' The value the drawing shows for column Col: a value marker (colour 5, kept as 1) Col long.
    Private Shared Function Marker(ByVal Col As Integer) As String
        For i As Integer = 1 To CInt(lc) - 1
            If lineMem(i, 6) = "1" AndAlso Math.Abs(Val(lineMem(i, 4)) - Val(lineMem(i, 2))) = Col Then Return ActiveDba(1, MainSize, Col)
        Next
        Return Nothing
    End Function

    ' Opens Tab, whose Btn2 offers every rating, and picks rating item N there.
    Private Shared Sub PickRating(ByVal Tab As String, ByVal N As Integer)
        ActiveTab = Tab : Clicker()
        ItemSelected = N : Btn2Selected()
    End Sub

    Private Shared Sub Open(ByVal Tab As String)
        ActiveTab = Tab : Clicker()
        Assert.Equal(Tab, ActiveTab)   ' a missing table would have sent the page to Flan1
    End Sub

    <Fact>
    Public Sub ThreadedElbowFollowsTheRatingAndSizeChosen()
        Dim Main = StartMainWindow()
        Open("Ftsc1")
        ItemSelected = 1 : Btn2Selected()   ' 2000#
        ItemSelected = 3 : Btn1Selected()   ' third size: row MinMainSize 3 + 2 = 5
        Const T = "Ftsc/Ftsc1_Threaded_90deg_Elbow_2000_Millimetres"
        Assert.Equal("Ftsc1_Threaded_90deg_Elbow_2000_Millimetres", DataBaseName1)
        Assert.Equal("1/2""NPS Threaded 90 Degree Elbow 2000#", Main.Label1.Text)
        Assert.Equal("Weight =  " & Cell(T, 5, 8) & " kg", Main.Label2.Text)
        Assert.Equal(Cell(T, 5, 3), Marker(3))
        Assert.Equal(Cell(T, 5, 4), Marker(4))
    End Sub

    <Fact>
    Public Sub SocketWeldReducerFollowsTheRatingAndSmallSizeChosen()
        Dim Main = StartMainWindow()
        Open("Ftsw8")                        ' defaults: size row 11 (2 1/2"), small size row 10
        ItemSelected = 3 : Btn3Selected()   ' 6000#
        ItemSelected = 1 : Btn2Selected()   ' first small size: LowerLimit, column 7 of row 11
        Const T = "Ftsw/Ftsw860"
        Dim Small = CInt(Cell(T, 11, 7))
        Assert.Equal(Small, SmallSize)
        Assert.Equal("2+1/2"" x " & Cell(T, Small, 1) & """NPS Socket Weld Reducing Coupling 6000#", Main.Label1.Text)
        Assert.Equal("Weight =  " & Cell(T, 11, 19) & " kg", Main.Label2.Text)
        ' Rows 4, 5 and 6 keep the small end's dimensions at column SmallSize + 8.
        Assert.Equal(Cell(T, 4, Small + 8), Marker(10))
        Assert.Equal(Cell(T, 5, Small + 8), Marker(11))
        Assert.Equal(Cell(T, 6, Small + 8), Marker(12))
        Assert.Equal(Cell(T, 11, 4), Marker(4))
    End Sub

    ' Settles the settings as Clicker does first, checks the rating, and only then opens the page,
    ' so a broken correction fails here instead of opening a table that is not shipped.
    Private Shared Sub OpenWith(ByVal Tab As String, ByVal Expected As String, ByVal Table As String)
        ActiveTab = Tab : LoadSettings()
        Assert.Equal(Expected, Rating)
        Open(Tab)
        Assert.Equal(Table, DataBaseName1)
    End Sub

    <Fact>
    Public Sub ThreadedPagesCorrectARatingTheyDoNotOffer()
        StartMainWindow()
        PickRating("Ftsc25", 4)             ' 9000#: Ftsc25 offers all four
        OpenWith("Ftsc1", "6000#", "Ftsc1_Threaded_90deg_Elbow_6000_Millimetres")
        PickRating("Ftsc25", 1)             ' 2000#: kept on Ftsc1-4, raised to 3000# from Ftsc5 on
        OpenWith("Ftsc4", "2000#", "Ftsc4_Threaded_45deg_Elbow_2000_Millimetres")
        OpenWith("Ftsc5", "3000#", "Ftsc5_Threaded_90deg_Street_Elbow_3000_Millimetres")
        PickRating("Ftsc25", 4)
        OpenWith("Ftsc24", "6000#", "Ftsc2460_Millimetres")
        PickRating("Ftsc25", 3)             ' 6000#: Ftsc14 and Ftsc19-22 take 3000# only
        OpenWith("Ftsc14", "3000#", "Ftsc1430_Millimetres")
        PickRating("Ftsc25", 3)
        OpenWith("Ftsc21", "3000#", "Ftsc1930_Millimetres")   ' Ftsc20-22 read Ftsc19's table
    End Sub

    <Fact>
    Public Sub SocketWeldPagesCorrectARatingTheyDoNotOffer()
        StartMainWindow()
        PickRating("Ftsw1", 4)              ' 9000#, kept on Ftsw14, which reads Ftsw1's table
        OpenWith("Ftsw14", "9000#", "Ftsw1_Socketwelded_90_Deg_Elbow_9000_Millimetres")
        OpenWith("Ftsw12", "6000#", "Ftsw1260")
        PickRating("Ftsw1", 4)
        OpenWith("Ftsw9", "6000#", "Ftsw960")
        PickRating("Ftsw1", 3)              ' 6000#: Ftsw10 takes 3000# only
        OpenWith("Ftsw10", "3000#", "Ftsw1030")
    End Sub
End Class
