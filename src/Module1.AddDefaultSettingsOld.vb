Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing
Imports Microsoft.Win32
Partial Module Module1

    ''' <summary>
    ''' Writes the starting inputs for every calculation sub-tab, one group at a time. SaveSettings
    ''' and SaveActiveSubSector take no arguments, and the only inputs this routine supplies are the
    ''' module variables and ActiveTab. Each group's values must therefore be assigned before its
    ''' calls.
    ''' </summary>
    Public Sub AddDefaultSettings_Old()
        ' Every group below takes the same three steps: assign the shared fields, call
        ' SaveSettings once per numbered sub-tab, then call SaveActiveSubSector once. Groups run
        ' in a fixed order. Many fields are assigned in only some groups, so that order decides
        ' what later groups save.
        Try

            ' Each group reassigns the shared size, class and rating fields. The process fields
            ' further down are set only in some groups and otherwise carry over from earlier
            ' groups.
            MainSize = 18
            ' MainSize 18 is used only by the first four groups, Psiz, Ptem, Pwal and Fxly. From
            ' Span onward it is 16, 8 or 11.
            ASMEClass = "150#"
            ' Face, Rating, DinClass, Table, ValveClass, PipeNominalBore, PipeWallThk, ASMEClass2,
            ' InsThkIndex, InsThk2Index and Material hold these same values in every group.
            ' Leaving aside ShapeIndex and NominalWeightIndex, only MainSize, SmallSize,
            ' ASMEClass, Sch, APIRatingIndex, AmbTemp, DesTemp and Length differ between groups.
            Face = "RF"
            Sch = "STD"
            ' SmallSize is 6 in every group except four ranges. Flaa through Flbs use 4, Ftbw uses
            ' 14, and Ftsc and Ftsw use 10.
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            ' PipeNominalBore and PipeWallThk are assigned as text, "6" and "7.11", while MainSize
            ' and SmallSize are assigned numeric literals.
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            Material = "Carbon Steel"
            FullorEmpty = "Full"
            ' Only the Psiz, Ptem, Pwal, Fxly and Flan groups assign AmbTemp, DesTemp and Length.
            ' Every other group saves whatever the most recent of those five left behind.
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5
            ' Fluid and Flowrate are assigned only here and in the Flan group, both times to
            ' "Water" and 1000. Every sub-tab this routine writes is therefore saved with these
            ' two values.
            Fluid = "Water"
            Flowrate = 1000

            For x = 1 To 1
                ' For 1, Str gives " 1" with a leading sign space. Trim drops it, so the name is
                ' "Psiz1" and not "Psiz 1". The loop bound is the number of sub-tabs written for
                ' the group, here one.
                ActiveTab = "Psiz" & Trim(Str(x))
                ' SaveSettings has no parameters, so the ActiveTab assignment just before it
                ' decides which sub-tab these values are stored under. If the two lines were
                ' swapped, each pass would save under the previous name; on the first pass that is
                ' the name left by the previous group.
                SaveSettings()
            Next
            ' This is set after the loop so that SaveActiveSubSector records the group's opening
            ' sub-tab. Where the loop writes more than one sub-tab, ActiveTab holds the last name
            ' at this point, so the explicit assignment is what selects the first.
            ActiveTab = "Psiz1"
            ' This call runs only after the whole loop finishes. If any SaveSettings call in the
            ' group throws, control jumps to Catch and this group's opening sub-tab is never
            ' recorded.
            SaveActiveSubSector()

            ' Ptem repeats the Psiz values exactly. It leaves Fluid and Flowrate unassigned, so
            ' they are still "Water" and 1000 from the first group.
            MainSize = 18
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            Material = "Carbon Steel"
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5

            For x = 1 To 1
                ActiveTab = "Ptem" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Ptem1"
            SaveActiveSubSector()

            ' Pwal assigns the same values as Ptem. The only fields it leaves untouched are Fluid,
            ' Flowrate, ShapeIndex and NominalWeightIndex.
            MainSize = 18
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            Material = "Carbon Steel"
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5

            For x = 1 To 1
                ActiveTab = "Pwal" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Pwal1"
            SaveActiveSubSector()

            MainSize = 18
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            Material = "Carbon Steel"
            FullorEmpty = "Full"
            ' This is the last assignment of 86, 176 and 2000 before Flan. Span through Gflt never
            ' assign AmbTemp, DesTemp or Length, so all of those groups save these three numbers.
            AmbTemp = 86
            DesTemp = 176
            Length = 2000

            ' This group does not reassign DesignPressure, CorrosionAllowance, MillTolerance,
            ' Fluid or Flowrate. Both sub-tabs are saved with the values left by the groups above
            ' (100, 0.06, 12.5, "Water", 1000). Moving or removing an earlier group changes what
            ' is saved here.
            For x = 1 To 2
                ' x = 1 gives "Fxly1" and x = 2 gives "Fxly2". The second SaveSettings call runs
                ' with exactly the same field values as the first; only ActiveTab differs.
                ActiveTab = "Fxly" & Trim(Str(x))
                SaveSettings()
            Next
            ' Unlike the other groups, the opening sub-tab recorded here is the last one written,
            ' Fxly2, not Fxly1.
            ActiveTab = "Fxly2"
            SaveActiveSubSector()

            ' MainSize drops from 18 to 16 here. It stays 16 for every later group except Flaa
            ' through Flbs, which use 8, and Ftsc and Ftsw, which use 11.
            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            ' Material and FullorEmpty are set here and next at Flan, both times to the same text.
            ' Comp through Gflt therefore save "Carbon Steel" and "Full" by carry-over.
            Material = "Carbon Steel"
            FullorEmpty = "Full"

            For x = 1 To 1
                ActiveTab = "Span" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Span1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' From here until the Flan group, only the size, class and rating fields are reset.
            ' Material, FullorEmpty, the temperatures, Length and the process values keep their
            ' last assignments.
            For x = 1 To 1
                ActiveTab = "Comp" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Comp1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 4
                ' x runs from 1 to 4, giving Gpas1, Gpas2, Gpas3 and Gpas4. That is four
                ' SaveSettings calls with identical values, after which SaveActiveSubSector
                ' records only Gpas1.
                ActiveTab = "Gpas" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Gpas1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 1
                ' Srre, Srrd, Srrc, Srrb and Srra assign the same values as Gpas. Their records
                ' differ only in name and in sub-tab count: 1, 1, 1, 2 and 4.
                ActiveTab = "Srre" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Srre1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 1
                ActiveTab = "Srrd" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Srrd1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 1
                ActiveTab = "Srrc" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Srrc1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' Two sub-tabs are written, but Srrb1 is the one recorded as opening first.
            For x = 1 To 2
                ActiveTab = "Srrb" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Srrb1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "150#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 4
                ' x = 1 to 4 writes Srra1 to Srra4, the last group before ASMEClass changes to
                ' "300#".
                ActiveTab = "Srra" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Srra1"
            SaveActiveSubSector()

            MainSize = 16
            ' From the Nuts group on, ASMEClass is "300#" while ASMEClass2 stays "150#".
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 2
                ActiveTab = "Nuts" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Nuts1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' Twelve sub-tabs, Wbpi1 to Wbpi12, are written with identical values. Only Wbpi1 is
            ' recorded as the opening one.
            For x = 1 To 12
                ' For x = 10, 11 and 12, Str gives " 10", " 11" and " 12". Trim drops only the
                ' leading sign space, so the names run Wbpi10 to Wbpi12 with no padding or gap.
                ActiveTab = "Wbpi" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Wbpi1"
            SaveActiveSubSector()

            ' Wbol through Gflt assign the same field values as Nuts and Wbpi. Editing one of
            ' these blocks changes only that group's records, because each block reassigns every
            ' field it uses.
            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 13
                ' x = 13 gives Wbol13. The loop makes thirteen SaveSettings calls with identical
                ' values, one more than Wbpi.
                ActiveTab = "Wbol" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Wbol1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 1
                ' Piwt writes a single sub-tab, Piwt1.
                ActiveTab = "Piwt" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Piwt1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 5
                ' x = 1 to 5 writes Vlsw1 to Vlsw5.
                ActiveTab = "Vlsw" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Vlsw1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 5
                ' x = 1 to 5 writes Vlsc1 to Vlsc5, with the same values as Vlsw.
                ActiveTab = "Vlsc" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Vlsc1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 4
                ' x = 1 to 4 writes Vlbw1 to Vlbw4.
                ActiveTab = "Vlbw" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Vlbw1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 4
                ' x = 1 to 4 writes Blnu1 to Blnu4.
                ActiveTab = "Blnu" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Blnu1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 3
                ' x = 1 to 3 writes Grtj1 to Grtj3.
                ActiveTab = "Grtj" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Grtj1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 3
                ' x = 1 to 3 writes Gspr1 to Gspr3.
                ActiveTab = "Gspr" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Gspr1"
            SaveActiveSubSector()

            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For x = 1 To 3
                ' x = 1 to 3 writes Gflt1 to Gflt3. This is the last group saved with the
                ' temperatures and Length carried over from Fxly.
                ActiveTab = "Gflt" & Trim(Str(x))
                SaveSettings()
            Next
            ActiveTab = "Gflt1"
            SaveActiveSubSector()

            ' Flan reassigns every field this routine touches, including Material, FullorEmpty,
            ' the process values, ShapeIndex and NominalWeightIndex. What Flan and the later
            ' groups save therefore no longer depends on any group above, or on field values
            ' present on entry.
            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            Material = "Carbon Steel"
            FullorEmpty = "Full"

            ' Option Strict is Off, so these strings convert to Single implicitly; "20" becomes
            ' 20.0. They replace the 86, 176 and 2000 used by earlier groups. No later group
            ' reassigns them, so every group from Flan onward is saved with 20, 100 and 5000.
            AmbTemp = "20"
            DesTemp = "100"
            Length = "5000"
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5
            Fluid = "Water"
            Flowrate = 1000


            ' i drives every remaining group loop; the groups above use x.
            Dim i As Integer

            ' These are assigned only here. Groups saved before this point run with whatever
            ' ShapeIndex and NominalWeightIndex held on entry (0 and Nothing if nothing had set
            ' them). Every later group keeps 2.
            ShapeIndex = 2
            NominalWeightIndex = 2

            For i = 1 To 7
                ' Sub-tab 6 of this group is saved with schedule "10s"; the other six use "STD".
                ' Sch is reassigned on every pass, so it is "STD" again once the loop ends.
                If i = 6 Then
                    Sch = "10s"
                Else
                    Sch = "STD"
                End If

                ' The If above runs first, so Sch already holds this pass's value when
                ' SaveSettings is called. For i = 6 the record named Flan6 is the one that gets
                ' "10s".
                ActiveTab = "Flan" & Trim(Str(i))
                SaveSettings()
            Next
            ' Flan1 is recorded as the opening sub-tab, and it is saved with "STD", not the "10s"
            ' of Flan6.
            ActiveTab = "Flan1"
            SaveActiveSubSector()

            ' From here through Flbs, MainSize is 8 and SmallSize is 4, unlike the 16 and 6 used
            ' before and after.
            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            ' In this group the Sch assignment is overwritten on every pass inside the loop before
            ' SaveSettings runs, so it has no effect on what Flaa saves.
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 7
                ' As with Flan, only sub-tab 6 gets "10s".
                If i = 6 Then
                    Sch = "10s"
                Else
                    Sch = "STD"
                End If

                ActiveTab = "Flaa" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flaa1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 2
                ' i = 1 to 2 writes Flap1 and Flap2.
                ActiveTab = "Flap" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flap1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 3
                ' i = 1 to 3 writes Orif1 to Orif3.
                ActiveTab = "Orif" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Orif1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 2
                ' i = 1 to 2 writes Fl6b1 and Fl6b2. This is the last group before APIRatingIndex
                ' first changes to 4.
                ActiveTab = "Fl6b" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Fl6b1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            ' This group, together with Flco, Fldi, Flhb and Flbs, uses APIRatingIndex 4. Flre
            ' between them goes back to 1.
            APIRatingIndex = 4
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 2
                ' Flbx1 and Flbx2 are the first sub-tabs in the routine saved with APIRatingIndex
                ' 4.
                ActiveTab = "Flbx" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "flbx1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 2
                ' i = 1 to 2 writes Flre1 and Flre2.
                ActiveTab = "Flre" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flre1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 4
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 3
                ' i = 1 to 3 writes Flco1 to Flco3.
                ActiveTab = "Flco" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flco1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 4
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 5
                ' i = 1 to 5 writes Fldi1 to Fldi5.
                ActiveTab = "Fldi" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Fldi1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 4
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 1
                ' Flhb writes a single sub-tab, Flhb1.
                ActiveTab = "Flhb" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flhb1"
            SaveActiveSubSector()

            MainSize = 8
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 4
            Rating = "3000#"
            APIRatingIndex = 4
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 1
                ' Flbs writes a single sub-tab, Flbs1. It is the last group with MainSize 8,
                ' SmallSize 4 and APIRatingIndex 4.
                ActiveTab = "Flbs" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Flbs1"
            SaveActiveSubSector()

            ' SmallSize is 14 here against MainSize 16. The Ftsc and Ftsw groups below use 10
            ' against 11.
            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 14
            Rating = "3000#"
            ' APIRatingIndex is 1 again here and stays 1 for every remaining group through Pipe.
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 11
                ' Only the eleventh sub-tab of this group gets "10s"; sub-tabs 1 to 10 use "STD".
                If i = 11 Then
                    Sch = "10s"
                Else
                    Sch = "STD"
                End If

                ' Tracing i = 11: the If picks "10s", the name becomes "Ftbw11", and that record
                ' alone carries "10s". The loop then ends with Sch still "10s" until the next
                ' group sets it back to "STD".
                ActiveTab = "Ftbw" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Ftbw1"
            SaveActiveSubSector()


            ' MainSize 11 with SmallSize 10 holds only for Ftsc and Ftsw. These are the only
            ' groups whose MainSize is not 18, 16 or 8.
            MainSize = 11
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 10
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' Twenty-five sub-tabs, Ftsc1 to Ftsc25, are written with identical values.
            For i = 1 To 25
                ' i = 25 gives "Ftsc25". With 25 passes, this loop makes more SaveSettings calls
                ' than any other group.
                ActiveTab = "Ftsc" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Ftsc1"
            SaveActiveSubSector()

            MainSize = 11
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 10
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 14
                ' i runs to 14, writing Ftsw1 to Ftsw14 with the same values as Ftsc.
                ActiveTab = "Ftsw" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Ftsw1"
            SaveActiveSubSector()

            ' MainSize and SmallSize return to 16 and 6 for the last two groups, Vlfl and Pipe.
            ' These are the same two values used from Span through Gflt.
            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            For i = 1 To 8
                ' i = 1 to 8 writes Vlfl1 to Vlfl8.
                ActiveTab = "Vlfl" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Vlfl1"
            SaveActiveSubSector()


            ' Pipe repeats the Vlfl values and writes a single sub-tab, Pipe1.
            MainSize = 16
            ASMEClass = "300#"
            Face = "RF"
            Sch = "STD"
            SmallSize = 6
            Rating = "3000#"
            APIRatingIndex = 1
            DinClass = "40"
            Table = "D"
            ValveClass = "800#"
            PipeNominalBore = "6"
            PipeWallThk = "7.11"
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' This is the last group. If it completes, every sub-tab above has been written and
            ' the Catch block does not run.
            For i = 1 To 1
                ActiveTab = "Pipe" & Trim(Str(i))
                SaveSettings()
            Next
            ActiveTab = "Pipe1"
            SaveActiveSubSector()

        Catch
            ' Catches any exception. ActiveTab still names the sub-tab being written when the
            ' failure happened, and it is copied to ActiveSub before ErrorCatch runs. The
            ' remaining groups are skipped. Sub-tabs written before the failure are not undone
            ' here.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


End Module
