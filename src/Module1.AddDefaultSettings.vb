' Fills the shared input settings with starting values chosen by which tab is active, so a
' calculation screen opens with a complete, consistent set of inputs. AddDefaultSettings compares
' the first four characters of ActiveTab with a fixed list of prefixes, and each match writes a
' group of sizes, classes, pipe data and insulation choices. The blocks are separate If statements
' rather than an ElseIf chain. So every prefix test runs on each call, and a later block for the
' same prefix overwrites what an earlier one wrote. Settings a block does not assign keep whatever
' value they already held, so the defaults a screen ends up with can depend on which tab set them
' before. Any exception is routed to ErrorCatch with ActiveSub naming the tab that failed.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Module Module1


    ''' <summary>
    ''' Takes no arguments and returns nothing: its whole effect is the shared settings it writes.
    ''' It reads ActiveTab once per test, so ActiveTab must already name the new tab when this runs.
    ''' A tab whose first four characters match no prefix below leaves every setting untouched.
    ''' </summary>
    Public Sub AddDefaultSettings()
        ' One Try covers all the blocks, so an exception midway stops the rest of the assignments
        ' for that call. Settings already written stay changed and the remaining ones keep their
        ' old values.
        Try
        ' Only the first four characters are compared, so tab names that differ after the prefix
        ' share these defaults. For example, "Psiz1" and "Psiz2" both land here. A tab name
        ' shorter than four characters cannot equal any four-letter prefix and selects no block.
        If Mid(ActiveTab, 1, 4) = "Psiz" Then

            ' The four pipe-calculation prefixes Psiz, Ptem, Pwal and Fxly use a main size of 18.
            ' Most other blocks use 16, the flange group starting at Flaa uses 8, and Ftsc and
            ' Ftsw use 11.
            MainSize = 18

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            ' Rating, APIRatingIndex, DinClass, Table and ValveClass get the same values in every
            ' block, apart from APIRatingIndex being 4 in five flange blocks further down.
            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            ' Both insulation indexes are set to 2 in every block, paired with ASMEClass2 of
            ' "150#", which also never changes between blocks.
            InsThkIndex = 2
            InsThk2Index = 2

            'Other Settings

            Material = "Carbon Steel"
            ' Psiz is one of the two blocks that also fill Fluid and Flowrate, alongside the
            ' physical inputs Material, temperatures, Length, DesignPressure, CorrosionAllowance
            ' and MillTolerance.
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5
            Fluid = "Water"
            Flowrate = 1000

        End If

        ' Matches the Psiz block value for value, except that Fluid and Flowrate are not assigned.
        ' Those two keep whatever an earlier tab left in them.
        If Mid(ActiveTab, 1, 4) = "Ptem" Then

            MainSize = 18

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            'Other Settings

            Material = "Carbon Steel"
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5

        End If
        ' Same values as the Ptem block: physical inputs are set up to MillTolerance, and Fluid
        ' and Flowrate are left as they were.
        If Mid(ActiveTab, 1, 4) = "Pwal" Then

            MainSize = 18

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            'Other Settings

            Material = "Carbon Steel"
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5

        End If
        ' Stops after Length. DesignPressure, CorrosionAllowance, MillTolerance, Fluid and
        ' Flowrate are not assigned for this prefix.
        If Mid(ActiveTab, 1, 4) = "Fxly" Then

            MainSize = 18

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            'Other Settings

            Material = "Carbon Steel"
            FullorEmpty = "Full"
            AmbTemp = 86
            DesTemp = 176
            Length = 2000


        End If
        ' From here the main size drops to 16. This block assigns only Material and FullorEmpty
        ' among the physical inputs, so temperatures, Length and pressure carry over from before.
        If Mid(ActiveTab, 1, 4) = "Span" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2


            'Other Settings
            Material = "Carbon Steel"
            FullorEmpty = "Full"

        End If
        ' This block and those that follow, up to Flan, set only size, class, pipe and insulation
        ' data. Material and the other physical inputs are untouched by them.
        If Mid(ActiveTab, 1, 4) = "Comp" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same assignments as the Comp block, still with ASMEClass "150#".
        If Mid(ActiveTab, 1, 4) = "Gpas" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' The five Srr prefixes (Srre, Srrd, Srrc, Srrb, Srra) each have their own block, but all
        ' five write identical values. A change meant for all of them has to be made in each.
        If Mid(ActiveTab, 1, 4) = "Srre" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Second of the identical Srr blocks.
        If Mid(ActiveTab, 1, 4) = "Srrd" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Srrc" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Fourth of the identical Srr blocks.
        If Mid(ActiveTab, 1, 4) = "Srrb" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Last block with ASMEClass "150#". Every block from Nuts onward uses "300#".
        If Mid(ActiveTab, 1, 4) = "Srra" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "150#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' ASMEClass becomes "300#" here while ASMEClass2 stays "150#", so the two class settings
        ' differ from this block onward.
        If Mid(ActiveTab, 1, 4) = "Nuts" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same values as the Nuts block.
        If Mid(ActiveTab, 1, 4) = "Wbpi" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Wbol" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same values as the Nuts block.
        If Mid(ActiveTab, 1, 4) = "Piwt" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If

        ' First of two Fswa blocks. The second, further down, runs on the same call because the
        ' tests are independent Ifs, and it rewrites most of these settings.
        If Mid(ActiveTab, 1, 4) = "Fswa" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            ' PipeReducedSize is assigned only in this block, and PipeNominalBore2 only here and
            ' in the Flan block. The second Fswa block does not touch either, so "2" and "1"
            ' survive it.
            PipeNominalBore2 = "2"
            PipeReducedSize = "1"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If

        ' Vlsw, Vlsc and Vlbw each get the same values as the Nuts block.
        If Mid(ActiveTab, 1, 4) = "Vlsw" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Vlsc" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Vlbw" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Blnu, Grtj, Gspr and Gflt also repeat the Nuts values unchanged.
        If Mid(ActiveTab, 1, 4) = "Blnu" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Grtj" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Gspr" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Gflt" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Flan is the one 300# block that also fills the physical inputs, a second bore and two
        ' shape indexes. That makes it the widest set of defaults after the Psiz block.
        If Mid(ActiveTab, 1, 4) = "Flan" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"


            'Pipe Data
            PipeNominalBore = "6"
            ' Flan sets a second nominal bore of "2" next to the main bore of "6", like the first
            ' Fswa block, but without a reduced size.
            PipeNominalBore2 = "2"
            PipeWallThk = "7.11"
            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            Material = "Carbon Steel"
            FullorEmpty = "Full"
            ' Flan uses its own temperatures and length: 20, 100 and 5000, where the Psiz, Ptem
            ' and Pwal blocks use 86, 176 and 2000. Its pressure, corrosion allowance, mill
            ' tolerance, fluid and flow rate match the Psiz block.
            AmbTemp = "20"
            DesTemp = "100"
            Length = "5000"
            DesignPressure = 100
            CorrosionAllowance = 0.06
            MillTolerance = 12.5
            Fluid = "Water"
            Flowrate = 1000
            ' ShapeIndex is assigned nowhere else in this method, and NominalWeightIndex likewise,
            ' so other tabs leave both as they were.
            ShapeIndex = 2
            NominalWeightIndex = 2

        End If
        ' Starts the flange group with main size 8 and small size 4. That pair holds for every
        ' block from Flaa through Flbs.
        If Mid(ActiveTab, 1, 4) = "Flaa" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2


        End If
        ' Same values as the Flaa block.
        If Mid(ActiveTab, 1, 4) = "Flap" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Orif" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same values as the Flaa block.
        If Mid(ActiveTab, 1, 4) = "Fl6b" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same as the Flaa block except APIRatingIndex.
        If Mid(ActiveTab, 1, 4) = "Flbx" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            ' APIRatingIndex is 4 in the Flbx, Flco, Fldi, Flhb and Flbs blocks and 1 in every
            ' other block.
            APIRatingIndex = 4

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Flre keeps APIRatingIndex at 1, unlike its neighbours Flbx and Flco.
        If Mid(ActiveTab, 1, 4) = "Flre" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Same values as the Flbx block, including APIRatingIndex 4.
        If Mid(ActiveTab, 1, 4) = "Flco" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 4

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Fldi" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 4

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        If Mid(ActiveTab, 1, 4) = "Flhb" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 4

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Last block in the size-8 flange group.
        If Mid(ActiveTab, 1, 4) = "Flbs" Then
            MainSize = 8

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 4

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 4

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If
        ' Main size 16 with small size 14, so the two sizes are close together, unlike the
        ' 16-and-6 pairing used by most blocks.
        If Mid(ActiveTab, 1, 4) = "Ftbw" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 14

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
            ' Runs after Sch was set to "STD" a few lines up, so for the one exact tab name
            ' "Ftbw11" the schedule ends as "10s". Moving this test above the Sch assignment would
            ' let "STD" overwrite it. Other Ftbw tabs, such as "Ftbw12", keep "STD".
            If ActiveTab = "Ftbw11" Then Sch = "10s"

        End If

        ' Runs after the first Fswa block on the same call, so its values win. Trace for "Fswa3":
        ' the first block sets SmallSize 6, PipeNominalBore2 "2" and PipeReducedSize "1". This
        ' block then sets SmallSize 14. The result is 16 and 14 for the sizes, with the second
        ' bore and reduced size still "2" and "1".
        If Mid(ActiveTab, 1, 4) = "Fswa" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 14

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2
        End If


        ' Ftsc and Ftsw are the only blocks with main size 11 and small size 10. Everything else
        ' matches the Nuts block.
        If Mid(ActiveTab, 1, 4) = "Ftsc" Then
            MainSize = 11

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 10

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If

        ' Same values as the Ftsc block.
        If Mid(ActiveTab, 1, 4) = "Ftsw" Then
            MainSize = 11

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 10

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

        End If

        ' Same values as the Nuts block plus an actuator choice.
        If Mid(ActiveTab, 1, 4) = "Vlfl" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2

            ' Actuator is assigned only here, so other valve tabs such as Vlsw keep whatever
            ' actuator an earlier Vlfl visit left.
            Actuator = "Lever"

        End If
        ' Last prefix tested. Same values as the Nuts block. A tab matching no prefix ends the Try
        ' having changed nothing.
        If Mid(ActiveTab, 1, 4) = "Pipe" Then
            MainSize = 16

            'Code Requirements
            ASMEClass = "300#"
            Face = "RF"

            'Sizes
            Sch = "STD"
            SmallSize = 6

            Rating = "3000#" 'Line size to be connected to
            APIRatingIndex = 1

            DinClass = "40"
            Table = "D"

            ValveClass = "800#"

            PipeNominalBore = "6"
            PipeWallThk = "7.11"

            'Insulations
            ASMEClass2 = "150#"
            InsThkIndex = 2
            InsThk2Index = 2


        End If
        Catch ex As Exception
            ' Records the active tab name as the failing routine before ErrorCatch runs, so any
            ' report it makes points at the tab whose defaults were being loaded.
            ActiveSub = ActiveTab
            ' The exception goes no further than this call. The caller continues with whichever
            ' settings were written before the failure.
            ErrorCatch()
        End Try
    End Sub

End Module
