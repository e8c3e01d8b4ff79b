' Holds assorted module-level routines that talk to each other only through shared module
' variables, never through parameters; HaveInternetConnection is the one routine that returns a
' value. PsizCalculate estimates a pipe diameter from fluid, material and flow inputs, and
' SetColourScheme paints controls on the main form. DesigClassFaceSchRatingEtc fills the fixed
' option arrays, and the ScrollThrough routines reset a counter and start a timer on frmChecker.
' The remaining routines read the date, machine and OS details, registry-stored dates, licence
' path state, a blocked-key list and network reachability. Most routines handle errors by copying
' ActiveTab into ActiveSub and then calling ErrorCatch.
Partial Module Module1


    '************************************************************************************
    Public Sub PsizCalculate()

        Try
            ' Water sets density and viscosity to 1 no matter what was set before; any other fluid
            ' keeps its earlier values.
            If Fluid = "Water" Then
                PsizDensity = 1
                PsizViscosity = 1
            End If


            ' A material other than these two leaves PsizRoughness at whatever value it already
            ' held.
            If Material = "Carbon Steel" Then PsizRoughness = 0.046
            If Material = "Stainless Steel" Then PsizRoughness = 0.045

            ' Mass is density times 63, so water gives 63.
            Mass = (Val(PsizDensity) * 63)

            ' Velocity falls with the cube root of mass: for water, 63^(1/3) is about 3.979,
            ' giving 32.5 / 3.979 ≈ 8.168.
            PsizVelocity = 32.5 / (Mass ^ (1 / 3))


            ' The viscosity factor scales down linearly and reaches zero at a viscosity of 2000;
            ' water's 1 gives 0.9995.
            Visc_Coef1 = (1 - Val(PsizViscosity) / 2000)

            ' The roughness factor for carbon steel is 1 - 0.046 / 2.5 = 0.9816.
            Visc_Coef2 = (1 - Val(PsizRoughness) / 2.5)

            ' Water in carbon steel gives 8.168 × 0.9995 × 0.9816 ≈ 8.014.
            PsizVelocity = (PsizVelocity * Visc_Coef1 * Visc_Coef2)

            ' 0.13368 is cubic feet per US gallon, and dividing by 60 turns per-minute into
            ' per-second, so Flowrate is treated as gallons per minute; 100 gives about 0.2228 cu
            ' ft/s.
            PsizFlowRate_CuFtSec = (Flowrate * 0.13368055556) / 60

            ' Area is flow divided by velocity, and d = sqrt(4A/π) with π taken as 3.14; × 12
            ' turns feet into inches. Traced: 0.8912 / 25.163 ≈ 0.03542, sqrt ≈ 0.1882, giving
            ' about 2.26 inches.
            PsizDia = (((PsizFlowRate_CuFtSec * 4) / (PsizVelocity * 3.14)) ^ 0.5) * 12

        Catch
            ' ActiveTab is stored as the failing routine's name before ErrorCatch runs; the same
            ' handler appears throughout.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub SetColourScheme()
        Try
            ' ColorTranslator.FromHtml accepts "#RRGGBB" or named colours. Unparsable GroundColor
            ' text throws, and the Catch then leaves every later control in this list unchanged.
            frmCyvibex.StatusStrip1.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)
            frmCyvibex.StatusStrip2.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)

            frmCyvibex.ToolStripButton1.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)
            frmCyvibex.ToolStripButton2.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)
            frmCyvibex.ToolStripButton3.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)
            frmCyvibex.ToolStripButton4.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)

            frmCyvibex.Combo1.BackColor = System.Drawing.ColorTranslator.FromHtml(GroundColor)
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    '*****************************************************************************************************************
    Public Sub DesigClassFaceSchRatingEtc()

        'TABLE CLASS ********************************************
        Try
            ' Every array here is filled from index 1, and its Qty variable equals the last filled
            ' index.
            ValveClassMenuItem(1) = "800#"
            ValveClassMenuItem(2) = "1500#"

            ValveClassMenuItemQty = 2
            '****************************************************
            ASMEClassMenuItem(1) = "150#"
            ASMEClassMenuItem(2) = "300#"
            ASMEClassMenuItem(3) = "400#"
            ASMEClassMenuItem(4) = "600#"
            ASMEClassMenuItem(5) = "900#"
            ASMEClassMenuItem(6) = "1500#"
            ASMEClassMenuItem(7) = "2500#"

            AsmeClassMenuItemQty = 7
            '*****************************************************************************************************************
            TableMenuItem(1) = "A"
            TableMenuItem(2) = "D"
            TableMenuItem(3) = "E"
            TableMenuItem(4) = "F"
            TableMenuItem(5) = "H"
            TableMenuItem(6) = "J"
            TableMenuItem(7) = "K"
            TableMenuItem(8) = "R"
            TableMenuItem(9) = "S"
            TableMenuItem(10) = "T"

            TableMenuItemQty = 10
            '*****************************************************************************************************************
            DinClassMenuItem(1) = "2.5"
            DinClassMenuItem(2) = "6"
            DinClassMenuItem(3) = "10"
            DinClassMenuItem(4) = "25"
            DinClassMenuItem(5) = "40"
            DinClassMenuItem(6) = "63"
            DinClassMenuItem(7) = "100"
            DinClassMenuItem(8) = "160"
            DinClassMenuItem(9) = "250"
            DinClassMenuItem(10) = "320"
            DinClassMenuItem(11) = "400"

            DinClassMenuItemQty = 11
            '******************************************************************************************************************
            If Units = "Imperial" Then
                APIRatingMenuItem(1) = "2000 PSI"
                APIRatingMenuItem(2) = "3000 PSI"
                APIRatingMenuItem(3) = "5000 PSI"
                APIRatingMenuItem(4) = "10000 PSI"
                APIRatingMenuItem(5) = "15000 PSI"
                APIRatingMenuItem(6) = "20000 PSI"

                APIRatingMenuItemQty = 6
            End If

            If Units = "Metric" Then
                ' These are the same six ratings as the imperial list, in the same order,
                ' converted to MPa (2000 psi ≈ 13.8 MPa).
                APIRatingMenuItem(1) = "13.8 MPa"
                APIRatingMenuItem(2) = "20.7 MPa"
                APIRatingMenuItem(3) = "34.5 MPa"
                APIRatingMenuItem(4) = "69.0 MPa"
                APIRatingMenuItem(5) = "103.5 MPa"
                APIRatingMenuItem(6) = "138.0 MPa"

                APIRatingMenuItemQty = 6
            End If
            '******************************************************************************************************************

            UnitsMenuItem(1) = "Metric"
            UnitsMenuItem(2) = "Imperial"

            UnitsMenuItemQty = 2
            '******************************************************************************************************************

            FaceMenuItem(1) = "RF"
            FaceMenuItem(2) = "RTJ"

            FaceMenuItemQty = 2
            '******************************************************************************************************************
            SchMenuItem(1) = "5s"
            SchMenuItem(2) = "5"
            SchMenuItem(3) = "10s"
            SchMenuItem(4) = "10"
            SchMenuItem(5) = "20"
            SchMenuItem(6) = "30"
            SchMenuItem(7) = "40s"
            SchMenuItem(8) = "STD"
            SchMenuItem(9) = "40"
            SchMenuItem(10) = "60"
            SchMenuItem(11) = "80s"
            SchMenuItem(12) = "XS"
            SchMenuItem(13) = "80"
            SchMenuItem(14) = "100"
            SchMenuItem(15) = "120"
            SchMenuItem(16) = "140"
            SchMenuItem(17) = "160"
            SchMenuItem(18) = "XXS"

            SchMenuItemQty = 18
            '******************************************************************************************************************
            RatingMenuItem(1) = "2000#"
            RatingMenuItem(2) = "3000#"
            RatingMenuItem(3) = "6000#"
            RatingMenuItem(4) = "9000#"

            RatingMenuItemQty = 4
            '******************************************************************************************************************
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    '*****************************************************************************************************************
    Public Sub ScrollThroughUnits()

        Try
            ' The counter is set to 1, the first filled slot of the option arrays, before the
            ' matching timer on frmChecker is enabled; each ScrollThrough routine below follows
            ' this same pattern.
            UnitCount = 1
            frmChecker.TimerUnits.Enabled = True

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub ScrollThroughFaceType()

        Try
            FaceTypeCount = 1
            frmChecker.TimerFaceType.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughASMEClass()

        Try
            ASMEClassCount = 1
            frmChecker.TimerASMEClass.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub ScrollThroughAPIRating()

        Try
            APIRatingCount = 1
            frmChecker.TimerAPIRating.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub ScrollThroughDINClass()

        Try
            DINClassCount = 1
            frmChecker.TimerDINClass.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughTableClass()

        Try
            TableClassCount = 1
            frmChecker.TimerTableClass.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughRating()

        Try
            RatingCount = 1
            frmChecker.TimerRating.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughValveClass()

        Try
            ValveClassCount = 1
            frmChecker.TimerValveClass.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughSchedule()

        Try
            ScheduleCount = 1
            frmChecker.TimerSchedule.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughSize()
        Try
            ' Size scrolling starts from MinMainSize instead of from 1.
            MainSize = MinMainSize
            frmChecker.TimerSize.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ScrollThroughSmallSize()
        Try
            ' Small-size scrolling starts from LowerLimit.
            SmallSize = LowerLimit
            frmChecker.TimerSmallSize.Enabled = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Android_Drawing_Lines()

        Try

        Catch
            ActiveSub = "Android_Drawing_Lines"
            ErrorCatch()
        End Try


    End Sub
    '***********************************************************************************************************************
    Public Sub UploadUserFilePerl()
        Try
            ' LoadInsDat2 is called before the checks below. Any error here or in them is
            ' swallowed silently, because this Catch does not call ErrorCatch.
            LoadInsDat2()

            'Avoiding - Specifies a null object. In Visual Basic, nothing replaces null.
            If BadRegQty Is Nothing Then
                BadRegQtyString = "0"
            Else
                ' Str puts a leading space before non-negative numbers, so 3 becomes " 3"; a
                ' BadRegQty of Nothing gives "0".
                BadRegQtyString = Str(BadRegQty)
            End If

            ' InsDat3 takes the value of InsDat1 only when InsDat1 equals InsDat2 and InsDat3 is
            ' empty, so an InsDat3 that already holds a value is never overwritten.
            If InsDat1 = InsDat2 And InsDat3 = "" Then
                AnyString = Replace(ComputerID, "-", "")

                InsDat3 = InsDat1

            End If
        Catch
        End Try

    End Sub
    '***********************************************************************************************************************
    Public Sub BadRegBlock()
        Try
            ' Same Nothing-or-Str conversion as in UploadUserFilePerl, but the result goes into
            ' the shared variable A.
            If BadRegQty Is Nothing Then
                A = "0"
            Else
                A = Str(BadRegQty)
            End If
        Catch
        End Try
    End Sub
    '***********************************************************************************************************************
    Public Sub GetTodaysDate()

        Try
            dateValue = Now

            ' .Date drops the time of day, so TodaysDate holds midnight of the current day.
            TodaysDate = dateValue.Date

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    '*******************************************************************************************************************************************************
    Public Sub GetComputerName()
        ' With Resume Next, a failed lookup leaves the earlier value of that variable in place,
        ' and the next line still runs.
        On Error Resume Next
        strHostName = System.Net.Dns.GetHostName
        ComputerID = My.Computer.Name
    End Sub
    '*******************************************************************************************************************************************************
    Public Sub GetOS()
        On Error Resume Next
        OS = My.Computer.Info.OSFullName
        ' Removes the vendor prefix, turning "Microsoft Windows ..." into "Windows ...".
        OS = Replace(OS, "Microsoft ", "")
    End Sub
    '*******************************************************************************************************************************************************
    Public Sub LoadDate()

        Try

            ' GetValue returns the "" default when the value is missing and Nothing when the key
            ' is missing; VB treats Nothing as equal to "", so either case falls back to
            ' CurrentDate.
            A = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "TodaysDate", "")

            If A = "" Then
                A = CurrentDate
            End If


        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub CheckForNewDay()
        Try
            ' On first use nothing is stored, so today's date is written and the comparison below
            ' then matches, leaving NewDay as it was.
            DateLastUsed = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", "")

            If DateLastUsed = "" Then
                DateLastUsed = Today
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", Today)
            End If

            ' NewDay is set True only when the stored date is not today, and today's date is then
            ' stored, so only the first call of each day sets it. This routine never sets NewDay
            ' back to False.
            If DateLastUsed <> Today Then
                NewDay = True
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", Today)
            End If


        Catch
            ' Any failure is treated as a new day, and today's date is written again.
            NewDay = True
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", Today)
        End Try

    End Sub
    '*******************************************************************************************************************************************************
    Public Sub GetNetlicStatus()

        Try
            ' An empty NetLicPath means no network licence.
            If NetLicPath <> "" Then
                NetLicStatus = "NetLicYes"
            Else
                NetLicStatus = "NetLicNo"
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    '******************************************************************************************************************************************************
    Public Sub CheckBadReg()

        Dim SearchValue

        Try
            ' Checks KeyCode against BadReg(1) to BadReg(BadRegQty) and keeps looping after a
            ' match. A match stores yesterday's date as DateLastUsed, so the next CheckForNewDay
            ' finds a date that is not today and sets NewDay. IsBadReg is never cleared here.
            For SearchValue = 1 To BadRegQty
                AnyInt = SearchValue

                AnyInt2 = BadReg(SearchValue)
                If KeyCode = BadReg(SearchValue) Then
                    IsBadReg = True
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", Today.AddDays(-1))
                End If
            Next
        Catch

        End Try
    End Sub
    '**********************************************************************************************************************************************************************
    Public Sub CheckIsOnline()


        Try
            ' IsOnline simply mirrors the result of the ping below.
            If HaveInternetConnection() = True Then
                IsOnline = True
            Else
                IsOnline = False
            End If


        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub
    '**********************************************************************************************************************************************************************
    Public Function HaveInternetConnection() As Boolean

        ' Pinging by host name throws when the name cannot be resolved or the network fails, and
        ' the Catch turns that into False. A host that drops ping requests also gives False, even
        ' when the machine is online.
        Try

            ' a really hacky way of avoiding firewall nags and the like

            Return My.Computer.Network.Ping("www.google.com")

        Catch
            Return False
        End Try


    End Function
    '**********************************************************************************************************************************************************************
End Module
