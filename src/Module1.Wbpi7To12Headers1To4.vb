' Sets up and shows tabs 7 to 12 of a twelve-tab pipe view and fills their header labels. Each
' WbpiN routine writes shared module fields, loads two or three tables into ActiveDba, clamps
' MainSize to the first table's row count and adjusts the buttons. It then either reports a
' missing size or calls its headers routine followed by GotoForm. The headers routines read
' ActiveDba at the MainSize and SmallSize rows, so the tables must already be loaded, and they
' write derived values back into columns 9 and 10 of table 1. Any exception sets ActiveSub to
' ActiveTab and goes to ErrorCatch.
Partial Module Module1

    ''' <summary>
    ''' Builds its second table name from Rating. Wbpi8 and Wbpi9 follow the same steps with other
    ''' table names, and Wbpi8 also loads a third table.
    ''' </summary>
    Sub Wbpi7()
        Try

            ' SubTab and TabbCount mark this as tab 7 of the 12 counted by TabbQty.
            SubTab = "Wbpi7"
            TabbCount = 7
            TabbQty = 12
            MinMainSize = 3

            LowerLimit = 4
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            ' Mid drops the last character of Rating, so a five-character Rating contributes its
            ' first four. An empty Rating gives Mid a length of -1, which it rejects with an
            ' exception, sending control to the Catch block.
            DataBaseName2 = "SocketweldedPipet_" & Mid(Rating, 1, Len(Rating) - 1)

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column

            ' Both loads must run before the size check and the headers routine, since those read
            ' ActiveDba(1, …) and ActiveDba(2, …).
            LoadDataBase1()
            LoadDataBase2()

            ' Keeps MainSize a valid row of table 1. With MainSize 20 and 15 rows it becomes 15,
            ' the new value is saved, and Clicker runs.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z_M"
            ' Each disabled rating button also has its RatingEnabled entry cleared, keeping the
            ' buttons and the flag array in step. Here entries 1 and 4 are switched off.
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' An empty or "N/A" value at the chosen size is treated as missing data. In that case
            ' the error message is shown, and the headers and form are skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
            Else
                Wbpi7_Headers()
                GotoForm()
            End If

        Catch
            ' Any exception above skips the remaining steps, so GotoForm is not reached after an
            ' error.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi8()
        Try

            SubTab = "Wbpi8"
            TabbCount = 8
            TabbQty = 12
            MinMainSize = 3

            LowerLimit = 4
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "SocketweldedElbowPipet_" & Mid(Rating, 1, Len(Rating) - 1)
            DataBaseName3 = "90ElbowSTD"

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            DataFolder3 = "Ftbw"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column
            Sensor3 = 3 'STD Diameter Column

            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
            Else
                Wbpi8_Headers()
                GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi9()
        Try

            SubTab = "Wbpi9"
            TabbCount = 9
            TabbQty = 12
            MinMainSize = 3

            LowerLimit = 4
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "SocketweldedLateralPipet_" & Mid(Rating, 1, Len(Rating) - 1)

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column

            LoadDataBase1()
            LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
            Else
                Wbpi9_Headers()
                GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Differs from Wbpi7 to Wbpi9 in three ways: the minimum and lower size are 5, the second
    ''' table name is fixed and ignores Rating, and button 3 selects an ASME class instead of a
    ''' rating.
    ''' </summary>
    Sub Wbpi10()
        Try

            SubTab = "Wbpi10"
            TabbCount = 10
            TabbQty = 12
            MinMainSize = 5

            LowerLimit = 5
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "Pipt4"

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column

            LoadDataBase1()
            LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            DesigBtns()
            ' ChkType takes the class form here. Only class entry 3 is disabled, with
            ' ASMEClassEnabled(3) kept in step with its button.
            ChkType = "U_C_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' Missing data reports a size and class error instead of a size and rating error.
                ErrorMessageSizeClass()
            Else
                Wbpi10_Headers()
                GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi11()
        Try

            SubTab = "Wbpi11"
            TabbCount = 11
            TabbQty = 12
            MinMainSize = 5

            LowerLimit = 5
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            ' As in Wbpi8, a third table is named and loaded.
            DataBaseName2 = "Pipt4"
            DataBaseName3 = "90ElbowSTD"

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            DataFolder3 = "Ftbw"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column
            Sensor3 = 3 'STD Diameter Column

            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Wbpi11_Headers()
                GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi12()
        Try

            SubTab = "Wbpi12"
            ' TabbCount equals TabbQty here, making this the last of the twelve tabs.
            TabbCount = 12
            TabbQty = 12
            MinMainSize = 5

            LowerLimit = 5
            HigherLimit = MainSize

            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "Pipt4"

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"

            Sensor1 = 3 'STD Diameter Column
            Sensor2 = 3 'STD Diameter Column

            LoadDataBase1()
            LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Wbpi12_Headers()
                GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    Sub Wbpi1_Headers()
        Try
            ' Label1 joins the main size and the branch size, both read from table 1 at column
            ' ListCol, each followed by the unit sign, then NPS, Title and the schedule.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " Sch - " & Sch

            ' Weight is table 2 column 5 at the branch row times WeightFactor, rounded to two
            ' decimals, so 1.5 with a factor of 2.2 gives 3.3. Val returns 0 for text that does
            ' not start with a number, so a missing value shows as 0.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 5)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            '********************************************************************************************
            '* Entred in SI unit (Millimeter) the API and ASME may uses differents values               *
            '********************************************************************************************
            ActiveDba(1, MainSize, 9) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3)))
            ' Column 9 has just been set to half of table 1 column 3 plus table 2 column 3. For
            ' example, 100 and 30 give 80, which Str stores as " 80" with a leading space. Column
            ' 10 copies table 2 column 4 unchanged.
            ActiveDba(1, MainSize, 10) = ActiveDba(2, SmallSize, 4)

            ' Labels 3 to 6 are blanked so no text from a previous view stays on screen.
            frmCyvibex.Label3.Text = ""

            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong

            ' Places Label7 8 pixels above the status strip, at half the strip's width and
            ' right-aligned with an 8-pixel margin. A strip at Left 0 with Width 800 gives Width
            ' 400 and Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi2_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " Sch - " & Sch


            'Weight Big Branch
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            '********************************************************************************************
            '* Entred in SI unit (Millimeter) the API and ASME may uses differents values               *
            '********************************************************************************************
            AnyInt = (Val(ActiveDba(1, MainSize, 3)) / 2)


            ' Column 10 is table 2 column 3 plus √((R + r)² − R²), where R is table 3 column 5 at
            ' the main row and r is half of table 1 column 3. With R 3 and r 2 the root is √(25 −
            ' 9) = 4, so a table 2 value of 10 gives 14. Table 3 must already be loaded by the
            ' caller.
            ActiveDba(1, MainSize, 10) = Val(ActiveDba(2, SmallSize, 3)) + ((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2 - Val(ActiveDba(3, MainSize, 5)) ^ 2) ^ (0.5)


            frmCyvibex.Label3.Text = ""

            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi3_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " Sch - " & Sch

            'Weight Big Branch
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            '********************************************************************************************
            '* Entred in SI unit (Millimeter) the API and ASME may uses differents values               *
            '********************************************************************************************
            AnyInt = (Val(ActiveDba(1, MainSize, 3)) / 2)

            ' Multiplies half the diameter by √2. A half of 50 gives √5000, about 70.7, before
            ' table 2 column 3 is added to form column 10.
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            'Pythagorus on 45deg triangle  a/cos45 or a x2^0.5

            ActiveDba(1, MainSize, 10) = AnyInt + Val(ActiveDba(2, SmallSize, 3))


            frmCyvibex.Label3.Text = ""

            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Wbpi4_Headers()
        Try
            ' Unlike the other headers, the branch size comes from table 2 at the SmallSize row,
            ' and Rating is shown instead of Sch.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 5)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign


            '********************************************************************************************
            '* Entred in SI unit (Millimeter) the API and ASME may uses differents values               *
            '********************************************************************************************
            ActiveDba(1, MainSize, 9) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3)))
            ' Uses the same column 9 and 10 derivation as Wbpi1_Headers, reading table 2 at the
            ' branch row.
            ActiveDba(1, MainSize, 10) = ActiveDba(2, SmallSize, 4)

            frmCyvibex.Label3.Text = ""

            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
