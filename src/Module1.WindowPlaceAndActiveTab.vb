' Derives a short key code from the user's name and company, keeps per-user settings under one
' registry key, and resets the main form's button text colours. Window bounds and the selected tab
' live in module-level fields that the load routines fill from the registry and the save routine
' writes back, so a load must run before those fields are applied to the form. Each routine
' catches its own exceptions, copies ActiveTab into ActiveSub and calls ErrorCatch instead of
' letting the error propagate.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Math
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports System.Threading.Thread
Imports System.Data.SqlTypes

Partial Module Module1


    ''' <summary>
    ''' Builds KeyCode as three digits from the start of Namee, a dash, and five digits from the
    ''' start of Company, both uppercased first.
    ''' </summary>
    Public Sub MakeKeyCodeCyvibexPlus()
        Try
            ' Seed digits that survive wherever a position has no mapped character, so the result
            ' always has exactly three and five digits.
            ScrambledKeyCodeChkString = "564"
            ScrambledKeyCodeChkString2 = "83782"

            ChkNamee = UCase(Namee)
            ChkNamee2 = UCase(Company)

            ' The Mid statement overwrites one character in place, so the seed string's length
            ' never changes. A name shorter than three characters makes Mid return an empty
            ' string, which matches nothing and leaves the seed digit.
            For I As Integer = 1 To 3
                If Mid(ChkNamee, I, 1) = "A" Then Mid(ScrambledKeyCodeChkString, I, 1) = "9"
                If Mid(ChkNamee, I, 1) = "B" Then Mid(ScrambledKeyCodeChkString, I, 1) = "1"
                If Mid(ChkNamee, I, 1) = "C" Then Mid(ScrambledKeyCodeChkString, I, 1) = "2"
                If Mid(ChkNamee, I, 1) = "D" Then Mid(ScrambledKeyCodeChkString, I, 1) = "3"
                If Mid(ChkNamee, I, 1) = "E" Then Mid(ScrambledKeyCodeChkString, I, 1) = "4"
                If Mid(ChkNamee, I, 1) = "F" Then Mid(ScrambledKeyCodeChkString, I, 1) = "5"
                If Mid(ChkNamee, I, 1) = "G" Then Mid(ScrambledKeyCodeChkString, I, 1) = "6"
                If Mid(ChkNamee, I, 1) = "H" Then Mid(ScrambledKeyCodeChkString, I, 1) = "7"
                If Mid(ChkNamee, I, 1) = "I" Then Mid(ScrambledKeyCodeChkString, I, 1) = "8"
                If Mid(ChkNamee, I, 1) = "J" Then Mid(ScrambledKeyCodeChkString, I, 1) = "9"
                If Mid(ChkNamee, I, 1) = "K" Then Mid(ScrambledKeyCodeChkString, I, 1) = "1"
                If Mid(ChkNamee, I, 1) = "L" Then Mid(ScrambledKeyCodeChkString, I, 1) = "2"
                If Mid(ChkNamee, I, 1) = "M" Then Mid(ScrambledKeyCodeChkString, I, 1) = "3"
                If Mid(ChkNamee, I, 1) = "N" Then Mid(ScrambledKeyCodeChkString, I, 1) = "4"
                If Mid(ChkNamee, I, 1) = "O" Then Mid(ScrambledKeyCodeChkString, I, 1) = "5"
                If Mid(ChkNamee, I, 1) = "P" Then Mid(ScrambledKeyCodeChkString, I, 1) = "6"
                If Mid(ChkNamee, I, 1) = "Q" Then Mid(ScrambledKeyCodeChkString, I, 1) = "7"
                If Mid(ChkNamee, I, 1) = "R" Then Mid(ScrambledKeyCodeChkString, I, 1) = "8"
                If Mid(ChkNamee, I, 1) = "S" Then Mid(ScrambledKeyCodeChkString, I, 1) = "9"
                If Mid(ChkNamee, I, 1) = "T" Then Mid(ScrambledKeyCodeChkString, I, 1) = "1"
                If Mid(ChkNamee, I, 1) = "U" Then Mid(ScrambledKeyCodeChkString, I, 1) = "2"
                If Mid(ChkNamee, I, 1) = "V" Then Mid(ScrambledKeyCodeChkString, I, 1) = "3"
                If Mid(ChkNamee, I, 1) = "W" Then Mid(ScrambledKeyCodeChkString, I, 1) = "4"
                If Mid(ChkNamee, I, 1) = "X" Then Mid(ScrambledKeyCodeChkString, I, 1) = "5"
                If Mid(ChkNamee, I, 1) = "Y" Then Mid(ScrambledKeyCodeChkString, I, 1) = "6"
                If Mid(ChkNamee, I, 1) = "Z" Then Mid(ScrambledKeyCodeChkString, I, 1) = "7"
                If Mid(ChkNamee, I, 1) = " " Then Mid(ScrambledKeyCodeChkString, I, 1) = "8"
            Next

            ' Same mapping over the first five characters of the uppercased company.
            For I As Integer = 1 To 5
                If Mid(ChkNamee2, I, 1) = "A" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "9"
                If Mid(ChkNamee2, I, 1) = "B" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "1"
                If Mid(ChkNamee2, I, 1) = "C" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "2"
                If Mid(ChkNamee2, I, 1) = "D" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "3"
                If Mid(ChkNamee2, I, 1) = "E" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "4"
                If Mid(ChkNamee2, I, 1) = "F" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "5"
                If Mid(ChkNamee2, I, 1) = "G" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "6"
                If Mid(ChkNamee2, I, 1) = "H" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "7"
                If Mid(ChkNamee2, I, 1) = "I" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "8"
                If Mid(ChkNamee2, I, 1) = "J" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "9"
                If Mid(ChkNamee2, I, 1) = "K" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "1"
                If Mid(ChkNamee2, I, 1) = "L" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "2"
                If Mid(ChkNamee2, I, 1) = "M" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "3"
                If Mid(ChkNamee2, I, 1) = "N" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "4"
                If Mid(ChkNamee2, I, 1) = "O" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "5"
                If Mid(ChkNamee2, I, 1) = "P" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "6"
                If Mid(ChkNamee2, I, 1) = "Q" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "7"
                If Mid(ChkNamee2, I, 1) = "R" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "8"
                If Mid(ChkNamee2, I, 1) = "S" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "9"
                If Mid(ChkNamee2, I, 1) = "T" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "1"
                If Mid(ChkNamee2, I, 1) = "U" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "2"
                If Mid(ChkNamee2, I, 1) = "V" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "3"
                If Mid(ChkNamee2, I, 1) = "W" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "4"
                If Mid(ChkNamee2, I, 1) = "X" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "5"
                If Mid(ChkNamee2, I, 1) = "Y" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "6"
                If Mid(ChkNamee2, I, 1) = "Z" Then Mid(ScrambledKeyCodeChkString2, I, 1) = "7"
                If Mid(ChkNamee2, I, 1) = " " Then Mid(ScrambledKeyCodeChkString2, I, 1) = "8"
            Next

            ScrambledKeyCodeChkString = Trim(ScrambledKeyCodeChkString)

            ' Example: Namee "Bob" gives B=1, O=5, B=1, so "151". Company "Acme" gives A=9, C=2,
            ' M=3, E=4, and position 5 keeps the seed "2", so "92342". KeyCode is "151-92342".
            KeyCode = Mid(ScrambledKeyCodeChkString, 1, 3) & "-" & Mid(ScrambledKeyCodeChkString2, 1, 5)

        Catch ex As Exception
            ' The name of the current tab is handed to ErrorCatch through ActiveSub. The same pair
            ' of lines ends every routine in this module.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    Public Sub CreateSettingsFolder()
        Try
            ' CreateSubKey opens the key if it already exists, so calling this on every start is
            ' harmless.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\Belmenex\Cyvibex-Pro 14.1\")
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub GetAppPath()
        Try
            A = System.Windows.Forms.Application.ExecutablePath

            ' "C:\Active" is nine characters, so the flag is set only when the executable path
            ' begins with exactly that folder prefix, compared case-sensitively.
            If Mid(A, 1, 9) = "C:\Active" Then
                LocalPathActive = True
            Else
                LocalPathActive = False
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub SaveSizeAndLocation()
        Try
            ' Registry.SetValue creates the SizeAndLocation subkey if it is missing, so this works
            ' before CreateSettingsFolder has run.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Top", frmCyvibexTop)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Left", frmCyvibexLeft)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Width", frmCyvibexWidth)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Height", frmCyvibexHeight)
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub LoadSizeAndLocation()
        Try
            ' A missing value comes back as the "" default, and Val("") is 0. A non-numeric string
            ' also reads as 0 from its first unparsable character.
            frmCyvibexTop = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Top", ""))
            frmCyvibexLeft = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Left", ""))
            frmCyvibexWidth = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Width", ""))
            frmCyvibexHeight = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SizeAndLocation", "Height", ""))
            ' On a first run Top reads as 0, so the defaults 180, 400, 1120 and 840 are set and
            ' written straight back to the registry.
            If frmCyvibexTop = 0 Then
                frmCyvibexTop = 180
                frmCyvibexLeft = 400
                frmCyvibexWidth = 1120
                frmCyvibexHeight = 840
                SaveSizeAndLocation()
            End If

            ' A value below these limits puts all four back to the defaults and saves them. 120
            ' and 84 are one tenth of the default width and height.
            If frmCyvibexTop < 10 Or frmCyvibexLeft < 10 Or frmCyvibexWidth < 120 Or frmCyvibexHeight < 84 Then
                frmCyvibexTop = 180
                frmCyvibexLeft = 400
                frmCyvibexWidth = 1120
                frmCyvibexHeight = 840
                SaveSizeAndLocation()
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub

    Public Sub LoadActiveTab()
        Try
            ' A missing value yields the "" default, which the check below turns into the first
            ' tab.
            ActiveTab = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Tabs", "ActiveTab", "")

            ' Unlike LoadActiveSubSector, this path persists the fallback by calling
            ' SaveActiveTab.
            If ActiveTab = "" Then
                ActiveTab = "Flan1"
                SaveActiveTab()
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub LoadActiveSubSector()
        Try
            ' ActiveSubSector must already hold the sector name, because it forms both the subkey
            ' path and the fallback tab name.
            WhiteBlock()
            ' Each sector has its own subkey under Tabs. The value read here overwrites ActiveTab
            ' even though the value is named ActiveSubSector.
            ActiveTab = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Tabs\" & ActiveSubSector, "ActiveSubSector", "")

            ' Example: with sector "Flan" and no stored value, ActiveTab becomes "Flan1". This
            ' fallback is not saved back to the registry.
            If ActiveTab = "" Then
                ActiveTab = ActiveSubSector & "1"
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub AllBtnsWhite()
        Try
            ' Sets the text colour of the combo box and the six buttons on frmCyvibex to white.
            ' White comes from the imported System.Drawing.Color.
            frmCyvibex.Combo1.ForeColor = White
            frmCyvibex.Btn1.ForeColor = White
            frmCyvibex.Btn2.ForeColor = White
            frmCyvibex.Btn3.ForeColor = White
            frmCyvibex.Btn4.ForeColor = White
            frmCyvibex.Btn5.ForeColor = White
            frmCyvibex.Btn6.ForeColor = White
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
