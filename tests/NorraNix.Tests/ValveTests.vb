''' <summary>
''' The valve pages: the table lookup through Clicker, and the drawing GetSubTab picks.
''' </summary>
Public Class ValveTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
        ' Disposed here: left to the finalizers at unload, its drop-downs can crash the runner.
        Forms.frmCyvibex.Dispose()
    End Sub

    Private Shared Function Cell(ByVal Table As String, ByVal Row As Integer, ByVal Col As Integer) As String
        Return IO.File.ReadAllLines("DataBase/Vlfl/" & Table & ".csv")(Row - 1).Split(","c)(Col - 1)
    End Function

    ' The value the drawing shows for column Col: a value marker (colour 5, kept as 1) Col long.
    Private Shared Function Marker(ByVal Col As Integer) As String
        For i As Integer = 1 To CInt(lc) - 1
            If lineMem(i, 6) = "1" AndAlso Math.Abs(Val(lineMem(i, 4)) - Val(lineMem(i, 2))) = Col Then Return ActiveDba(1, MainSize, Col)
        Next
        Return Nothing
    End Function

    ' Opens the page and picks size item N (row MinMainSize + N - 1); returns the drawing loaded.
    Private Shared Function DrawingAt(ByVal Tab As String, ByVal N As Integer) As String
        ActiveTab = Tab : Clicker()
        ItemSelected = N : Btn1Selected()
        Return CurrentDxf
    End Function

    <Fact>
    Public Sub GateValveFollowsTheClassAndFaceChosen()
        Dim Main = StartMainWindow()
        ActiveTab = "Vlfl1" : Clicker()
        Assert.Equal("6""NPS Flanged Gate Valve 300# RF", Main.Label1.Text)
        Assert.Equal("Valve Weight = " & Cell("Vlv1300", 16, 11) & "kg", Main.Label2.Text)
        Assert.Equal(Cell("Vlv1300", 16, 3), Marker(3))

        ItemSelected = 6 : Btn2Selected()   ' 1500#
        ItemSelected = 2 : Btn3Selected()   ' RTJ
        Assert.Equal("6""NPS Flanged Gate Valve 1500# RTJ", Main.Label1.Text)
        Assert.Equal("Valve Weight = " & Cell("Vlv11500", 16, 11) & "kg", Main.Label2.Text)
        ' The RTJ drawing shows the RTJ face-to-face (column 4), not the RF one (column 3).
        Assert.Equal(Cell("Vlv11500", 16, 4), Marker(4))
        Assert.Null(Marker(3))
    End Sub

    <Fact>
    Public Sub RowsForSizesAPageDoesNotMakeShowNotManufactured()
        Dim Main = StartMainWindow()
        ' 3/8" is the needle valve's first size; the gate valve page does not make it.
        ActiveTab = "Vlsc5" : Clicker()
        ItemSelected = 1 : Btn1Selected()
        ActiveTab = "Vlsc1" : Clicker()
        Assert.Equal("Not manufactured with the selected parameters", Main.Label2.Text)
        ' 1/4" is Grtj1's first size; Grtj3 checks its DN column.
        ActiveTab = "Grtj1" : Clicker()
        ItemSelected = 1 : Btn1Selected()
        Main.ToolStripButton4.PerformClick()
        Assert.Equal("Grtj3", ActiveTab)
        Assert.Equal("Not manufactured with the selected parameters", Main.Label2.Text)
    End Sub

    <Fact>
    Public Sub GetSubTabPicksTheValveDrawing()
        StartMainWindow()
        ' 300#: Vlfl1 switches at row 15 (NPS 5); Vlfl1 lists sizes from row 3.
        Assert.Equal("Vlfl1", DrawingAt("Vlfl1", 12))
        Assert.Equal("Vlfl1b", DrawingAt("Vlfl1", 13))
        ItemSelected = 1 : Btn2Selected()   ' 150#: the threshold moves to row 19
        Assert.Equal("Vlfl1", CurrentDxf)
        ItemSelected = 2 : Btn3Selected()   ' RTJ
        Assert.Equal("Vlfl1a", CurrentDxf)
        Assert.Equal("Vlfl1c", DrawingAt("Vlfl1", 17))
        ' Face is kept in the Vlfl settings, so Vlfl5 opens with RTJ too.
        Assert.Equal("Vlfl5a", DrawingAt("Vlfl5", 12))

        ActiveTab = "Vlfl7" : Clicker()
        Assert.Equal("Vlfl7", CurrentDxf)
        ItemSelected = 2 : Btn3Selected()   ' Handwheel
        Assert.Equal("Vlfl7a", CurrentDxf)

        ' Butt-weld valves (300#, RF): Vlbw1 switches at row 15, Vlbw3 at row 13 (sizes from row 7).
        Assert.Equal("Vlbw1", DrawingAt("Vlbw1", 12))
        Assert.Equal("Vlbw1a", DrawingAt("Vlbw1", 13))
        Assert.Equal("Vlbw3", DrawingAt("Vlbw3", 6))
        Assert.Equal("Vlbw3a", DrawingAt("Vlbw3", 7))
    End Sub
End Class
