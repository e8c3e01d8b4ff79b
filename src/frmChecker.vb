Option Strict Off

''' <summary>
''' Maintenance checker for the current page. ChkType names the options the page has (U units,
''' F face, C class, S schedule, R rating, A API rating, D PN, T BS table, V valve class, Z size,
''' M small size); each is stepped through in turn by its timer, which the Scroll routines start,
''' and each timer stops after the option's last value.
''' </summary>
Public Class frmChecker
    Private Options As New Queue(Of String)

    Private Sub frmChecker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        For Each Letter As String In Split(ChkType, "_")
            Options.Enqueue(Letter)
        Next
        NextOption()
    End Sub

    ''' <summary>
    ''' Starts the Scroll routine of the next option named in ChkType.
    ''' </summary>
    Private Sub NextOption()
        If Options.Count = 0 Then
            Label1.Text = ActiveTab & ": checked"
            Exit Sub
        End If
        Dim Letter As String = Options.Dequeue()
        Label1.Text = ActiveTab & ": " & Letter
        Select Case Letter
            Case "U" : ScrollThroughUnits()
            Case "F" : ScrollThroughFaceType()
            Case "C" : ScrollThroughASMEClass()
            Case "S" : ScrollThroughSchedule()
            Case "R" : ScrollThroughRating()
            Case "A" : ScrollThroughAPIRating()
            Case "D" : ScrollThroughDINClass()
            Case "T" : ScrollThroughTableClass()
            Case "V" : ScrollThroughValveClass()
            Case "Z" : ScrollThroughSize()
            Case "M" : ScrollThroughSmallSize()
            Case Else : NextOption()
        End Select
    End Sub

    ''' <summary>
    ''' One step of a listed option: item Count of the list is applied and the page redrawn; past
    ''' the list's last item the timer stops and the next option starts.
    ''' </summary>
    Private Sub StepOption(ByVal Tick As Timer, ByRef Count As Object, ByVal Qty As Integer, ByVal Items() As String, ByVal Apply As Action(Of String))
        If Count > Qty OrElse Items(Count) = "" Then
            Tick.Enabled = False
            NextOption()
            Exit Sub
        End If
        Apply(Items(Count))
        SaveSettings()
        Clicker()
        Count = Count + 1
    End Sub

    Private Sub TimerUnits_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerUnits.Tick
        StepOption(TimerUnits, UnitCount, UnitsMenuItemQty, UnitsMenuItem, Sub(v)
                                                                              Units = v
                                                                              SaveConfigs()
                                                                              LoadConfigs()
                                                                          End Sub)
    End Sub
    Private Sub TimerFaceType_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerFaceType.Tick
        StepOption(TimerFaceType, FaceTypeCount, FaceMenuItemQty, FaceMenuItem, Sub(v) Face = v)
    End Sub
    Private Sub TimerASMEClass_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerASMEClass.Tick
        StepOption(TimerASMEClass, ASMEClassCount, AsmeClassMenuItemQty, ASMEClassMenuItem, Sub(v) ASMEClass = v)
    End Sub
    Private Sub TimerSchedule_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSchedule.Tick
        StepOption(TimerSchedule, ScheduleCount, SchMenuItemQty, SchMenuItem, Sub(v) Sch = v)
    End Sub
    Private Sub TimerRating_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerRating.Tick
        StepOption(TimerRating, RatingCount, RatingMenuItemQty, RatingMenuItem, Sub(v) Rating = v)
    End Sub
    Private Sub TimerAPIRating_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerAPIRating.Tick
        Dim Indexes() As String = {"", "1", "2", "3", "4", "5", "6"}
        StepOption(TimerAPIRating, APIRatingCount, APIRatingMenuItemQty, Indexes, Sub(v) APIRatingIndex = v)
    End Sub
    Private Sub TimerDINClass_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerDINClass.Tick
        StepOption(TimerDINClass, DINClassCount, DinClassMenuItemQty, DinClassMenuItem, Sub(v) DinClass = v)
    End Sub
    Private Sub TimerTableClass_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerTableClass.Tick
        StepOption(TimerTableClass, TableClassCount, TableMenuItemQty, TableMenuItem, Sub(v) Table = v)
    End Sub
    Private Sub TimerValveClass_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerValveClass.Tick
        StepOption(TimerValveClass, ValveClassCount, ValveClassMenuItemQty, ValveClassMenuItem, Sub(v) ValveClass = v)
    End Sub

    ' CheckFlan1 is the size step; it stops TimerSize at the page's last size.
    Private Sub TimerSize_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSize.Tick
        CheckFlan1()
        If Not TimerSize.Enabled Then NextOption()
    End Sub
    Private Sub TimerSmallSize_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSmallSize.Tick
        SaveSettings()
        Clicker()
        If SmallSize >= HigherLimit Then
            TimerSmallSize.Enabled = False
            NextOption()
            Exit Sub
        End If
        SmallSize = SmallSize + 1
    End Sub

    Private Sub frmChecker_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        For Each Tick As Timer In {TimerUnits, TimerFaceType, TimerASMEClass, TimerAPIRating, TimerDINClass, TimerTableClass, TimerRating, TimerValveClass, TimerSchedule, TimerSize, TimerSmallSize}
            Tick.Enabled = False
        Next
    End Sub
End Class
