Partial Module Module1


    Public Sub KillBaks()

        ' A sector folder without .bak files makes Kill raise an error. Resume Next skips it and
        ' moves on, so one bad sector does not stop the rest.
        On Error Resume Next

        LoadSectors()
        For i As Integer = 1 To SectorQty
            ' Only entries exactly four characters long are used as folder names under the
            ' relative Database path.
            If Len(Sector(2 * i - 1)) = 4 Then
                A = Sector(2 * i - 1)
                Kill("Database/" & A & "/*.bak")
            End If
        Next

    End Sub

    Public Sub LoadSectors()

        Try
            Any_x = 1
            c = 1
            Using reader As New System.IO.StreamReader("Database\Gensets\Sectors.set")
                ' Sectors.set alternates a sector-name line with a quantity line. Both arrays are
                ' indexed by file line number, so names land at odd indexes and quantities at even
                ' ones. Both arrays must already hold as many slots as the file has lines.
                Do While reader.Peek() > -1
                    FileLine = reader.ReadLine()
                    If Any_x = 1 Then
                        Sector(c) = FileLine
                    End If
                    If Any_x = 2 Then
                        ' The line is converted implicitly from String to Integer. A non-numeric
                        ' quantity line throws and ends the load through the Catch block.
                        DbaseQty(c) = FileLine
                    End If
                    c = c + 1
                    Any_x = Any_x + 1
                    If Any_x = 3 Then
                        Any_x = 1
                    End If
                Loop
            End Using
            ' Lines are counted in c across both kinds, so SectorQty is the number of
            ' name/quantity pairs. Six lines leave c = 7 and give 3. The Double from / is rounded
            ' to even on the way into an Integer, so 5 lines give 2.5 → 2 and 7 lines give 3.5 →
            ' 4.
            SectorQty = (c - 1) / 2
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub TurnOnBetaMenus()

        Try
            frmCyvibex.mnuFlanges.Enabled = True
            frmCyvibex.FlangeTab1.Enabled = True
            frmCyvibex.FlangeTab2.Enabled = True
            frmCyvibex.mnuFittings.Enabled = True
            frmCyvibex.FittingTab1.Enabled = True
            frmCyvibex.mnuValves.Enabled = True
            frmCyvibex.ValveTab1.Enabled = True
            frmCyvibex.mnuPipe.Enabled = True
            frmCyvibex.PipeTab1.Enabled = True
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This enables every menu and tab that TurnOnBetaMenus does, plus the remaining
    ''' development-only ones.
    ''' </summary>
    Public Sub TurnOnDevMenus()

        Try
            frmCyvibex.mnuFlanges.Enabled = True
            frmCyvibex.FlangeTab1.Enabled = True
            frmCyvibex.FlangeTab2.Enabled = True
            frmCyvibex.FlangeTab3.Enabled = True
            frmCyvibex.FlangeTab4.Enabled = True
            frmCyvibex.FlangeTab5.Enabled = True
            frmCyvibex.FlangeTab6.Enabled = True
            frmCyvibex.FlangeTab7.Enabled = True
            frmCyvibex.FlangeTab8.Enabled = True
            frmCyvibex.FlangeTab9.Enabled = True
            frmCyvibex.FlangeTab10.Enabled = True
            frmCyvibex.FlangeTab11.Enabled = True
            frmCyvibex.mnuFittings.Enabled = True
            frmCyvibex.FittingTab1.Enabled = True
            frmCyvibex.FittingTab2.Enabled = True
            frmCyvibex.FittingTab3.Enabled = True
            frmCyvibex.mnuGaskets.Enabled = True
            frmCyvibex.GasketTab1.Enabled = True
            frmCyvibex.GasketTab2.Enabled = True
            frmCyvibex.GasketTab3.Enabled = True
            frmCyvibex.mnuValves.Enabled = True
            frmCyvibex.ValveTab1.Enabled = True
            frmCyvibex.ValveTab2.Enabled = True
            frmCyvibex.ValveTab3.Enabled = True
            frmCyvibex.ValveTab4.Enabled = True
            frmCyvibex.mnuLineBlanks.Enabled = True
            frmCyvibex.mnuPipe.Enabled = True
            frmCyvibex.PipeTab1.Enabled = True
            frmCyvibex.PipeTab2.Enabled = True
            frmCyvibex.mnuWeldedBranches.Enabled = True
            frmCyvibex.mnuNuts.Enabled = True
            frmCyvibex.mnuStrainers.Enabled = True
            frmCyvibex.StrainersTab1.Enabled = True
            frmCyvibex.StrainersTab2.Enabled = True
            frmCyvibex.StrainersTab3.Enabled = True
            frmCyvibex.StrainersTab4.Enabled = True
            frmCyvibex.StrainersTab5.Enabled = True
            frmCyvibex.mnuSpacing.Enabled = True
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Sub CalcCylWeight()

        Try
            ' A cylinder volume, π·d²/4·L, times 7.8 and divided by 10^6. With dia 100 and Length
            ' 10 this gives 3.14·10000/4·10·7.8/1000000 = 0.6123. Using 3.14 for π makes the
            ' result about 0.05% low.
            Weight = 3.14 * dia ^ 2 / 4 * Length * 7.8 / 1000000
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Blnu1()

        Try
            SubTab = "Blnu1a"
            TabbCount = 1
            TabbQty = 4 'number of tabs available.
            MinMainSize = 3


            'set Imperial vs SI values.
            If Units = "Imperial" Then
                Inchsign = ChrW(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                ' The class suffix drops the last character of ASMEClass, and Trim strips the
                ' leading space that Str puts before a positive number. Index 2 with a class of
                ' "600X" gives Blnu1_2_600_Inches. An empty ASMEClass gives Mid a length of -1,
                ' which throws into the Catch block.
                DataBaseName1 = "Blnu1_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
                ' RTJ faces read a separate table family (Blnu1a_) with the same naming pattern.
                If Face = "RTJ" Then
                    DataBaseName1 = "Blnu1a_" & Trim(Str(ASMEClassIndex)) _
                                            & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
                End If
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Blnu1_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
                If Face = "RTJ" Then
                    DataBaseName1 = "Blnu1a_" & Trim(Str(ASMEClassIndex)) _
                                            & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
                End If
            End If

            'Set up my format DataBase parameters.
            DataFolder1 = "Blnu"
            Sensor1 = 3
            LoadDataBase1()

            'Test to see if in within the LineQtyDbase - Size within range!
            If MainSize > LineQtyDbase1 Then     'Error when switching Units.

                'If current main size is too large for available dbase; default to last item on line.
                MainSize = LineQtyDbase1
                SaveSettings() 'Save to file - for next time program is used.

                Clicker()
            End If

            'Enable/disable ASME Class 900; NOT Available for Blind Flanges.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'ENABLE correct Face Type here (for current column chosen).
            'ChkType vs ListCol.
            ChkType = "U_F_C_Z"
            ' These two are cleared on every line-blank tab, after DesigBtns, so nothing later in
            ' this routine turns them back on.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            ' An empty or "N/A" cell in column Sensor1 (3) of the chosen row means no data for
            ' this size, class and face. Headers and GotoForm are then skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Put in Title Headers.
            Blnu1_Headers()

            GotoForm() 'Used to place UniversalArray into the array.

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub Blnu2()

        Try
            SubTab = "Blnu2a"
            TabbCount = 2
            TabbQty = 4 'number of tabs available.
            MinMainSize = 3

            'set Imperial vs SI values.
            If Units = "Imperial" Then
                Inchsign = ChrW(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                ' This tab reads the same tables as Blnu1 and differs only in the headers it
                ' writes.
                DataBaseName1 = "Blnu1_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
                If Face = "RTJ" Then
                    DataBaseName1 = "Blnu1a_" & Trim(Str(ASMEClassIndex)) _
                                            & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
                End If
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Blnu1_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
                If Face = "RTJ" Then
                    DataBaseName1 = "Blnu1a_" & Trim(Str(ASMEClassIndex)) _
                                            & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
                End If
            End If

            'Set up my format DataBase parameters.
            DataFolder1 = "Blnu"
            Sensor1 = 3
            LoadDataBase1()

            'Test to see if in within the LineQtyDbase - Size within range!
            If MainSize > LineQtyDbase1 Then     'Error when switching Units.

                'If current main size is too large for available dbase; default to last item on line.
                MainSize = LineQtyDbase1
                SaveSettings() 'Save to file - for next time program is used.

                Clicker()
            End If

            'Enable/disable ASME Class 900; NOT Available for Blind Flanges.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'ENABLE correct Face Type here (for current column chosen).
            'ChkType vs ListCol.
            ChkType = "U_F_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Put in Title Headers.
            Blnu2_Headers()

            GotoForm() 'Used to place UniversalArray into the array.

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub Blnu3()

        Try
            SubTab = "Blnu3a"
            TabbCount = 3
            TabbQty = 4 'number of tabs available.
            MinMainSize = 3


            'set Imperial vs SI values.
            If Units = "Imperial" Then
                Inchsign = ChrW(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Blnu3_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Blnu3_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
            End If

            'Set up my format DataBase parameters.
            DataFolder1 = "Blnu"
            Sensor1 = 3
            LoadDataBase1()

            'Test to see if in within the LineQtyDbase - Size within range!
            If MainSize > LineQtyDbase1 Then     'Error when switching Units.

                'If current main size is too large for available dbase; default to last item on line.
                MainSize = LineQtyDbase1
                SaveSettings() 'Save to file - for next time program is used.

                Clicker()
            End If

            'Enable/disable ASME Class 900; NOT Available for Blind Flanges.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            'ENABLE correct Face Type here (for current column chosen).
            'ChkType vs ListCol.
            ChkType = "U_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()

                Exit Sub

            End If

            'Put in Title Headers.
            Blnu3_Headers()

            GotoForm() 'Used to place UniversalArray into the array.

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub


    Public Sub Blnu4()

        Try
            SubTab = "Blnu4a"
            TabbCount = 4
            TabbQty = 4 'number of tabs available.
            MinMainSize = 3


            'set Imperial vs SI values.
            If Units = "Imperial" Then
                Inchsign = ChrW(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                ' This tab reads the Blnu3 tables and differs from Blnu3 only in its face types
                ' and headers.
                DataBaseName1 = "Blnu3_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Blnu3_" & Trim(Str(ASMEClassIndex)) _
                                & "_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) & "_Millimetres"
            End If

            'Set up my format DataBase parameters.
            DataFolder1 = "Blnu"
            Sensor1 = 3
            LoadDataBase1()

            'Test to see if in within the LineQtyDbase - Size within range!
            If MainSize > LineQtyDbase1 Then     'Error when switching Units.

                'If current main size is too large for available dbase; default to last item on line.
                MainSize = LineQtyDbase1
                SaveSettings() 'Save to file - for next time program is used.

                Clicker()
            End If

            'Enable/disable ASME Class 900; NOT Available for Blind Flanges.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            'ENABLE correct Face Type here (for current column chosen).
            'ChkType vs ListCol.
            ChkType = "U_F_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Put in Title Headers.
            Blnu4_Headers()

            GotoForm() 'Used to place UniversalArray into the array.

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    'For Line Blanks.
    Sub Blnu1_Headers()

        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) _
            & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' Column 12 holds the tabled weight, scaled by WeightFactor and rounded to 2 places.
            ' "12.5" in Imperial gives 27.55775 → 27.56 lb. Val turns a non-numeric cell into 0.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            ' Label6 must be placed before Label5, because Label5 is stacked 8 px above Label6's
            ' Top.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top _
            - frmCyvibex.Label6.Height - 8
            If Face = "RF" Then
                ' Bolt lengths come from different columns by face: 24 for RF, 23 for FF and 22
                ' for RTJ. The diameter always carries an inch mark, but the length carries
                ' Inchsign only in Imperial.
                frmCyvibex.Label6.Text = "StudBolt Size RF: " & ActiveDba(1, MainSize, 17) _
                & ChrW(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " _
                & ActiveDba(1, MainSize, 24) & Inchsign & " Long"
            End If
            If Face = "RTJ" Then
                frmCyvibex.Label6.Text = "StudBolt Size: " & ActiveDba(1, MainSize, 17) _
                & ChrW(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " _
                & ActiveDba(1, MainSize, 22) & Inchsign & " Long"
            End If
            ' For a face that is neither RF nor RTJ, Label6 keeps its earlier text while Label5 is
            ' blanked.
            If Face <> "RF" Then
                frmCyvibex.Label5.Text = ""
            End If
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top _
            - frmCyvibex.Label5.Height - 8
            If Face = "RF" Then
                frmCyvibex.Label5.Text = "Studbolt Size FF: " _
                & ActiveDba(1, MainSize, 17) & ChrW(34) & " UNC  (or M" _
                & ActiveDba(1, MainSize, 18) & ")  x " _
                & ActiveDba(1, MainSize, 23) & Inchsign & " Long"
            End If

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top _
            - frmCyvibex.Label7.Height - 8
            ' Width is set before Left because Left is computed from it. This right-aligns Label7
            ' across the right half of the status strip.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left _
            + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

End Module
