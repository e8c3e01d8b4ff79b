' Fills the header labels of frmCyvibex for three fitting pages, and prepares seven flanged-valve
' pages before showing them. Each Ftsw header routine reads the row MainSize of the already loaded
' ActiveDba table. It joins that row with the shared globals DN, NPS, Title, Rating and
' ListUnitsSign into a title in Label1, then writes or blanks the weight and other labels and
' places Label7 over the right half of StatusStrip1. Each Vlfl routine sets tab names and size
' limits and picks unit settings and a database name from Units and ASMEClass. It then loads that
' table, clamps MainSize to its row count, sets button tips, disables class buttons and checks the
' row before calling its header routine and GotoForm. Every routine passes any exception to
' ErrorCatch with ActiveSub set to ActiveTab.
Partial Module Module1

    Sub Ftsw12_Headers() 'Hot Tap Weldolet - SWJT-SWEL, Vents & Drains - SWJT-BWGL

        Try

            'Set design class header
            A = ActiveDba(1, 2, SmallSize + 2)
            ' The small-size column SmallSize + 2 can hold fractional text, which these lines turn
            ' into decimals for the title. For example, "0+3/4" becomes "0.75", while any value
            ' not listed, such as "2", passes through unchanged.
            If A = "0+1/8" Then : A = "0.125" : End If
            If A = "0+1/4" Then : A = "0.25" : End If
            If A = "0+3/8" Then : A = "0.375" : End If
            If A = "0+1/2" Then : A = "0.5" : End If
            If A = "0+3/4" Then : A = "0.75" : End If
            If A = "1+1/2" Then : A = "1.5" : End If


            ' The title shows the main size from column ListCol and the converted small size A,
            ' each followed by ListUnitsSign and joined by " x ".
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & A & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Val gives 0 for text that isn't numeric, so a blank weight cell shows "Weight = 0".
            ' The weight is scaled by WeightFactor and rounded to 2 places, so a stored 10 with
            ' factor 2.20462 shows 22.05.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            ' Copies the three columns chosen by SmallSize (offsets 2, 12 and 22) into fixed
            ' columns 37 to 39 of the main-size row. For example, SmallSize 3 copies columns 5, 15
            ' and 25. This overwrites those columns every time the headers are refreshed.
            ActiveDba(1, MainSize, 37) = ActiveDba(1, MainSize, SmallSize + 2)
            ActiveDba(1, MainSize, 38) = ActiveDba(1, MainSize, SmallSize + 12)
            ActiveDba(1, MainSize, 39) = ActiveDba(1, MainSize, SmallSize + 22)

            ' Labels 3 to 6 are cleared so that no text from a page shown earlier stays visible.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            'ASME Category note
            frmCyvibex.Label7.Text = "ASME Unadopted"
            ' Puts Label7 8 pixels above the status strip, makes it half the strip's width and
            ' keeps its right edge 8 pixels in from the strip's right edge. For example, a strip
            ' with Left 0, Width 800 and Top 500 and a label of Height 20 give Top 472, Width 400
            ' and Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch 'error message
            ' Any exception skips the remaining steps and hands control to ErrorCatch after
            ' ActiveTab is copied into ActiveSub.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Sub Ftsw13_Headers() 'Hot Tap Elevated Fitting

        Try

            ' This title has only one size, with no " x " part. The weight is read from column 5
            ' instead of column 4.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            'ASME Category note
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Sub Ftsw14_Headers()

        Try

            'Headers
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' This page shows no weight, so Label2 is blanked along with Labels 3 to 6.
            frmCyvibex.Label2.Text = ""
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Label7 shows ActivitySpecLong here instead of the fixed category note, placed by the
            ' same layout rule.
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Sub Vlfl1()

        Try


            ' Here SubTab takes the "b" name and SubSubTab the "a" name, the opposite order to
            ' Vlfl2 and Vlfl3.
            SubTab = "Vlfl1b"
            SubSubTab = "Vlfl1a"
            SubSubSubTab = "Vlfl1c"

            'Variables For Size
            TabbCount = 1
            ' TabbCount 1, TabbQty 8 and MinMainSize 3 are shared globals set before the table
            ' loads. Vlfl7 sets MinMainSize to 4 instead.
            TabbQty = 8
            MinMainSize = 3

            ' Only the exact text "Imperial" selects pounds and the inch sign Chr(34), a double
            ' quote. Any other Units value takes the metric branch with factor 1.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid with length Len - 1 drops the last character of ASMEClass, so "300C" gives
                ' "Vlv1_Imperial_300". An empty ASMEClass makes the length -1, which Mid rejects
                ' with an exception that the Catch handles.
                DataBaseName1 = "Vlv1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                ' The metric name has no separator, so "300C" gives "Vlv1300".
                DataBaseName1 = "Vlv1" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            ' Sensor1 is the column checked for data, offset by the face choice. For example,
            ' FaceIndex 1 checks column 3.
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            ' A saved size can exceed the rows of the newly loaded table. For example, MainSize 20
            ' with 15 rows becomes 15, which is saved before Clicker runs.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            ' DesigBtns runs after the three tooltips are set.
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            ' The form button and its ASMEClassEnabled flag are turned off together so both say
            ' class 3 is unavailable.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            ' An empty or "N/A" cell means the table has no entry for this size, class and face. A
            ' message is shown and Exit Sub leaves before the headers and GotoForm, so the page
            ' isn't opened.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl1Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl2()

        Try


            ' Follows the Vlfl1 sequence with prefix Vlv2 and TabbCount 2, with tab names in a, b,
            ' c order.
            SubTab = "Vlfl2a"
            SubSubTab = "Vlfl2b"
            SubSubSubTab = "Vlfl2c"

            'Variables For Size
            TabbCount = 2
            TabbQty = 8
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv2_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv2" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl2Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl3()

        Try


            ' Same sequence with prefix Vlv3 and TabbCount 3.
            SubTab = "Vlfl3a"
            SubSubTab = "Vlfl3b"
            SubSubSubTab = "Vlfl3c"

            'Variables For Size
            TabbCount = 3
            TabbQty = 8
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv3_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv3" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl3Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl4()

        Try


            ' Only SubTab is set here, so SubSubTab and SubSubSubTab keep whatever values an
            ' earlier routine left in them.
            SubTab = "Vlfl4a"

            'Variables For Size
            TabbCount = 4
            TabbQty = 8
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv4_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                ' Metric names join the prefix and class with no separator, as in Vlfl1.
                DataBaseName1 = "Vlv4" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            ' The same clamp applies, now against the Vlv4 table's row count.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl4Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl5()

        Try


            ' Sets SubTab only, like Vlfl4, and uses prefix Vlv5 with TabbCount 5.
            SubTab = "Vlfl5a"

            'Variables For Size
            TabbCount = 5
            TabbQty = 8
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv5_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv5" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            ' Clamps MainSize to the Vlv5 table's row count before it is used as a row index
            ' below.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl5Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl6()

        Try


            ' Sets SubTab only and uses prefix Vlv6 with TabbCount 6.
            SubTab = "Vlfl6a"

            'Variables For Size
            TabbCount = 6
            TabbQty = 8
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv6_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv6" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            'Check for default class
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            ' The face-dependent column Sensor1 decides whether Vlfl6Headers and GotoForm run.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl6Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Sub Vlfl7()

        Try


            SubTab = "Vlfl7a"

            'Variables For Size
            TabbCount = 7
            TabbQty = 8
            ' This page raises the lower size bound to 4.
            MinMainSize = 4


            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlv7_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlv7" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) 'Extracts the class from ASMEClass
            End If

            DataFolder1 = "Vlfl"
            ' Sensor1 still uses FaceIndex here, although the third button is labelled "Actuator"
            ' below.
            Sensor1 = 2 + FaceIndex

            'Load Database
            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            ' Btn3 is labelled "Actuator" instead of "Face Type".
            frmCyvibex.Btn3.ToolTipText = "Actuator"
            DesigBtns()

            'Check for default class
            ChkType = "U_C_Z"

            ' Class buttons 3, 5, 6 and 7 are disabled. Each form button is kept in step with its
            ' ASMEClassEnabled flag.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = False
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' Failure here calls the message routine without face type, matching the reduced
                ' check code.
                Call ErrorMessageSizeClass()
                Exit Sub
            End If

            'Call Headers
            Call Vlfl7Headers()
            GotoForm()

        Catch 'error message
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

End Module
