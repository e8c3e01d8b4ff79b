' Restores the inputs that the module's shared public fields hold from the per-user SettingsFtsc
' registry key, then adjusts them for the current tab. LoadSettingsFtsc reads each value by name.
' Numeric values go through Val and text values through CStr, so a missing value name gives zero
' or an empty string. It then forces Rating into the set allowed for the ActiveTab group and saves
' any change through SaveSettings, and it falls back to AddDefaultSettings when MainSize reads as
' zero. Finally it derives FaceIndex, ASMEClassIndex, ScheduleIndex and the NPS/DN labels from the
' loaded text, so ActiveTab and ListUnits must be set before the call.
Partial Module Module1
    Public NPS As String
    Public DN As String
    Public ShapeIndex As Integer
    ''' <summary>
    ''' Declared without a type, so this field and Flowrate, CorrosionAllowance and DesignPressure
    ''' are Object and keep the unrounded Double that Val returns.
    ''' </summary>
    Public NominalWeightIndex
    Public Fluid As String
    Public Flowrate
    Public Material As String
    Public MillTolerance As String
    Public CorrosionAllowance
    Public DesignPressure
    ''' <summary>
    ''' Val returns a Double that is narrowed to Single here, so a stored "21.5" reads as 21.5 and
    ''' an empty or non-numeric value reads as 0.
    ''' </summary>
    Public AmbTemp As Single
    Public DesTemp As Single
    Public Length As Single
    Public FullorEmpty As String
    Public ASMEClass2 As String
    Public InsThkIndex As Integer
    Public InsThk2Index As Integer
    Public ScheduleIndex As Integer
    Public PipeReducedSize As String
    Public PipeNominalBore As String
    Public PipeNominalBore2 As String
    Public PipeWallThk As String
    Public ValveClass As String
    Public Table As String
    Public ASMEClassIndex As Integer
    Public DinClass As String
    Public APIRatingIndex As Integer
    Public Rating As String
    Public SmallSize As Integer
    Public FaceIndex As Integer
    Public ListUnits As String
    Public ASMEClass As String
    Public Face As String
    Public Sch As String
    ''' <summary>
    ''' The caller must set this before LoadSettingsFtsc runs, because the Rating rules below
    ''' compare against it. It is also copied into ActiveSub when loading fails.
    ''' </summary>
    Public ActiveTab As String
    Public ActiveSub As String
    Public MainSize As Integer
    ''' <summary>
    ''' The Rating corrections run before the default check, so a zero MainSize still triggers
    ''' AddDefaultSettings after them, and the index mappings come last.
    ''' </summary>
    Public Sub LoadSettingsFtsc()
        Try
            ' Set to zero first, so if the read on the next line throws, MainSize stays at zero
            ' instead of keeping the value from an earlier load.
            MainSize = 0
            ' Val keeps leading digits and drops trailing text, so "4 in" gives 4. The Double is
            ' then converted to Integer with banker's rounding, so "12.5" becomes 12 and "13.5"
            ' becomes 14. When the value name is absent, the "" default makes Val return 0.
            MainSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "MainSize", "")))
            ' A text setting whose value name is absent falls back to the empty string. Later this
            ' either leaves the matching index unchanged or picks the fallback branch.
            ASMEClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ASMEClass", ""))
            Face = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Face", ""))
            Sch = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Sch", ""))
            SmallSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "SmallSize", "")))
            Rating = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Rating", ""))
            APIRatingIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "APIRatingIndex", "")))
            DinClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DinClass", ""))
            Table = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Table", ""))
            ValveClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ValveClass", ""))
            PipeNominalBore = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeNominalBore", ""))
            PipeNominalBore2 = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeNominalBore2", ""))
            PipeReducedSize = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeReducedSize", ""))
            PipeWallThk = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeWallThk", ""))
            ASMEClass2 = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ASMEClass2", ""))
            InsThkIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "InsThkIndex", "")))
            InsThk2Index = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "InsThk2Index", "")))
            Material = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Material", ""))
            FullorEmpty = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "FullorEmpty", ""))
            AmbTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "AmbTemp", "")))
            DesTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DesTemp", "")))
            Length = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Length", "")))
            DesignPressure = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DesignPressure", "")))
            CorrosionAllowance = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "CorrosionAllowance", "")))
            MillTolerance = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "MillTolerance", ""))
            Fluid = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Fluid", ""))
            Flowrate = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Flowrate", "")))
            ShapeIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ShapeIndex", "")))
            NominalWeightIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "NominalWeightIndex", "")))
            ' For tabs Ftsc1 to Ftsc4 a stored 9000# is lowered to 6000#.
            If (ActiveTab = ("Ftsc1") Or ActiveTab = ("Ftsc2") Or ActiveTab = ("Ftsc3") Or ActiveTab = ("Ftsc4")) AndAlso Rating = ("9000#") Then
                Rating = ("6000#")
                ' Writes the corrected Rating back at once, so the next load reads the corrected
                ' value instead of repeating the fix.
                SaveSettings()
            End If
            ' For this larger tab group, 2000# is raised to 3000# and the next block lowers 9000#
            ' to 6000#. Other ratings, such as 3000# or 6000#, pass through unchanged.
            If (ActiveTab = ("Ftsc5") Or ActiveTab = ("Ftsc6") Or ActiveTab = ("Ftsc7") Or ActiveTab = ("Ftsc8") Or ActiveTab = ("Ftsc9") Or ActiveTab = ("Ftsc10") Or ActiveTab = ("Ftsc11") Or ActiveTab = ("Ftsc12") Or ActiveTab = ("Ftsc13") Or ActiveTab = ("Ftsc15") Or ActiveTab = ("Ftsc16") Or ActiveTab = ("Ftsc17") Or ActiveTab = ("Ftsc18") Or ActiveTab = ("Ftsc23") Or ActiveTab = ("Ftsc24")) AndAlso Rating = ("2000#") Then
                Rating = ("3000#")
                SaveSettings()
            End If
            If (ActiveTab = ("Ftsc5") Or ActiveTab = ("Ftsc6") Or ActiveTab = ("Ftsc7") Or ActiveTab = ("Ftsc8") Or ActiveTab = ("Ftsc9") Or ActiveTab = ("Ftsc10") Or ActiveTab = ("Ftsc11") Or ActiveTab = ("Ftsc12") Or ActiveTab = ("Ftsc13") Or ActiveTab = ("Ftsc15") Or ActiveTab = ("Ftsc16") Or ActiveTab = ("Ftsc17") Or ActiveTab = ("Ftsc18") Or ActiveTab = ("Ftsc23") Or ActiveTab = ("Ftsc24")) AndAlso Rating = ("9000#") Then
                Rating = ("6000#")
                SaveSettings()
            End If
            ' Tabs Ftsc14 and Ftsc19 to Ftsc22 accept only 3000#, so any other value, including an
            ' empty string, is replaced and saved.
            If (ActiveTab = ("Ftsc14") Or ActiveTab = ("Ftsc19") Or ActiveTab = ("Ftsc20") Or ActiveTab = ("Ftsc21") Or ActiveTab = ("Ftsc22")) AndAlso Not Rating = ("3000#") Then
                Rating = ("3000#")
                SaveSettings()
            End If
            ' A zero MainSize means the value is missing or its text does not start with a nonzero
            ' number, and defaults are then applied and written back. The mappings below use
            ' whatever the fields hold after AddDefaultSettings returns.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            'FACE
            If Face = ("RF") Then
                FaceIndex = 1
            Else
                ' Any face other than an exact "RF", including an empty string, maps to 2.
                FaceIndex = 2
            End If
            'ASME CLASS
            If ASMEClass = ("150#") Then ASMEClassIndex = 1
            ' Classes 150# to 2500# map to 1 to 7 in order. Because there is no else branch, any
            ' other text leaves ASMEClassIndex at the value it held before this call, or zero if
            ' it was never set.
            If ASMEClass = ("300#") Then ASMEClassIndex = 2
            If ASMEClass = ("400#") Then ASMEClassIndex = 3
            If ASMEClass = ("600#") Then ASMEClassIndex = 4
            If ASMEClass = ("900#") Then ASMEClassIndex = 5
            If ASMEClass = ("1500#") Then ASMEClassIndex = 6
            If ASMEClass = ("2500#") Then ASMEClassIndex = 7
            'SCHEDULE
            If Sch = ("5s") Then ScheduleIndex = 1
            ' Indices follow the listed order, from 1 for 5s to 18 for XXS, so "STD" gives 8. An
            ' unmatched string leaves ScheduleIndex unchanged.
            If Sch = ("5") Then ScheduleIndex = 2
            If Sch = ("10s") Then ScheduleIndex = 3
            If Sch = ("10") Then ScheduleIndex = 4
            If Sch = ("20") Then ScheduleIndex = 5
            If Sch = ("30") Then ScheduleIndex = 6
            If Sch = ("40s") Then ScheduleIndex = 7
            If Sch = ("STD") Then ScheduleIndex = 8
            If Sch = ("40") Then ScheduleIndex = 9
            If Sch = ("60") Then ScheduleIndex = 10
            If Sch = ("80s") Then ScheduleIndex = 11
            If Sch = ("XS") Then ScheduleIndex = 12
            If Sch = ("80") Then ScheduleIndex = 13
            If Sch = ("100") Then ScheduleIndex = 14
            If Sch = ("120") Then ScheduleIndex = 15
            If Sch = ("140") Then ScheduleIndex = 16
            If Sch = ("160") Then ScheduleIndex = 17
            If Sch = ("XXS") Then ScheduleIndex = 18
            'REMOVE DN IF REQUIRED
            ' The match is exact and case-sensitive, so any other value, including an empty one,
            ' gives DN labels. Exactly one of NPS and DN is non-empty.
            If ListUnits = ("Inches") Then
                NPS = ("NPS")
                DN = ("")
            Else
                NPS = ("")
                DN = ("DN")
            End If
        Catch
            ' Any exception from a registry read or from the calls above lands here. Fields
            ' already assigned keep their new values, while later ones keep their previous values.
            ' ActiveSub is set to the current tab before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
