' Sets up two catalogue tabs, an eight-tab valve set and a single-tab pipe set, and fills the
' form's header labels for the fitting tabs. Each setup routine picks units-dependent signs, a
' weight factor and a database name, loads that database, clamps MainSize to its row count,
' configures buttons, and checks the selected cell before calling its header routine and GotoForm.
' The header routines read the MainSize row of ActiveDba and write size, title, schedule and
' weight into frmCyvibex labels, then dock Label7 above the status strip. All routines share
' module-level state and report exceptions through ErrorCatch after setting ActiveSub to
' ActiveTab.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Module Module1

#Region "Valves"

    ''' <summary>
    ''' Prepares the valve tab set: selects the units and database, loads it, limits the size and
    ''' the available classes, then shows the headers only if the chosen cell holds data.
    ''' </summary>
    Sub Vlfl8()

        Try
            SubTab = "Vlfl8a"
            TabbCount = 8
            TabbQty = 8
            MinMainSize = 4

            ' The database name drops the last character of ASMEClass. If ASMEClass is empty, Mid
            ' gets a negative length and raises an exception, which the Catch hands to ErrorCatch.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv8_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv8" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex
            LoadDataBase1()
            ' A size chosen on a larger database may point past the rows just loaded. It is pulled
            ' back to the last row, saved, and Clicker is run so the rest of the program sees the
            ' new size.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Actuator"
            DesigBtns()
            DesigBtns()

            ChkType = "U_C_Z"

            ' Each disabled class button is paired with its ASMEClassEnabled entry, so the flag
            ' array and the buttons stay in step for classes 3, 5, 6 and 7.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = False

            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False

            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            ' An empty or "N/A" cell means this size and class has no entry. The error is shown
            ' and the Sub exits before headers or GotoForm run.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then 'test to see if data became available
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Vlfl8Headers()
            GotoForm()

        Catch ex As Exception
            ' Recording the tab before ErrorCatch lets the handler report which tab failed.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

#Region "Routines"

#Region "CatHeaders"

    ''' <summary>
    ''' Converts TempString from millimetres to inches in place when units are Imperial and the
    ''' active tab is one of the listed families. A tab that matches no test, or Metric units,
    ''' leaves TempString unchanged. Val turns non-numeric text into 0, so such input ends up as
    ''' "0".
    ''' </summary>
    Sub ImperialiseWereNecessary()

        Try
            If Units = "Imperial" Then
                ' Dividing by 25.4 gives inches, for example "50.8" becomes 2. Most families round
                ' to 2 decimals.
                If ActiveTab.StartsWith("Gpas") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Nuts") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Wbpi") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Wbol") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Flbs") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Flhb") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Fldi") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                If ActiveTab.StartsWith("Flco") Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial
                ' Span1 rounds to whole inches, so "30" becomes 1.
                If ActiveTab.StartsWith("Span1") Then TempString = Math.Round(Val(TempString) / 25.4, 0) 'convert to Imperial
                ' Only Ftsw tabs whose number is above 7 are converted, and Ftsw14 is excluded.
                ' Ftsw10 converts, while Ftsw5 does not. A bare "Ftsw" reads as 0 and is also
                ' skipped.
                If ActiveTab <> "Ftsw14" Then If Mid(ActiveTab, 1, 4) = "Ftsw" And Val(Mid(ActiveTab, 5, Len(ActiveTab) - 4)) > 7 Then TempString = Math.Round(Val(TempString) / 25.4, 2) 'convert to Imperial serie 8000 aka new series

            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub

#End Region

#Region "PipeSTab"

    ''' <summary>
    ''' Prepares the pipe tab, following the same load, clamp, check and show sequence as the valve
    ''' routine, but with the database chosen by schedule.
    ''' </summary>
    Sub Pipe1()
        Try
            SubTab = "Pipe1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 2

            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                ' Pipe weights are per unit length, so the sign carries lb/ft or kg/m, while
                ' WeightFactor still converts the mass only.
                WeightSign = "lb/ft"
                DataBaseName1 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg/m"
                DataBaseName1 = "Pipe" & Sch
            End If

            DataFolder1 = "Pipe"

            ' Unlike the valves, the checked column is fixed and does not depend on the face.
            Sensor1 = 4
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"

            DesigBtns() 'Set classToPN btn

            ChkType = "U_S_Z"

            ' A size with no value in this schedule triggers the schedule error message and stops
            ' before the headers are built.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then 'test to see if data became available
                ErrorMessageSizeSchedule()
                Exit Sub
            End If

            Pipe1_Headers()
            GotoForm()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the header for a single-size fitting. Label1 joins DN, the size from column ListCol,
    ''' the units sign, NPS, the title and the schedule. Label2 shows the weight from column 6.
    ''' </summary>
    Sub Ftbw1_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' The stored weight is scaled to the chosen units and rounded to 2 decimals. For
            ' example, 10 with the Imperial factor gives 22.0462, shown as 22.05.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Labels 3 to 6 are blanked so text left by a previous tab does not remain.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, half the strip's width, with its right
            ' edge 8 pixels in from the strip's right. For a strip at Left 0 and 800 wide, the
            ' label is 400 wide at Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same header layout as Ftbw1_Headers, with the weight taken from column 6.
    ''' </summary>
    Sub Ftbw2_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same header layout, except the weight is read from column 7.
    ''' </summary>
    Sub Ftbw3_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same header layout, with the weight taken from column 6.
    ''' </summary>
    Sub Ftbw4_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same header layout, with the weight taken from column 7.
    ''' </summary>
    Sub Ftbw5_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same header layout, with the weight taken from column 6.
    ''' </summary>
    Sub Ftbw6_Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header for a two-size fitting: the title shows the main size "x" the small size,
    ''' both read from column ListCol of their own rows.
    ''' </summary>
    Sub Ftbw7_Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' Writes into the loaded table: the main-size row's column 39 receives the value from
            ' column SmallSize + 2. With SmallSize 3, column 5 is copied into column 39, and any
            ' later reader of column 39 sees the copied value.
            ActiveDba(1, MainSize, 39) = ActiveDba(1, MainSize, SmallSize + 2)
            ' The weight for this size pair sits at column SmallSize + 41, so SmallSize 3 reads
            ' column 44.
            TempString = ActiveDba(1, MainSize, SmallSize + 41)
            ' "N/A" is shown as it is. Any other value is scaled by WeightFactor and rounded to 2
            ' decimals.
            If TempString <> "N/A" Then
                TempString = Val(ActiveDba(1, MainSize, SmallSize + 41)) * WeightFactor
                TempString = Math.Round(Val(TempString), 2)
            End If
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

#End Region
End Module
