' Loads a fourth data table from a comma-separated file into slot 4 of ActiveDba. Before the file
' is opened, GetSubTab may swap the shared ActiveTab name for a variant picked from the face type,
' pressure class, sizes, temperatures or actuator. TempTab is set to the name as it stood before
' the swap. After reading, DropSubTab is called and exact mixed-fraction cells such as "1+1/2" are
' rewritten as decimal strings. Any exception while loading goes to ErrorCatch with ActiveSub set
' to the current ActiveTab.
Partial Module Module1

    Sub LoadDataBase4()

        Try

            Dim a As Integer
            GetSubTab()

            c = 1
            ' Rows are counted from 1 in c, and the first field of the first row also sets
            ' ColCount for every row. A row with fewer than ColCount fields raises an index error
            ' that ends in the Catch block, leaving earlier rows stored.
            Using reader As IO.StreamReader = New IO.StreamReader("DataBase\" & DataFolder4 & "\" & DataBaseName4 & ".csv")
                Do While reader.Peek > -1
                    FileLine = reader.ReadLine
                    LineFields = FileLine.Split(",")
                    If c = 1 Then ColCount = LineFields(0)
                    For a = 0 To ColCount - 1
                        ' Columns are stored 1-based, so field 0 lands in column 1, and fields
                        ' beyond ColCount are dropped.
                        ActiveDba(4, c, a + 1) = LineFields(a)
                    Next
                    c = c + 1
                Loop
            End Using

            ' c has moved one past the last row, hence the minus one. An empty file gives 0, and
            ' the conversion loop below then does nothing.
            LineQtyDbase4 = c - 1
            DropSubTab()
            For R = 1 To LineQtyDbase4
                For i = 1 To Val(ColCount)
                    ' Only these nine exact strings are converted, and any other fraction or
                    ' spacing stays as text. Each test sees the cell as already updated, but no
                    ' converted value matches a later pattern.
                    If ActiveDba(4, R, i) = "0+1/8" Then ActiveDba(4, R, i) = "0.125"
                    If ActiveDba(4, R, i) = "0+1/4" Then ActiveDba(4, R, i) = "0.25"
                    If ActiveDba(4, R, i) = "0+3/8" Then ActiveDba(4, R, i) = "0.375"
                    If ActiveDba(4, R, i) = "0+1/2" Then ActiveDba(4, R, i) = "0.5"
                    If ActiveDba(4, R, i) = "0+3/4" Then ActiveDba(4, R, i) = "0.75"
                    If ActiveDba(4, R, i) = "1+1/4" Then ActiveDba(4, R, i) = "1.25"
                    If ActiveDba(4, R, i) = "1+1/2" Then ActiveDba(4, R, i) = "1.5"
                    If ActiveDba(4, R, i) = "2+1/2" Then ActiveDba(4, R, i) = "2.5"
                    If ActiveDba(4, R, i) = "3+1/2" Then ActiveDba(4, R, i) = "3.5"
                Next
            Next

        Catch
            ' ActiveTab here may already be the name that GetSubTab rewrote.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' The tests run top to bottom on the current ActiveTab, so a name rewritten by one block is
    ''' what later blocks see. Only the Fxly, Flbs and Ptem branches return early.
    ''' </summary>
    Sub GetSubTab()
        TempTab = ActiveTab
        If Mid(ActiveTab, 1, 4) = "Fxly" Then
            TempTab = ActiveTab
            ' An Fxly table switches only when the design temperature is below ambient, and then
            ' returns at once.
            If DesTemp < AmbTemp Then ActiveTab = SubTab : Exit Sub
        End If

        If ActiveTab = "Blnu1" Or ActiveTab = "Blnu2" Then
            If Face = "RTJ" Then ActiveTab = SubTab
        End If

        If Mid(ActiveTab, 1, 4) = "Flbs" Then
            If Table = "H" Or Table = "J" Or Table = "K" Or Table = "R" Or Table = "S" Or Table = "T" Then ActiveTab = SubTab : Exit Sub
        End If

        If Mid(ActiveTab, 1, 4) = "Flan" Or Mid(ActiveTab, 1, 4) = "Flaa" Or Mid(ActiveTab, 1, 4) = "Orif" Then
            If Face = "RTJ" Then ActiveTab = SubTab
        End If

        If ActiveTab = "Vlfl1" Then
            ' AnyInt is the MainSize threshold for this class. For an unlisted class it keeps
            ' whatever value it held before.
            If ASMEClass = "150#" Then AnyInt = 19
            If ASMEClass = "300#" Then AnyInt = 15
            If ASMEClass = "600#" Then AnyInt = 15
            If ASMEClass = "900#" Then AnyInt = 14
            If ASMEClass = "1500#" Then AnyInt = 14
            If ASMEClass = "2500#" Then AnyInt = 13
        End If


        ' For example, Vlfl1 at 300# gives AnyInt 15. With FaceIndex 2, MainSize 12 picks
        ' SubSubTab and MainSize 16 picks SubSubSubTab. FaceIndex 1 below 15 keeps Vlfl1.
        If ActiveTab = "Vlfl1" AndAlso (FaceIndex = 1 And MainSize >= AnyInt) Then ActiveTab = SubTab
        If ActiveTab = "Vlfl1" AndAlso (FaceIndex = 2 And MainSize < AnyInt) Then ActiveTab = SubSubTab
        If ActiveTab = "Vlfl1" AndAlso (FaceIndex = 2 And MainSize >= AnyInt) Then ActiveTab = SubSubSubTab

        If ActiveTab = "Vlfl2" Then
            If ASMEClass = "150#" Then AnyInt = 19
            If ASMEClass = "300#" Then AnyInt = 15
            If ASMEClass = "600#" Then AnyInt = 15
            If ASMEClass = "900#" Then AnyInt = 14
            If ASMEClass = "1500#" Then AnyInt = 14
            If ASMEClass = "2500#" Then AnyInt = 13
        End If

        If ActiveTab = "Vlfl2" AndAlso (FaceIndex = 1 And MainSize >= AnyInt) Then ActiveTab = SubTab
        If ActiveTab = "Vlfl2" AndAlso (FaceIndex = 2 And MainSize < AnyInt) Then ActiveTab = SubSubTab
        If ActiveTab = "Vlfl2" AndAlso (FaceIndex = 2 And MainSize >= AnyInt) Then ActiveTab = SubSubSubTab

        ' The Vlfl3 and Vlbw3 groups use lower thresholds than groups 1 and 2.
        If ActiveTab = "Vlfl3" Then
            If ASMEClass = "150#" Then AnyInt = 14
            If ASMEClass = "300#" Then AnyInt = 13
            If ASMEClass = "600#" Then AnyInt = 13
            If ASMEClass = "900#" Then AnyInt = 12
            If ASMEClass = "1500#" Then AnyInt = 11
            If ASMEClass = "2500#" Then AnyInt = 10
        End If

        If ActiveTab = "Vlfl3" AndAlso (FaceIndex = 1 And MainSize >= AnyInt) Then ActiveTab = SubTab
        If ActiveTab = "Vlfl3" AndAlso (FaceIndex = 2 And MainSize < AnyInt) Then ActiveTab = SubSubTab
        If ActiveTab = "Vlfl3" AndAlso (FaceIndex = 2 And MainSize >= AnyInt) Then ActiveTab = SubSubSubTab

        If ActiveTab = "Vlfl5" And FaceIndex = 2 Then ActiveTab = SubTab
        If ActiveTab = "Vlfl6" And FaceIndex = 2 Then ActiveTab = SubTab
        If ActiveTab = "Vlfl7" And Actuator = "Handwheel" Then ActiveTab = SubTab
        If ActiveTab = "Vlfl8" And Actuator = "Handwheel" Then ActiveTab = SubTab

        ' StartsWith matches any name beginning with Vlbw1, unlike the exact matches used for the
        ' Vlfl names.
        If ActiveTab.StartsWith("Vlbw1") Then
            If ASMEClass = "150#" Then AnyInt = 19
            If ASMEClass = "300#" Then AnyInt = 15
            If ASMEClass = "600#" Then AnyInt = 15
            If ASMEClass = "900#" Then AnyInt = 14
            If ASMEClass = "1500#" Then AnyInt = 14
            If ASMEClass = "2500#" Then AnyInt = 13
            If FaceIndex = 1 And MainSize >= AnyInt Then ActiveTab = SubTab
        End If

        If ActiveTab.StartsWith("Vlbw2") Then
            If ASMEClass = "150#" Then AnyInt = 19
            If ASMEClass = "300#" Then AnyInt = 15
            If ASMEClass = "600#" Then AnyInt = 15
            If ASMEClass = "900#" Then AnyInt = 14
            If ASMEClass = "1500#" Then AnyInt = 14
            If ASMEClass = "2500#" Then AnyInt = 13
            If FaceIndex = 1 And MainSize >= AnyInt Then ActiveTab = SubTab
        End If

        If ActiveTab.StartsWith("Vlbw3") Then
            If ASMEClass = "150#" Then AnyInt = 14
            If ASMEClass = "300#" Then AnyInt = 13
            If ASMEClass = "600#" Then AnyInt = 13
            If ASMEClass = "900#" Then AnyInt = 12
            If ASMEClass = "1500#" Then AnyInt = 11
            If ASMEClass = "2500#" Then AnyInt = 10
            ' Vlbw3 switches on size alone, whatever FaceIndex is.
            If MainSize >= AnyInt Then ActiveTab = SubTab
        End If

        If ActiveTab = "Flre1" Then
            TempTab = ActiveTab
            If ASMEClass = "150#" Then
                ' For example, at 150# with SmallSize 2 and FlreSmallSize 3, ActiveTab becomes
                ' SubSubSubTab, while SmallSize 4 gives SubSubTab. Other classes switch to SubTab
                ' only in the small case.
                If SmallSize <= FlreSmallSize Then ActiveTab = SubSubSubTab Else ActiveTab = SubSubTab
            End If
            If ASMEClass <> "150#" Then If SmallSize <= FlreSmallSize Then ActiveTab = SubTab
        End If

        If ActiveTab = "Flre2" Then
            TempTab = ActiveTab
            If SmallSize <= FlreSmallSize Then ActiveTab = SubTab
        End If

        If Mid(ActiveTab, 1, 4) = "Ptem" Then
            TempTab = ActiveTab
            ' The name is built from a base, TempSign and Units joined by underscores. At 150# the
            ' base is the literal Ptem1, and 2500# or any unlisted class leaves ActiveTab
            ' unchanged.
            If ASMEClass = "150#" Then ActiveTab = "Ptem1_" & TempSign & "_" & Units : Exit Sub
            If ASMEClass = "300#" Then ActiveTab = SubTab & "_" & TempSign & "_" & Units : Exit Sub
            If ASMEClass = "600#" Then ActiveTab = SubSubTab & "_" & TempSign & "_" & Units : Exit Sub
            If ASMEClass = "900#" Then ActiveTab = SubSubSubTab & "_" & TempSign & "_" & Units : Exit Sub
            If ASMEClass = "1500#" Then ActiveTab = SubSubSubSubTab & "_" & TempSign & "_" & Units : Exit Sub
        End If

    End Sub


End Module
