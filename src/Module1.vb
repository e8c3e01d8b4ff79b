' Handles startup and licensing for the desktop application and declares the module-wide public
' fields that the rest of the program shares. Main records a first-run date in the registry and
' turns it into a day count. It then tries a network license file, then a key stored in the
' registry, and finally the trial-period rule, before opening either the startup form or the main
' form and running the message loop. The license steps pass data through shared fields rather than
' parameters, so their order matters: a loader fills InputKeyCode, a key generator fills KeyCode,
' Check compares the two into KeyCodePass, and an adjudicator turns that into StartUpCheckGood.
' Every handler reports errors by setting ActiveSub to a location label and calling ErrorCatch.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft

Imports Microsoft.VisualBasic.PowerPacks

Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO

Partial Module Module1

    Public ActuatorType As String
    Public ConfigCount As Integer
    Public LineQty As Integer
    Public Config As String
    Public Combo1_Blank_150_BMP As Bitmap
    Public Combo1_Blank_220_BMP As Bitmap
    Public Combo1_Blank_420_BMP As Bitmap
    Public Combo1_Blank_275_BMP As Bitmap
    Public Combo1_Blank_270_BMP As Bitmap
    Public First_a_BMP As Bitmap
    Public First_b_BMP As Bitmap
    Public Back_a_BMP As Bitmap
    Public Back_b_BMP As Bitmap
    Public Forward_a_BMP As Bitmap
    Public Forward_b_BMP As Bitmap
    Public Last_a_BMP As Bitmap
    Public Last_b_BMP As Bitmap
    Public position As Object
    Public Hub_OD As Object
    Public Hub_ID As Object
    Public Hub_Len As Object
    Public MiniRev As Object
    Public InsDat2_as_Date As Date
    Public InsDat3_as_Date As Date
    Public InsDat3 As String
    Public InsDat2 As String
    Public DOY As String
    Public DAY As String
    Public YEAR As String
    Public MONTH As String
    Public AppDataParsedDATE As Date
    Public ElapsedString As String
    Public BadRegQtyString As String
    Public E1 As String
    Public E2 As String
    Public E3 As String
    Public E1Sent As String
    Public E2Sent As String
    Public E3Sent As String
    Public MyEmail As String
    Public MyName As String
    Public MyProduct As String
    Public MyCompany As String
    Public MyCountry As String
    Public MyRemoteAddr As String
    Public QtyDownloaders As Object
    Public QtyGetEmailAddr As Object
    Public FormatValid As Boolean
    Public String1 As String
    Public String2 As String
    Public String3 As String
    Public String4 As String
    Public TemplateString2 As String
    Public TemplateString3 As String
    Public TemplateString4 As String
    Public AutoUpdateStatus As String
    Public RegStatus As String
    Public DateLastUsed As String
    Public PilotExePath As String
    Public PilotExeName As String
    Public AppDataPath As String
    Public AppPath As String
    Public AppExePath As String
    Public B As String
    Public ActiveExe As String
    Public PilotSet As String
    Public Fractionize As String
    Public BadReg_FromScrape As String
    Public AnyIntD1 As Double
    Public AnyIntD2 As Double
    Public AnyIntD3 As Double
    Public AnyIntD4 As Double
    Public IsBadReg As Boolean
    Public TabClicks As Integer
    Public Opens As Integer
    Public BadRegPageTitle As String
    Public Found As String
    Public FtpError As String
    Public LocalGate As String
    Public LocalFile As String
    Public RemoteFile As String
    Public TimerCount As Integer
    Public frmCheckForUpdatesOpen As Boolean
    Public MsgString As String
    Public AppFileExists As Boolean
    Public UpdateAvailable As Boolean
    Public LatestAppFileName As String
    Public LatestVersionNumber As String
    Public LatestVersionNotes As String
    Public AppFolderName As String
    Public AppFileName As String
    Public CheckForUpdatesFormOpen As String
    Public DocsPath As String
    Public RemotePath As String
    Public Rev As String
    Public Country As String
    Public AnyInt2 As Object
    Public AnyInt3 As Object
    Public AnyInt4 As Object
    Public SourceFolder As String
    Public DestinationFolder As String
    Public ConfigsOption1 As Boolean
    Public ConfigsOption2 As Boolean
    Public ConfigsOption3 As Boolean
    Public ConfigsOption4 As Boolean
    Public ConfigsOption5 As Boolean
    Public ConfigsOption6 As Boolean
    Public OnTabList As Boolean
    Public TablistIndex As Integer
    Public TabListQty As Object
    Public SearchString As String
    Public SearchFileQty As Object
    Public xs As Object
    Public AboutFormOpen As Boolean
    Public SearchFormOpen As Boolean
    Public SettingsFormOpen As Boolean
    Public IsOnline As Boolean
    Public TickerPageTitle As String
    Public BadRegQty As Object
    Public NewDay As Boolean
    Public TodaysDate As Date
    Public strHostName As String
    Public strIPAddress As String
    Public PerlData As String
    Public LocalIP As String
    Public ComputerID As Object
    Public TimeNow As String
    Public MACAddress As String
    Public DateNow As String
    Public OS As String
    Public ValveClassCount As Object
    Public TableClassCount As Object
    Public DINClassCount As Object
    Public APIRatingCount As Object
    Public ChkType As Object
    Public UnitCount As Object
    Public FaceTypeCount As Object
    Public ScheduleCount As Object
    Public frmYesNoTitle As String
    Public frmYesNoText As String
    Public GroundColor As String
    Public Btn1BaseColor As String
    Public Btn2BaseColor As String
    Public Btn3BaseColor As String
    Public Btn4BaseColor As String
    Public Btn5BaseColor As String
    Public Btn6BaseColor As String
    Public SizeColor As String
    Public ClassColor As String
    Public FaceColor As String
    Public ScheduleColor As String
    Public RatingColor As String
    Public ValveClassColor As String
    Public SmallSizeColor As String
    Public IsApp As Boolean
    Public Btn_Red As Object
    Public Btn_Green As Object
    Public Btn_Blue As Object
    Public UsernamePass As String
    Public UserName As String
    Public KeyCodePass As String
    Public KeyCode As String
    Public ScrambledKeyCodeChkString As String
    Public ScrambledKeyCodeChkString2 As String
    Public ChkNamee As String
    Public ChkNamee2 As String
    Public Namee As String
    Public Company As String
    Public InputKeyCode As String
    Public StartUpCheckGood As Boolean
    Public DaysInstalled As Integer
    Public AnyString2 As String
    Public AnyString3 As String
    Public Btn3Red As Object
    Public Btn3Green As Object
    Public Btn3Blue As Object
    Public WallThk_Inchsign As String
    Public WtCol As Integer
    Public NominalWeightSign As String
    Public NominalWeightMnuItemQty As Object
    Public VelocityConverter As Object
    Public FlowrateConverter As Object
    Public ViscositySign As String
    Public PsizFlowRate_CuFtSec As Object
    Public PsizFlowRate As Object
    Public PsizDia As Object
    Public Visc_Coef1 As Object
    Public PsizViscosity As Object
    Public Visc_Coef2 As Object
    Public PsizRoughness As Object
    Public Mass As Object
    Public PsizDensity As Object
    Public PsizVelocity As Object
    Public FlowRateSign As String
    Public PressureConverter As Object
    Public SubSubSubSubTab As String
    Public DesignTemperature As Object
    Public MaxWallThickness As Object
    Public MaxPressure As Object
    Public InputFigure As Object
    Public Actuator As String
    Public PwalTemp As Object
    Public PwalPressure As Object
    Public PressureSign As String
    Public DegUnits As String
    Public Konstant As Object
    Public ExpnFactor As Object
    Public ActiveData As String
    Public CalcAmbTemp As Single
    Public CalcLength As Single
    Public LimitedBy As String
    Public DefMax As Object
    Public Rad As Object
    Public e As Single
    Public Total_Wt_Mtr As Object
    Public InsulationDensity As Single
    Public OD1 As Single
    Public OD2 As Single
    Public Area As Single
    Public Volume As Single
    Public Insul_Wt_Mtr As Object
    Public I As Object
    Public Kg_Per_WtrMtr As Object
    Public Kg_Per_Mtr As Object
    Public vol As Object
    Public OD As Object
    Public ID As Single
    Public YoungsModulus_Imperial As Object
    Public LimitingStress_Imperial As Object
    Public Density_Imperial As Object
    Public YoungsModulus As Object
    Public LimitingStress As Object
    Public Density As Object
    Public BtnSetStyle As String
    Public ListQty As Object
    Public Pipe1_Radius As Object
    Public Pipe1_FlangeRadius As Object
    Public Pipe2_Radius As Object
    Public Pipe2_FlangeRadius As Object
    Public Ans1 As String
    Public Ans2 As String
    Public Ans3 As String
    Public Ans4 As String
    Public ItemSelected As Object
    Public SafeGap As String
    Public WT_Found As String
    Public ConterterValueQty As Integer
    Public ReducedSizeQty As Integer
    Public WThkQty As Integer
    Public ssc As Integer
    Public ValveClassMenuItemQty As Object
    Public Weight As Single
    Public Cyl1Wt As Single
    Public Hole1Wt As Single
    Public Weightt As String
    Public TempListUnitsSign As String
    Public TableMenuItemQty As Integer
    Public DistributionMode As String
    Public DimFactor As Object
    Public DinClassMenuItemQty As Integer
    Public SectorQty As Integer
    Public FlreSmallSize As Integer
    Public HigherLimit As Integer
    Public Any_c As Integer
    Public Any_y As Object
    Public Any_z As Object
    Public MinSmallSize As Object
    Public RatingCount As Object
    Public RatingMenuItemQty As Object
    Public EndDate As String
    Public ActivitySpec As String
    Public ActivitySpecLong As String
    Public ShortVersionNumber As String
    Public CurrentDxf As String
    Public LocalPathActive As Boolean
    Public TextLen As Object
    Public ActiveComboStyle As String
    Public SizeIndexSelected As Integer
    Public DrawDatum As Integer
    Public ComboClicked As String
    Public AppName As String
    Public Datee As String
    Public VersionNumber As String
    Public AnyInt As Object
    Public AnyDouble As Double
    Public SubSubTab As String
    Public SubSubSubTab As String
    Public LowerLimit As Integer
    Public ActiveSubSector As String
    Public TextFileName As String
    Public TextFilePath As String
    Public TabbQty As Object
    Public TabbCount As Object
    Public ASMEClassCount As Object
    Public SchedCount As Object
    Public CheckCount As Object
    Public Sensor1 As Object
    Public Sensor2 As Object
    Public Sensor3 As Object
    Public Sensor4 As Object
    Public WeightFactor As Object
    Public WeightSign As String
    Public ListCol As Object
    Public DesigConfigsCombosActive As String
    Public Inchsign As String
    Public Flange_wt As String
    Public Flange_Parell As Object
    Public Flange_Triangle As Object
    Public Flange_Holes_wt As Object
    Public Flg_OD As Object
    Public Flg_Thk As Object
    Public Flg_Bore As Object
    Public Flg_RF_dia As Object
    Public Flg_RF_ht As Object
    Public Flg_OA_len As Object
    Public Flg_hub_len As Object
    Public Flg_taper_len As Object
    Public Flg_hub_max_dia As Object
    Public Flg_Stub_OD As Object
    Public Flg_hole_dia As Object
    Public Flg_hole_qty As Object
    Public Flg_wall_thk As Object
    Public DataFolder4 As String
    Public DataFolder3 As String
    Public DataFolder2 As String
    Public DataFolder1 As String
    Public DataBaseName4 As String
    Public DataBaseName3 As String
    Public DataBaseName2 As String
    Public DataBaseName1 As String
    Public DesigCombosActive As String
    Public UnitsMenuItemQty As Object
    Public SchMenuItemQty As Object
    Public FaceMenuItemQty As Object
    Public APIRatingMenuItemQty As Object
    Public AsmeClassMenuItemQty As Object
    Public ActivityTitle As String
    Public TitleArrayQty As Object
    Public DimUnits As String
    Public StartUp As String
    Public ScaleFactor As Object
    Public Factor As Object
    Public FormWidth1 As Object
    Public FormHeight1 As Object
    Public frmRatio As Object
    Public GoldenRatio As Object
    Public b1 As Bitmap
    Public g1 As Graphics
    Public xxp As Object
    Public X11 As Single
    Public Y11 As Single
    Public X22 As Single
    Public Y22 As Single
    Public colr As Integer
    Public lc As Object
    Public sc As Object
    Public xx As Object
    Public LineQtyDbase4 As Object
    Public LineQtyDbase3 As Object
    Public LineQtyDbase2 As Object
    Public LineQtyDbase1 As Object
    Public TempTab As String
    Public SubTab As String
    Public S As String
    Public AnyString As String
    Public AnyPath As String
    Public frmCyvibexTop As Object
    Public frmCyvibexLeft As Object
    Public frmCyvibexWidth As Object
    Public frmCyvibexHeight As Object
    Public PN As String
    Public Title As String
    Public MinMainSize As Object

    ''' <summary>
    ''' Starts as "No" and is reassigned only by CheckTrialPeriod, which always resets it before
    ''' testing the day count.
    ''' </summary>
    Public TrialExpired As String = "No"

    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 6001 rows of 11 columns.
    ''' </summary>
    Public Data(6000, 10) As String
    Public SvgLine(10000) As String
    Public BMP(100) As Bitmap
    Public DAYNOW As String = Mid(YEAR, 4, 1) & DOY
    Public DataDownloaders(10000, 9) As String
    Public DataGetEmailAddr(10000, 4) As String
    ''' <summary>
    ''' One sixty-fourth as a decimal, since 1/64 = 0.015625.
    ''' </summary>
    Public sixty4th As Double = 0.015625
    Public TabListTab(100) As Object
    Public SearchTab(1000) As Object
    Public SearchRef(1000, 10) As Object
    Public BadReg(1000) As String
    Public dateValue As Date = #6/11/2008#
    Public ValveClassEnabled(2) As Object
    Public RatingEnabled(4) As Boolean
    Public TableClassEnabled(12) As Boolean
    Public DINClassEnabled(12) As Boolean
    Public ScheduleEnabled(20) As Boolean
    Public APIRatingEnabled(7) As Boolean
    Public ASMEClassEnabled(7) As Boolean
    Public Shape(100) As String
    Public mnuItemNominalWeight(400) As String
    Public Ptem_Temp(20) As Object
    Public Ptem_Press(20) As Object
    Public PwallCyviBex(100, 100) As String
    Public iSch(20) As String
    Public TempPress(100, 100) As String
    Public InsThkForCalc(20) As Integer
    Public InsThkMenuItem(20) As String
    Public ConterterValue(1000, 2) As String
    Public ReducedSize(40) As String
    Public WThk(40) As String
    Public WThk2(40) As String
    Public WThk3(40) As String
    Public WThk4(40) As String
    Public ValveClassMenuItem(5) As String
    Public TableMenuItem(20) As String
    Public DinClassMenuItem(20) As String
    Public DbaseQty(100) As Integer
    Public Sector(100) As String
    Public Tabb(100) As Object
    Public UnitsMenuItem(4) As String
    Public SchMenuItem(20) As String
    Public FaceMenuItem(10) As String
    Public RatingMenuItem(10) As String
    Public APIRatingMenuItem(10) As String
    Public ASMEClassMenuItem(10) As String
    Public TabArray(100) As String
    Public TitleArray(100) As String
    Public lineMem(10000, 10) As String
    Public linetype(10000) As Integer
    Public lineVar2(200000) As String
    ''' <summary>
    ''' With inclusive bounds this allocates 6 × 1001 × 1001, about six million string slots, when
    ''' the module is first used.
    ''' </summary>
    Public ActiveDba(5, 1000, 1000) As String

    Public Sub WaitForPageLoad()

    End Sub


    Public Sub PageWaiter(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)

    End Sub

    Public Sub WaitForPageLoad2()

    End Sub


    Public Sub PageWaiter2(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)

    End Sub

    ''' <summary>
    ''' Follows the module's error pattern: any exception records the current tab as the location
    ''' and hands off to ErrorCatch.
    ''' </summary>
    Public Sub Notes()
        Try

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Gives the trial a valid window of 0 to 30 days. For example, 30 leaves "No", while 31 or -1
    ''' sets "Yes"; a negative count arises when the stored install date lies after today.
    ''' </summary>
    Public Sub CheckTrialPeriod()
        Try
            TrialExpired = "No"
            If DaysInstalled > 30 Then TrialExpired = "Yes"
            If DaysInstalled < 0 Then TrialExpired = "Yes"
        Catch ex As Exception
            ActiveSub = "CheckTrialPeriod"
            ErrorCatch()
        End Try
    End Sub

    Public CurrentDate As Date
    Public InsDat1 As String
    Public InsDat1_as_Date As Date

    ''' <summary>
    ''' Stores the current local date and time in the shared CurrentDate field.
    ''' </summary>
    Public Sub GetCurrentDate()
        Try
            CurrentDate = DateTime.Now
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Establishes the install date in InsDat1 and InsDat1_as_Date, creating and saving it on first
    ''' run.
    ''' </summary>
    Public Sub LoadInsDat1()
        Try

            ' Opens the settings key with write access and reads its RegValue entry; if the key
            ' does not exist, OpenSubKey returns Nothing and the chained GetValue throws, which
            ' sends control to the Catch block.
            Dim RegValue As Object = My.Computer.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\WinStat14\", True).GetValue("RegValue")
            ' This branch covers a key that exists but has no RegValue entry yet.
            If RegValue Is Nothing Then
                Dim MyDate1 As Date = Now
                YEAR = CStr(MyDate1.Year)
                MyDate1 = Now
                MONTH = CStr(MyDate1.Month)
                ' Padding makes the string yyyy-MM-dd; for example, month 3 and day 7 become "03"
                ' and "07".
                MONTH = MONTH.PadLeft(2, "0"c)
                MyDate1 = Now
                YEAR = CStr(MyDate1.Year)
                MyDate1 = Now
                DAY = CStr(MyDate1.Day)
                DAY = DAY.PadLeft(2, "0"c)
                InsDat1 = YEAR & "-" & MONTH & "-" & DAY
                InsDat1_as_Date = Date.Parse(InsDat1)
                ' The same date is written to all three stores, so the InsDat1 and InsDat2
                ' comparison in Main agrees on first run.
                SaveInsDat1()
                SaveInsDat2()
                SaveInsDat3()
            Else
                ' Reads the stored value through the full registry path; the "" default is used
                ' only when the entry is absent.
                InsDat1 = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\WinStat14\", "RegValue", ""))
                InsDat1_as_Date = Date.Parse(InsDat1)

            End If
        Catch
            Dim MyDate As Date = Now
            YEAR = CStr(MyDate.Year)
            MyDate = Now
            MONTH = CStr(MyDate.Month)
            MONTH = MONTH.PadLeft(2, "0"c)
            MyDate = Now
            YEAR = CStr(MyDate.Year)
            MyDate = Now
            DAY = CStr(MyDate.Day)
            DAY = DAY.PadLeft(2, "0"c)
            InsDat1 = YEAR & "-" & MONTH & "-" & DAY
            InsDat1_as_Date = Date.Parse(InsDat1)
            SaveInsDat1()
            SaveInsDat2()
            SaveInsDat3()
        End Try
    End Sub

    Public Sub SaveInsDat1()
        Try
            ' Registry.SetValue creates the key if it does not exist yet, so this works on first
            ' run.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\WinStat14\", "RegValue", InsDat1)
        Catch ex As Exception
            ActiveSub = "SaveInsDat1"
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between the network-license route and the fallback routes by whether a license-file
    ''' path is configured.
    ''' </summary>
    Public Sub CheckNetLicFile()
        Try

            LoadNetLicPath()
            ' With no path stored, StartUpCheckGood becomes False, so Main goes on to try the
            ' registry license.
            If NetLicPath = "" Then
                NetLicStatus = "NetLicNo"
                StartUpCheckGood = False
                Exit Sub

            End If

            ' The order is fixed: the first line of the file becomes InputKeyCode, the expected
            ' KeyCode is generated, Check compares them, and AdjudicateNetLic sets the final
            ' outcome.
            NetLicStatus = "NetLicYes"
            LoadNetLicLicense()
            MakeKeyCodeCyvibexPlus()
            Check()
            AdjudicateNetLic()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public NetLicPath As String
    ''' <summary>
    ''' Reads the configured network-license path. CStr on a missing value or missing key yields an
    ''' empty string, and the inner Catch also falls back to "", so callers can treat "" as meaning
    ''' no network license.
    ''' </summary>
    Public Sub LoadNetLicPath()
        Try
            Try
                NetLicPath = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "NetLicPath", ""))
            Catch
                NetLicPath = ""
            End Try
        Catch ex As Exception
            ActiveSub = "LoadNetLicPath"
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Only the first line of the file is kept as InputKeyCode; any further lines are read and
    ''' counted in c but not used.
    ''' </summary>
    Public Sub LoadNetLicLicense()

        Try
            Try
                c = 1
                Using sr As IO.StreamReader = New IO.StreamReader(NetLicPath)
                    Do While sr.Peek() > -1
                        A = sr.ReadLine()
                        If c = 1 Then
                            InputKeyCode = A
                        End If
                        c = c + 1

                    Loop

                End Using

            Catch
            End Try
        Catch ex As Exception
            ActiveSub = "LoadNetLicLicense"
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Both license routes share this comparison. It expects KeyCode and InputKeyCode to be filled
    ''' beforehand, and it writes only KeyCodePass.
    ''' </summary>
    Public Sub Check()
        Try
            KeyCodePass = "No"
            If KeyCode = InputKeyCode Then KeyCodePass = "Yes"

            ' CheckBadReg is called on every check; its IsBadReg flag overrides even a matching
            ' key.
            CheckBadReg()

            If IsBadReg Then
                KeyCodePass = "No"
                MsgBox(" - There appears to be an issue with the license key if this persists please contact support@belmenex.com")
                ' Overwrites the stored key with a placeholder, so the next LoadNormalLicense
                ' reads that value instead of the rejected key.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "LicenseKey", "0000-0000-0000-0000")
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Converts KeyCodePass into StartUpCheckGood for the network route.
    ''' </summary>
    Public Sub AdjudicateNetLic()

        Try
            If KeyCodePass = "Yes" Then
                StartUpCheckGood = True

            Else
                StartUpCheckGood = False
                ' Clearing and saving the path means later startups find an empty path and skip
                ' the network route at once.
                NetLicPath = ""
                SaveNetlicPath()

            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Persists NetLicPath, including an empty value, under the same Credentials key that
    ''' LoadNetLicPath reads.
    ''' </summary>
    Public Sub SaveNetlicPath()
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "NetLicPath", NetLicPath)

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public CatchIt As String
    Public OSSufix As String


    Public NetLicStatus As String
    ''' <summary>
    ''' Startup entry point, and the only shown routine that drives the full license sequence.
    ''' </summary>
    Public Sub Main()

        Try

            ' UserName and the LocalGate folder are needed by the trial-date file.
            GetUserName()
            CreateAppdataFolder()
            LoadInsDat1()
            LoadInsDat2()

            If InsDat1 <> InsDat2 Then 'The saved value cannot be trusted and so reset to 100 days before today

                InsDat1_as_Date = Date.Today.AddDays(-100)

            End If

            If InsDat1_as_Date <> Date.Today Then
                ' Whole days from the install date to today; for example, an install date 12 days
                ' ago gives 12, and the reset date above gives 100, which CheckTrialPeriod treats
                ' as expired.
                DaysInstalled = DateDiff(DateInterval.Day, InsDat1_as_Date, Date.Today)
            Else
                ' On the install day itself the count is set to 1 rather than 0; with Option
                ' Strict Off the string "1" converts to the Integer field.
                DaysInstalled = "1"
            End If


            ' Set True first so that only a failing step inside CheckNetLicFile can turn it False.
            StartUpCheckGood = True
            CheckNetLicFile()

            ' Each fallback runs only while no earlier step has passed. CheckTrialPeriod sets
            ' TrialExpired but not StartUpCheckGood, so the form choice below depends only on the
            ' license results.
            If StartUpCheckGood = False Then CheckForNormalLicFile()
            If StartUpCheckGood = False Then CheckTrialPeriod()

            If StartUpCheckGood = False Then
                frmStartup.Show()

            Else
                frmCyvibex.Show()
            End If
            ' Runs until the main window closes or the gate exits.
            Application.Run()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub
    ''' <summary>
    ''' Registry-key counterpart of CheckNetLicFile: it runs the same generate, compare and
    ''' adjudicate chain, with the key taken from the registry instead of a file.
    ''' </summary>
    Public Sub CheckForNormalLicFile()

        Try

            LoadNormalLicense()
            MakeKeyCodeCyvibexPlus()
            Check()
            AdjudicateNormalLicense()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public ScrambledString As String

    ''' <summary>
    ''' UnScramble works in place on the shared ScrambledString field, so the stored value is loaded
    ''' into it first and the same field is read back as the decoded key.
    ''' </summary>
    Public Sub LoadNormalLicense()
        Try
            ScrambledString = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "LicenseKey", ""))
            UnScramble()
            InputKeyCode = ScrambledString
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub

    Public UsernameSaved As String
    ''' <summary>
    ''' Main calls this only for its side effect on the shared UserName field, which is set only in
    ''' the Windows-principal branch.
    ''' </summary>
    Public Function GetUserName() As String
        If TypeOf My.User.CurrentPrincipal Is _
                System.Security.Principal.WindowsPrincipal Then

            ' The application is using Windows authentication.
            ' The name format is DOMAIN\USERNAME.
            Dim parts() As String = Split(My.User.Name, "\")
            ' Takes the part after the backslash, so "DOMAIN\USERNAME" yields "USERNAME".
            Dim accountName As String = parts(1)
            UserName = accountName
            Return accountName
        Else

            ' The application is using custom authentication.
            Return My.User.Name

        End If

    End Function


    ''' <summary>
    ''' Mirrors LoadNormalLicense: InputKeyCode is scrambled in place through ScrambledString and
    ''' stored as LicenseKey, which the next LoadNormalLicense reads back and unscrambles.
    ''' </summary>
    Public Sub SaveNormalLicense()

        Try
            ScrambledString = InputKeyCode
            Scramble()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "LicenseKey", ScrambledString)

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
