' Fills a row of selector buttons on frmCyvibex with values from ActiveDba, reading one row per
' button, and sets the main Btn3 caption to the row picked by SmallSize. It first finds a row
' range (LowerLimit to HigherLimit) from the cells of row MainSize, and lets certain ActiveTab
' values override that range. SmallSize is then clamped into the range, so it always points at a
' listed row. The shared globals ListCol and ListUnitsSign pick the column shown and the suffix
' added to every caption.
Imports Tulpep.NotificationWindow
Imports System.Data.OleDb
Imports System.Management
Imports System.IO.Ports
Imports System.IO.StringReader
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Module Module1

    Public Sub DesigBtn3ForSmallSize()
        Try

            ' Scans columns 6 to 38 of row MainSize for a non-"0" cell whose left neighbour is
            ' "0". The last such place found wins. If none is found, LowerLimit keeps whatever
            ' value it held before this call.
            For x = 6 To 38
                A = ActiveDba(1, MainSize, x)
                AnyString = ActiveDba(1, MainSize, x - 1)
                ' Comparison binds tighter than Not, so this reads as (A <> "0") And (AnyString =
                ' "0"). For example, if column 6 is "0" and column 7 is "12", then at x = 7
                ' LowerLimit becomes 5.
                If Not A = "0" And AnyString = "0" Then
                    LowerLimit = x - 2

                End If
            Next x
            ' The default upper bound is the row just before MainSize.
            HigherLimit = MainSize - 1




            ' These tabs take their bounds from stored cells of row MainSize instead of the scan.
            ' Val yields 0 for text that does not start with a number, which would make that bound
            ' 0.
            If ActiveTab = "Ftsc14" Then



                LowerLimit = Val(ActiveDba(1, MainSize, 16))
                HigherLimit = Val(ActiveDba(1, MainSize, 17))

            End If
            ' Only the lower bound is replaced here; HigherLimit stays at MainSize - 1.
            If ActiveTab = "Ftsc15" Then

                LowerLimit = Val(ActiveDba(1, MainSize, 19))

            End If
            If ActiveTab = "Ftsc16" Then


                LowerLimit = Val(ActiveDba(1, MainSize, 6))
                HigherLimit = Val(ActiveDba(1, MainSize, 7))

            End If

            If ActiveTab = "Ftsc25" Then


                LowerLimit = Val(ActiveDba(1, MainSize, 6))
                HigherLimit = Val(ActiveDba(1, MainSize, 7))

            End If

            If ActiveTab = "Ftsw8" Then


                LowerLimit = Val(ActiveDba(1, MainSize, 7))
                HigherLimit = Val(ActiveDba(1, MainSize, 8))

            End If

            If ActiveTab = "Ftsw10" Then

                LowerLimit = Val(ActiveDba(1, MainSize, 5))
                HigherLimit = Val(ActiveDba(1, MainSize, 6))

            End If

            If ActiveTab = "Ftsw11" Then

                LowerLimit = Val(ActiveDba(1, MainSize, 4))
                HigherLimit = Val(ActiveDba(1, MainSize, 5))

            End If

            If ActiveTab = "Ftsw12" Then


                LowerLimit = Val(ActiveDba(1, MainSize, 35))
                HigherLimit = Val(ActiveDba(1, MainSize, 36))

            End If

            ' The Flre tabs use a fixed lower row of 4 and keep the default upper bound.
            If ActiveTab = "Flre1" Then


                LowerLimit = 4


            End If

            If ActiveTab = "Flre2" Then


                LowerLimit = 4


            End If
            ' Clamps SmallSize, for example into 5..11: 14 becomes 11 and 3 becomes 5. The lower
            ' check runs second, so if LowerLimit exceeds HigherLimit, SmallSize ends at
            ' LowerLimit.
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit

            ' c is the button number, starting at 1 for the first row in range.
            c = 1

            ' Rows map to buttons in order; rows 5..11 fill Btn3_1..Btn3_7. Buttons past the last
            ' row keep their earlier text.
            For x = LowerLimit To HigherLimit

                If c = 1 Then frmCyvibex.Btn3_1.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 2 Then frmCyvibex.Btn3_2.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 3 Then frmCyvibex.Btn3_3.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 4 Then frmCyvibex.Btn3_4.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 5 Then frmCyvibex.Btn3_5.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 6 Then frmCyvibex.Btn3_6.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 7 Then frmCyvibex.Btn3_7.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 8 Then frmCyvibex.Btn3_8.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 9 Then frmCyvibex.Btn3_9.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 10 Then frmCyvibex.Btn3_10.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 11 Then frmCyvibex.Btn3_11.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 12 Then frmCyvibex.Btn3_12.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 13 Then frmCyvibex.Btn3_13.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 14 Then frmCyvibex.Btn3_14.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 15 Then frmCyvibex.Btn3_15.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 16 Then frmCyvibex.Btn3_16.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 17 Then frmCyvibex.Btn3_17.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 18 Then frmCyvibex.Btn3_18.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 19 Then frmCyvibex.Btn3_19.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 20 Then frmCyvibex.Btn3_20.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 21 Then frmCyvibex.Btn3_21.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 22 Then frmCyvibex.Btn3_22.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 23 Then frmCyvibex.Btn3_23.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 24 Then frmCyvibex.Btn3_24.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 25 Then frmCyvibex.Btn3_25.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 26 Then frmCyvibex.Btn3_26.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 27 Then frmCyvibex.Btn3_27.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 28 Then frmCyvibex.Btn3_28.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 29 Then frmCyvibex.Btn3_29.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 30 Then frmCyvibex.Btn3_30.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 31 Then frmCyvibex.Btn3_31.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 32 Then frmCyvibex.Btn3_32.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 33 Then frmCyvibex.Btn3_33.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 34 Then frmCyvibex.Btn3_34.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 35 Then frmCyvibex.Btn3_35.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 36 Then frmCyvibex.Btn3_36.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 37 Then frmCyvibex.Btn3_37.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 38 Then frmCyvibex.Btn3_38.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                If c = 39 Then frmCyvibex.Btn3_39.Text = ActiveDba(1, x, ListCol) & ListUnitsSign


                ' Only 40 buttons exist, so rows beyond the fortieth in the range are not shown.
                If c = 40 Then frmCyvibex.Btn3_40.Text = ActiveDba(1, x, ListCol) & ListUnitsSign

                c = c + 1

            Next x
            ' The main button shows the clamped SmallSize row, in the same format as the list
            ' buttons.
            frmCyvibex.Btn3.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
        Catch ex As Exception
            ' The current tab is recorded in ActiveSub before ErrorCatch runs, so the failure is
            ' linked to the tab that was active.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


End Module
