' Three loaders each read a comma-separated table from DataBase\<folder>\<name>.csv into slot 1, 2
' or 3 of the shared array ActiveDba, rows and columns numbered from 1, and store the row count in
' LineQtyDbase1, 2 or 3. Each calls GetSubTab before reading and DropSubTab afterwards, then
' rewrites mixed-number strings such as "0+1/2": slots 1 and 2 keep fraction text, while slot 3
' turns them into decimal text. The first field of the file sets ColCount, which bounds the copy
' of every row and every later cleanup loop. The loaders share module-level state (c, FileLine,
' LineFields, ColCount, TempString), and any exception goes to the Catch, which hands ActiveTab to
' ErrorCatch through ActiveSub.
Imports Microsoft.VisualBasic.PowerPacks

Partial Module Module1

#Region "DataBase Loaders"

    Public Sub LoadDataBase1()

        Try

            GetSubTab()

            ' The shared counter c starts at 1, so the first line of the file lands in row 1.
            c = 1

            Dim b
            Dim d
            Dim g
            Dim col As Double
            Using aReader As New System.IO.StreamReader("DataBase\" + DataFolder1 + "\" + DataBaseName1 + ".csv")
                With aReader
                    Do While .Peek > -1
                        FileLine = .ReadLine
                        ' Fields are split at every comma, and field b is stored in column b+1.
                        LineFields = FileLine.Split(",")

                        ' Only the first line's first field sets ColCount. For example, a first
                        ' line starting "40" copies fields 0 to 39 into columns 1 to 40 for every
                        ' row, and a row with fewer fields throws into the Catch.
                        If c = 1 Then
                            ColCount = LineFields(0)
                        End If

                        For b = 0 To ColCount - 1 Step 1
                            ActiveDba(1, c, b + 1) = LineFields(b)
                        Next b
                        c = c + 1
                    Loop
                End With
            End Using

            ' c was incremented after the last line, so 25 lines leave c at 26 and the count at
            ' 25.
            LineQtyDbase1 = c - 1

            ' Walks backward from the last row down to MinMainSize+2. Rows whose Sensor1 cell is
            ' "N/A" (which is blanked) or empty are skipped, and the first row with other text
            ' becomes the last counted row. If every row in that range is skipped, or the file is
            ' shorter than MinMainSize+2, the count stays at the full line total.
            For d = LineQtyDbase1 To MinMainSize + 2 Step -1
                If ActiveDba(1, d, Sensor1) = "N/A" Then
                    ActiveDba(1, d, Sensor1) = ""
                ElseIf ActiveDba(1, d, Sensor1) = "" Then
                Else
                    LineQtyDbase1 = d
                    Exit For
                End If
            Next d

            DropSubTab()

            ' Tabs whose name begins with "Nuts" keep the raw text, with no fraction cleanup.
            If Mid(ActiveTab, 1, 4) = "Nuts" Then Exit Sub

            ' The cleanup covers row 1 as well, and it stops at the trimmed count.
            For g = 1 To LineQtyDbase1 Step 1

                For col = 1 To Val(ColCount) Step 1
                    ' Each cell is compared exactly against the "0+n/16" forms, and a match loses
                    ' its "0+": for example "0+3/8" becomes "3/8". Text such as "1+1/4" is left as
                    ' it is. Once a cell is rewritten, no later check can match it, because the
                    ' result has no "0+".
                    If ActiveDba(1, g, (col)) = "0+1/16" Then
                        ActiveDba(1, g, (col)) = "1/16"
                    End If

                    If ActiveDba(1, g, (col)) = "0+1/8" Then
                        ActiveDba(1, g, (col)) = "1/8"
                    End If

                    If ActiveDba(1, g, (col)) = "0+3/16" Then
                        ActiveDba(1, g, (col)) = "3/16"
                    End If

                    If ActiveDba(1, g, (col)) = "0+1/4" Then
                        ActiveDba(1, g, (col)) = "1/4"
                    End If

                    If ActiveDba(1, g, (col)) = "0+5/16" Then
                        ActiveDba(1, g, (col)) = "5/16"
                    End If

                    If ActiveDba(1, g, (col)) = "0+3/8" Then
                        ActiveDba(1, g, (col)) = "3/8"
                    End If
                    If ActiveDba(1, g, (col)) = "0+7/16" Then
                        ActiveDba(1, g, (col)) = "7/16"
                    End If
                    If ActiveDba(1, g, (col)) = "0+1/2" Then
                        ActiveDba(1, g, (col)) = "1/2"
                    End If

                    If ActiveDba(1, g, (col)) = "0+9/16" Then
                        ActiveDba(1, g, (col)) = "9/16"
                    End If

                    If ActiveDba(1, g, (col)) = "0+5/8" Then
                        ActiveDba(1, g, (col)) = "5/8"
                    End If
                    If ActiveDba(1, g, (col)) = "0+11/16" Then
                        ActiveDba(1, g, (col)) = "11/16"
                    End If
                    If ActiveDba(1, g, (col)) = "0+3/4" Then
                        ActiveDba(1, g, (col)) = "3/4"
                    End If

                    If ActiveDba(1, g, (col)) = "0+13/16" Then
                        ActiveDba(1, g, (col)) = "13/16"
                    End If
                    If ActiveDba(1, g, (col)) = "0+7/8" Then
                        ActiveDba(1, g, (col)) = "7/8"
                    End If

                    If ActiveDba(1, g, (col)) = "0+15/16" Then
                        ActiveDba(1, g, (col)) = "15/16"
                    End If

                Next col

                ' Depending on the tab prefix, one more column of the row goes through
                ' FractionizeIfNeccessary. The prefixes Flan, Flaa and Orif use column
                ' 22+FaceIndex (FaceIndex 2 gives column 24), Flap uses column 10, Fl6b uses
                ' column 34 and Flbx uses column 14.
                If Mid(ActiveTab, 1, 4) = "Flan" Then
                    TempString = ActiveDba(1, g, (22 + FaceIndex))
                    ' Whatever TempString holds after the call is written back into the same cell.
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, (22 + FaceIndex)) = TempString
                End If

                If Mid(ActiveTab, 1, 4) = "Flaa" Then
                    TempString = ActiveDba(1, g, (22 + FaceIndex))
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, (22 + FaceIndex)) = TempString
                End If

                If Mid(ActiveTab, 1, 4) = "Flap" Then
                    TempString = ActiveDba(1, g, 10)
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, 10) = TempString
                End If

                If Mid(ActiveTab, 1, 4) = "Orif" Then
                    TempString = ActiveDba(1, g, (22 + FaceIndex))
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, (22 + FaceIndex)) = TempString
                End If

                If Mid(ActiveTab, 1, 4) = "Fl6b" Then
                    TempString = ActiveDba(1, g, 34)
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, 34) = TempString

                End If

                If Mid(ActiveTab, 1, 4) = "Flbx" Then
                    TempString = ActiveDba(1, g, 14)
                    FractionizeIfNeccessary()
                    ActiveDba(1, g, 14) = TempString
                End If

            Next g
        Catch
            ' Any failure, such as a missing file, a short row or a non-numeric ColCount, records
            ' ActiveTab as ActiveSub before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub


    ''' <summary>
    ''' Fills slot 2 the same way as LoadDataBase1, but it never trims trailing rows, has no "Nuts"
    ''' exit and makes no per-tab column call.
    ''' </summary>
    Public Sub LoadDataBase2()

        Try

            GetSubTab()

            c = 1

            Dim b

            Dim d
            Dim g As Double

            Using aReader As New System.IO.StreamReader("DataBase\" + DataFolder2 + "\" + DataBaseName2 + ".csv")
                With aReader
                    Do While .Peek > -1
                        FileLine = .ReadLine
                        LineFields = FileLine.Split(",")

                        If c = 1 Then
                            ColCount = LineFields(0)
                        End If

                        For b = 0 To ColCount - 1 Step 1
                            ActiveDba(2, c, b + 1) = LineFields(b)
                            ' A is overwritten for every cell, so after the loops it holds the
                            ' last cell read.
                            A = ActiveDba(2, c, b + 1)
                        Next b
                        c = c + 1
                    Loop
                End With
            End Using

            LineQtyDbase2 = c - 1

            DropSubTab()

            ' Every line read is cleaned, including row 1.
            For d = 1 To LineQtyDbase2 Step 1

                For g = 1 To Val(ColCount) Step 1

                    ' Only five eighth and quarter fractions below one lose their "0+". "2+1/2"
                    ' becomes "2.5", while the checks for "1+1/4", "1+1/2" and "3+1/2" have empty
                    ' bodies and leave that text unchanged.
                    If ActiveDba(2, d, g) = "0+1/8" Then
                        ActiveDba(2, d, g) = "1/8"
                    End If

                    If ActiveDba(2, d, g) = "0+1/4" Then
                        ActiveDba(2, d, g) = "1/4"
                    End If

                    If ActiveDba(2, d, g) = "0+3/8" Then
                        ActiveDba(2, d, g) = "3/8"
                    End If

                    If ActiveDba(2, d, g) = "0+1/2" Then
                        ActiveDba(2, d, g) = "1/2"
                    End If

                    If ActiveDba(2, d, g) = "0+3/4" Then
                        ActiveDba(2, d, g) = "3/4"
                    End If

                    If ActiveDba(2, d, g) = "1+1/4" Then
                    End If

                    If ActiveDba(2, d, g) = "1+1/2" Then
                    End If

                    If ActiveDba(2, d, g) = "2+1/2" Then
                        ActiveDba(2, d, g) = "2.5"
                    End If

                    If ActiveDba(2, d, g) = "3+1/2" Then
                    End If

                Next g
            Next d
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    ''' <summary>
    ''' Fills slot 3 like LoadDataBase2, but it converts the listed fractions into decimal strings
    ''' instead of shorter fractions.
    ''' </summary>
    Public Sub LoadDataBase3()

        Try

            GetSubTab()

            c = 1

            Dim b

            Dim d
            Dim g As Double

            Using aReader As New System.IO.StreamReader("DataBase\" + DataFolder3 + "\" + DataBaseName3 + ".csv")
                With aReader
                    Do While .Peek > -1
                        FileLine = .ReadLine
                        LineFields = FileLine.Split(",")

                        If c = 1 Then
                            ColCount = LineFields(0)
                        End If

                        For b = 0 To ColCount - 1 Step 1
                            ActiveDba(3, c, b + 1) = LineFields(b)
                        Next b
                        c = c + 1
                    Loop
                End With
            End Using

            LineQtyDbase3 = c - 1

            DropSubTab()

            ' Every line read is cleaned, with no trimming of trailing rows.
            For d = 1 To LineQtyDbase3 Step 1

                For g = 1 To Val(ColCount) Step 1

                    ' Every listed form becomes decimal text: for example "0+3/8" becomes "0.375"
                    ' and "1+1/4" becomes "1.25". Forms not listed here, such as "0+1/16", stay as
                    ' they are.
                    If ActiveDba(3, d, g) = "0+1/8" Then
                        ActiveDba(3, d, g) = "0.125"
                    End If

                    If ActiveDba(3, d, g) = "0+1/4" Then
                        ActiveDba(3, d, g) = "0.25"
                    End If

                    If ActiveDba(3, d, g) = "0+3/8" Then
                        ActiveDba(3, d, g) = "0.375"
                    End If

                    If ActiveDba(3, d, g) = "0+1/2" Then
                        ActiveDba(3, d, g) = "0.5"
                    End If

                    If ActiveDba(3, d, g) = "0+3/4" Then
                        ActiveDba(3, d, g) = "0.75"
                    End If

                    If ActiveDba(3, d, g) = "1+1/4" Then
                        ActiveDba(3, d, g) = "1.25"
                    End If

                    If ActiveDba(3, d, g) = "1+1/2" Then
                        ActiveDba(3, d, g) = "1.5"
                    End If

                    If ActiveDba(3, d, g) = "2+1/2" Then
                        ActiveDba(3, d, g) = "2.5"
                    End If

                    If ActiveDba(3, d, g) = "3+1/2" Then
                        ActiveDba(3, d, g) = "3.5"
                    End If

                Next g
            Next d
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
#End Region

End Module
