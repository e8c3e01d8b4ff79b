' Sets up the captions of the drop-down buttons Btn1 to Btn5 on frmCyvibex for one kind of choice
' at a time: insulation thickness, pipe schedule, rating, valve class, table, PN class, API rating
' and ASME class. Each routine writes fixed texts into numbered sub-buttons, sets the main
' button's text from a shared module value, and names the choice on the matching status-strip
' label. The two insulation routines also fill the shared InsThkMenuItem and InsThkForCalc arrays
' according to Units, so whichever of them ran last decides what those arrays hold. Every routine
' catches its own errors and hands them to ErrorCatch after copying ActiveTab into ActiveSub.
Partial Module Module1
    ''' <summary>
    ''' Fills the nine Btn5 choices for insulation thickness in the current unit system and keeps
    ''' three parallel tables in step at slots 1 to 9. InsThkMenuItem holds the bare number used for
    ''' the main caption, the Btn5_n captions show it to the user, and InsThkForCalc holds the
    ''' number matching slot n. InsThkIndex picks the caption, so it must already lie within the
    ''' array's bounds.
    ''' </summary>
    Public Sub DesigBtn5ForInsulation()
        Try

            ' Any Units value other than exactly "Metric" takes the inch branch below.
            If Units = "Metric" Then
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "25"
                InsThkMenuItem(3) = "40"
                InsThkMenuItem(4) = "50"
                InsThkMenuItem(5) = "65"
                InsThkMenuItem(6) = "75"
                InsThkMenuItem(7) = "100"
                InsThkMenuItem(8) = "150"
                InsThkMenuItem(9) = "200"

                frmCyvibex.Btn5_1.Text = "0"
                frmCyvibex.Btn5_2.Text = "25"
                frmCyvibex.Btn5_3.Text = "40"
                frmCyvibex.Btn5_4.Text = "50"
                frmCyvibex.Btn5_5.Text = "65"
                frmCyvibex.Btn5_6.Text = "75"
                frmCyvibex.Btn5_7.Text = "100"
                frmCyvibex.Btn5_8.Text = "150"
                frmCyvibex.Btn5_9.Text = "200"

                ' In metric mode the stored numbers equal the labels shown, so slot 4 holds 50 for
                ' the "50" button.
                Module1.InsThkForCalc(1) = 0
                Module1.InsThkForCalc(2) = 25
                Module1.InsThkForCalc(3) = 40
                Module1.InsThkForCalc(4) = 50
                Module1.InsThkForCalc(5) = 65
                Module1.InsThkForCalc(6) = 75
                Module1.InsThkForCalc(7) = 100
                Module1.InsThkForCalc(8) = 150
                Module1.InsThkForCalc(9) = 200

            Else
                ' Inch branch: the menu texts are inch sizes, but InsThkForCalc below still gets
                ' millimetre-scale values.
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "1"
                InsThkMenuItem(3) = "1.5"
                InsThkMenuItem(4) = "2"
                InsThkMenuItem(5) = "2.5"
                InsThkMenuItem(6) = "3"
                InsThkMenuItem(7) = "4"
                InsThkMenuItem(8) = "6"
                InsThkMenuItem(9) = "8"

                frmCyvibex.Btn5_1.Text = "0" + Inchsign
                frmCyvibex.Btn5_2.Text = "1" + Inchsign
                frmCyvibex.Btn5_3.Text = "1.5" + Inchsign
                frmCyvibex.Btn5_4.Text = "2" + Inchsign
                frmCyvibex.Btn5_5.Text = "2.5" + Inchsign
                frmCyvibex.Btn5_6.Text = "3" + Inchsign
                frmCyvibex.Btn5_7.Text = "4" + Inchsign
                frmCyvibex.Btn5_8.Text = "6" + Inchsign
                frmCyvibex.Btn5_9.Text = "8" + Inchsign

                ' Each value is the inch size times 25.4, rounded to a whole number. For example,
                ' 1.5 gives 38.1, stored as 38; 2.5 gives 63.5, stored as 64; and 8 gives 203.2,
                ' stored as 203. InsThkForCalc is therefore on the same scale whichever Units is
                ' active, and only the captions change.
                Module1.InsThkForCalc(1) = 0
                Module1.InsThkForCalc(2) = 25
                Module1.InsThkForCalc(3) = 38
                Module1.InsThkForCalc(4) = 51
                Module1.InsThkForCalc(5) = 64
                Module1.InsThkForCalc(6) = 76
                Module1.InsThkForCalc(7) = 102
                Module1.InsThkForCalc(8) = 152
                Module1.InsThkForCalc(9) = 203

            End If

            ' Runs after either branch, so the caption comes from the freshly written
            ' InsThkMenuItem. If InsThkIndex is outside the array's bounds, the exception lands in
            ' the Catch and the status label below is not set.
            frmCyvibex.Btn5.Text = InsThkMenuItem(InsThkIndex) + Inchsign
            frmCyvibex.StatusStrip_Btn5_Label.Text = "Insul Thk"

        Catch

            ' Any exception ends the body early and is swallowed here. ActiveSub takes ActiveTab,
            ' ErrorCatch is called, and the Sub returns normally. Captions assigned before the
            ' failure stay as written.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Writes the same tables and values as DesigBtn5ForInsulation, but to the Btn3 buttons, with
    ''' the status label reading "Insul Thk 1". Both routines share InsThkMenuItem, InsThkForCalc
    ''' and InsThkIndex, so the two value lists must be changed together to stay alike.
    ''' </summary>
    Public Sub DesigBtn3ForInsulation()
        Try

            If Units = "Metric" Then
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "25"
                InsThkMenuItem(3) = "40"
                InsThkMenuItem(4) = "50"
                InsThkMenuItem(5) = "65"
                InsThkMenuItem(6) = "75"
                InsThkMenuItem(7) = "100"
                InsThkMenuItem(8) = "150"
                InsThkMenuItem(9) = "200"

                frmCyvibex.Btn3_1.Text = "0"
                frmCyvibex.Btn3_2.Text = "25"
                frmCyvibex.Btn3_3.Text = "40"
                frmCyvibex.Btn3_4.Text = "50"
                frmCyvibex.Btn3_5.Text = "65"
                frmCyvibex.Btn3_6.Text = "75"
                frmCyvibex.Btn3_7.Text = "100"
                frmCyvibex.Btn3_8.Text = "150"
                frmCyvibex.Btn3_9.Text = "200"

                Module1.InsThkForCalc(1) = 0
                Module1.InsThkForCalc(2) = 25
                Module1.InsThkForCalc(3) = 40
                Module1.InsThkForCalc(4) = 50
                Module1.InsThkForCalc(5) = 65
                Module1.InsThkForCalc(6) = 75
                Module1.InsThkForCalc(7) = 100
                Module1.InsThkForCalc(8) = 150
                Module1.InsThkForCalc(9) = 200

            Else
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "1"
                InsThkMenuItem(3) = "1.5"
                InsThkMenuItem(4) = "2"
                InsThkMenuItem(5) = "2.5"
                InsThkMenuItem(6) = "3"
                InsThkMenuItem(7) = "4"
                InsThkMenuItem(8) = "6"
                InsThkMenuItem(9) = "8"

                frmCyvibex.Btn3_1.Text = "0" + Inchsign
                frmCyvibex.Btn3_2.Text = "1" + Inchsign
                frmCyvibex.Btn3_3.Text = "1.5" + Inchsign
                frmCyvibex.Btn3_4.Text = "2" + Inchsign
                frmCyvibex.Btn3_5.Text = "2.5" + Inchsign
                frmCyvibex.Btn3_6.Text = "3" + Inchsign
                frmCyvibex.Btn3_7.Text = "4" + Inchsign
                frmCyvibex.Btn3_8.Text = "6" + Inchsign
                frmCyvibex.Btn3_9.Text = "8" + Inchsign

                Module1.InsThkForCalc(1) = 0
                Module1.InsThkForCalc(2) = 25
                Module1.InsThkForCalc(3) = 38
                Module1.InsThkForCalc(4) = 51
                Module1.InsThkForCalc(5) = 64
                Module1.InsThkForCalc(6) = 76
                Module1.InsThkForCalc(7) = 102
                Module1.InsThkForCalc(8) = 152
                Module1.InsThkForCalc(9) = 203

            End If

            ' Uses the same shared InsThkIndex as the Btn5 routine, so both buttons show the same
            ' thickness whenever both are set from it.
            frmCyvibex.Btn3.Text = InsThkMenuItem(InsThkIndex) + Inchsign
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Insul Thk 1"
        Catch
            ' Errors are handled the same way as in the Btn5 routine.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub

    ''' <summary>
    ''' Lists the 18 pipe schedule designations in Btn3_1 to Btn3_18 as fixed texts, with no unit
    ''' branch. The main caption shows the shared Sch value unchanged, with no check that it matches
    ''' one of these strings.
    ''' </summary>
    Public Sub DesigBtn3ForSchedule()
        Try
            frmCyvibex.Btn3_1.Text = "5s"
            frmCyvibex.Btn3_2.Text = "5"
            frmCyvibex.Btn3_3.Text = "10s"
            frmCyvibex.Btn3_4.Text = "10"
            frmCyvibex.Btn3_5.Text = "20"
            frmCyvibex.Btn3_6.Text = "30"
            frmCyvibex.Btn3_7.Text = "40s"
            frmCyvibex.Btn3_8.Text = "STD"
            frmCyvibex.Btn3_9.Text = "40"
            frmCyvibex.Btn3_10.Text = "60"
            frmCyvibex.Btn3_11.Text = "80s"
            frmCyvibex.Btn3_12.Text = "XS"
            frmCyvibex.Btn3_13.Text = "80"
            frmCyvibex.Btn3_14.Text = "100"
            frmCyvibex.Btn3_15.Text = "120"
            frmCyvibex.Btn3_16.Text = "140"
            frmCyvibex.Btn3_17.Text = "160"
            frmCyvibex.Btn3_18.Text = "XXS"
            frmCyvibex.Btn3.Text = Sch
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Schedule"
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Sets four fixed rating choices for Btn3. Btn3_5 onward are not touched here, so if Btn3 last
    ''' held the 18-item schedule list, Btn3_5 to Btn3_18 keep their schedule texts unless other
    ''' code hides or clears them.
    ''' </summary>
    Public Sub DesigBtn3ForRating()
        Try
            frmCyvibex.Btn3_1.Text = "2000#"
            frmCyvibex.Btn3_2.Text = "3000#"
            frmCyvibex.Btn3_3.Text = "6000#"
            frmCyvibex.Btn3_4.Text = "9000#"
            frmCyvibex.Btn3.Text = Rating
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Rating"
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Writes the same 18 schedule texts as DesigBtn3ForSchedule, this time to Btn2. Slot order is
    ''' the order the user sees, so Btn2_8 is "STD" and Btn2_12 is "XS".
    ''' </summary>
    Public Sub DesigBtn2ForSchedule()
        Try
            frmCyvibex.Btn2_1.Text = "5s"
            frmCyvibex.Btn2_2.Text = "5"
            frmCyvibex.Btn2_3.Text = "10s"
            frmCyvibex.Btn2_4.Text = "10"
            frmCyvibex.Btn2_5.Text = "20"
            frmCyvibex.Btn2_6.Text = "30"
            frmCyvibex.Btn2_7.Text = "40s"
            frmCyvibex.Btn2_8.Text = "STD"
            frmCyvibex.Btn2_9.Text = "40"
            frmCyvibex.Btn2_10.Text = "60"
            frmCyvibex.Btn2_11.Text = "80s"
            frmCyvibex.Btn2_12.Text = "XS"
            frmCyvibex.Btn2_13.Text = "80"
            frmCyvibex.Btn2_14.Text = "100"
            frmCyvibex.Btn2_15.Text = "120"
            frmCyvibex.Btn2_16.Text = "140"
            frmCyvibex.Btn2_17.Text = "160"
            frmCyvibex.Btn2_18.Text = "XXS"
            frmCyvibex.Btn2.Text = Sch
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Schedule"
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Only Btn2_1 and Btn2_2 are written, so any higher Btn2 sub-buttons keep texts from an
    ''' earlier list. The main caption shows ValveClass as stored.
    ''' </summary>
    Public Sub DesigBtn2ForValveClass()
        Try
            frmCyvibex.Btn2_1.Text = "800#"
            frmCyvibex.Btn2_2.Text = "1500#"
            frmCyvibex.Btn2.Text = ValveClass
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Valve Class"

        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Sets ten table letters for Btn2. The caption prefixes "Table " to Table, so Table holds just
    ''' the letter: a value of "D" shows as "Table D", the same text as Btn2_2.
    ''' </summary>
    Public Sub DesigBtn2ForBSTable()
        Try
            frmCyvibex.Btn2_1.Text = "Table A"
            frmCyvibex.Btn2_2.Text = "Table D"
            frmCyvibex.Btn2_3.Text = "Table E"
            frmCyvibex.Btn2_4.Text = "Table F"
            frmCyvibex.Btn2_5.Text = "Table H"
            frmCyvibex.Btn2_6.Text = "Table J"
            frmCyvibex.Btn2_7.Text = "Table K"
            frmCyvibex.Btn2_8.Text = "Table R"
            frmCyvibex.Btn2_9.Text = "Table S"
            frmCyvibex.Btn2_10.Text = "Table T"
            frmCyvibex.Btn2.Text = "Table " + Table
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Table"

        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Sets twelve PN classes. As with the table list, DinClass holds only the number, so "16"
    ''' becomes "PN 16", matching Btn2_4.
    ''' </summary>
    Public Sub DesigBtn2ForPN()
        Try

            frmCyvibex.Btn2_1.Text = "PN 2.5"
            frmCyvibex.Btn2_2.Text = "PN 6"
            frmCyvibex.Btn2_3.Text = "PN 10"
            frmCyvibex.Btn2_4.Text = "PN 16"
            frmCyvibex.Btn2_5.Text = "PN 25"
            frmCyvibex.Btn2_6.Text = "PN 40"
            frmCyvibex.Btn2_7.Text = "PN 63"
            frmCyvibex.Btn2_8.Text = "PN 100"
            frmCyvibex.Btn2_9.Text = "PN 160"
            frmCyvibex.Btn2_10.Text = "PN 250"
            frmCyvibex.Btn2_11.Text = "PN 320"
            frmCyvibex.Btn2_12.Text = "PN 400"
            frmCyvibex.Btn2.Text = "PN " + DinClass
            frmCyvibex.StatusStrip_Btn2_Label.Text = "PN"

        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' The six API rating captions depend on Units, and each metric text is the PSI value converted
    ''' to MPa: 2000 PSI is 13.8 MPa and 10000 PSI is 69.0 MPa. Unlike the insulation routines, a
    ''' Units value that is neither "Imperial" nor "Metric" leaves Btn2_1 to Btn2_6 unchanged.
    ''' </summary>
    Public Sub DesigBtn2ForAPIRating()
        Try

            If Units = "Imperial" Then
                frmCyvibex.Btn2_1.Text = "2000 PSI"
                frmCyvibex.Btn2_2.Text = "3000 PSI"
                frmCyvibex.Btn2_3.Text = "5000 PSI"
                frmCyvibex.Btn2_4.Text = "10000 PSI"
                frmCyvibex.Btn2_5.Text = "15000 PSI"
                frmCyvibex.Btn2_6.Text = "20000 PSI"

            End If
            If Units = "Metric" Then
                frmCyvibex.Btn2_1.Text = "13.8 MPa"
                frmCyvibex.Btn2_2.Text = "20.7 MPa"
                frmCyvibex.Btn2_3.Text = "34.5 MPa"
                frmCyvibex.Btn2_4.Text = "69.0 MPa"
                frmCyvibex.Btn2_5.Text = "103.5 MPa"
                frmCyvibex.Btn2_6.Text = "138.0 MPa"

            End If
            ' APIRatingMenuItem is not filled here, so the caption depends on whatever other code
            ' last stored in that array at APIRatingIndex. The sub-button texts above do not feed
            ' it.
            frmCyvibex.Btn2.Text = APIRatingMenuItem(APIRatingIndex)
            frmCyvibex.StatusStrip_Btn2_Label.Text = "API Rating"

        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Writes the same four rating texts as DesigBtn3ForRating, to Btn2, with the caption taken
    ''' from the shared Rating value.
    ''' </summary>
    Public Sub DesigBtn2ForRating()
        Try
            frmCyvibex.Btn2_1.Text = "2000#"
            frmCyvibex.Btn2_2.Text = "3000#"
            frmCyvibex.Btn2_3.Text = "6000#"
            frmCyvibex.Btn2_4.Text = "9000#"
            frmCyvibex.Btn2.Text = Rating
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Rating"
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Btn4 version of the schedule list. All three schedule routines read the same Sch, so every
    ''' button they set shows the same schedule.
    ''' </summary>
    Public Sub DesigBtn4ForSchedule()
        Try
            frmCyvibex.Btn4_1.Text = "5s"
            frmCyvibex.Btn4_2.Text = "5"
            frmCyvibex.Btn4_3.Text = "10s"
            frmCyvibex.Btn4_4.Text = "10"
            frmCyvibex.Btn4_5.Text = "20"
            frmCyvibex.Btn4_6.Text = "30"
            frmCyvibex.Btn4_7.Text = "40s"
            frmCyvibex.Btn4_8.Text = "STD"
            frmCyvibex.Btn4_9.Text = "40"
            frmCyvibex.Btn4_10.Text = "60"
            frmCyvibex.Btn4_11.Text = "80s"
            frmCyvibex.Btn4_12.Text = "XS"
            frmCyvibex.Btn4_13.Text = "80"
            frmCyvibex.Btn4_14.Text = "100"
            frmCyvibex.Btn4_15.Text = "120"
            frmCyvibex.Btn4_16.Text = "140"
            frmCyvibex.Btn4_17.Text = "160"
            frmCyvibex.Btn4_18.Text = "XXS"
            frmCyvibex.Btn4.Text = Sch
            frmCyvibex.StatusStrip_Btn4_Label.Text = "Schedule"
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Sets seven ASME class choices for Btn1, captioned from ASMEClass as stored. This is the only
    ''' routine here that writes Btn1 or its status label.
    ''' </summary>
    Public Sub DesigBtn1ForASMEClass()
        Try
            frmCyvibex.Btn1_1.Text = "150#"
            frmCyvibex.Btn1_2.Text = "300#"
            frmCyvibex.Btn1_3.Text = "400#"
            frmCyvibex.Btn1_4.Text = "600#"
            frmCyvibex.Btn1_5.Text = "900#"
            frmCyvibex.Btn1_6.Text = "1500#"
            frmCyvibex.Btn1_7.Text = "2500#"
            frmCyvibex.Btn1.Text = ASMEClass
            frmCyvibex.StatusStrip_Btn1_Label.Text = "Class"

        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub

End Module
