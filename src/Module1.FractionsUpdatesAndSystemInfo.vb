Option Strict Off
Option Explicit On
Imports System.IO

Partial Module Module1

    ''' <summary>
    ''' Rewrites the decimal text in TempString as a fraction in 1/32 steps. A value below 1 becomes
    ''' a bare fraction, and a value above 1 becomes whole+fraction. Each step matches when the
    ''' value lies strictly within sixty4th of it. The tests run in order, so if two ranges overlap
    ''' the later one wins. A value that matches no range keeps its decimal text.
    ''' </summary>
    Public Sub FractionizeIfNeccessary()

        ' The comparison is exact and case-sensitive, so any setting other than "Yes" leaves
        ' TempString untouched.
        If Fractionize = "Yes" Then

            ' Val reads leading numeric text and gives 0 for empty or non-numeric input, so those
            ' cases also enter this branch.
            If Val(TempString) < 1 Then
                AnyIntD2 = Val(TempString)
                If AnyIntD2 > (0.03125 - sixty4th) And AnyIntD2 < (0.03125 + sixty4th) Then TempString = "1/32"
                If AnyIntD2 > (0.0625 - sixty4th) And AnyIntD2 < (0.0625 + sixty4th) Then TempString = "1/16"
                If AnyIntD2 > (0.09375 - sixty4th) And AnyIntD2 < (0.09375 + sixty4th) Then TempString = "3/32"
                If AnyIntD2 > (0.125 - sixty4th) And AnyIntD2 < (0.125 + sixty4th) Then TempString = "1/8"
                If AnyIntD2 > (0.15625 - sixty4th) And AnyIntD2 < (0.15625 + sixty4th) Then TempString = "5/32"
                If AnyIntD2 > (0.1875 - sixty4th) And AnyIntD2 < (0.1875 + sixty4th) Then TempString = "3/16"
                If AnyIntD2 > (0.21875 - sixty4th) And AnyIntD2 < (0.21875 + sixty4th) Then TempString = "7/32"
                If AnyIntD2 > (0.25 - sixty4th) And AnyIntD2 < (0.25 + sixty4th) Then TempString = "1/4"
                If AnyIntD2 > (0.28125 - sixty4th) And AnyIntD2 < (0.28125 + sixty4th) Then TempString = "9/32"
                If AnyIntD2 > (0.3125 - sixty4th) And AnyIntD2 < (0.3125 + sixty4th) Then TempString = "5/16"
                If AnyIntD2 > (0.34375 - sixty4th) And AnyIntD2 < (0.34375 + sixty4th) Then TempString = "11/32"
                If AnyIntD2 > (0.375 - sixty4th) And AnyIntD2 < (0.375 + sixty4th) Then TempString = "3/8"
                If AnyIntD2 > (0.40625 - sixty4th) And AnyIntD2 < (0.40625 + sixty4th) Then TempString = "13/32"
                If AnyIntD2 > (0.4375 - sixty4th) And AnyIntD2 < (0.4375 + sixty4th) Then TempString = "7/16"
                If AnyIntD2 > (0.46875 - sixty4th) And AnyIntD2 < (0.46875 + sixty4th) Then TempString = "15/32"
                If AnyIntD2 > (0.5 - sixty4th) And AnyIntD2 < (0.5 + sixty4th) Then TempString = "1/2"
                If AnyIntD2 > (0.53125 - sixty4th) And AnyIntD2 < (0.53125 + sixty4th) Then TempString = "17/32"
                If AnyIntD2 > (0.5625 - sixty4th) And AnyIntD2 < (0.5625 + sixty4th) Then TempString = "9/16"
                If AnyIntD2 > (0.59375 - sixty4th) And AnyIntD2 < (0.59375 + sixty4th) Then TempString = "19/32"
                If AnyIntD2 > (0.625 - sixty4th) And AnyIntD2 < (0.625 + sixty4th) Then TempString = "5/8"
                If AnyIntD2 > (0.65625 - sixty4th) And AnyIntD2 < (0.65625 + sixty4th) Then TempString = "21/32"
                If AnyIntD2 > (0.6875 - sixty4th) And AnyIntD2 < (0.6875 + sixty4th) Then TempString = "11/16"
                If AnyIntD2 > (0.71875 - sixty4th) And AnyIntD2 < (0.71875 + sixty4th) Then TempString = "23/32"
                If AnyIntD2 > (0.75 - sixty4th) And AnyIntD2 < (0.75 + sixty4th) Then TempString = "3/4"
                If AnyIntD2 > (0.78125 - sixty4th) And AnyIntD2 < (0.78125 + sixty4th) Then TempString = "25/32"
                If AnyIntD2 > (0.8125 - sixty4th) And AnyIntD2 < (0.8125 + sixty4th) Then TempString = "13/16"
                If AnyIntD2 > (0.84375 - sixty4th) And AnyIntD2 < (0.84375 + sixty4th) Then TempString = "27/32"
                If AnyIntD2 > (0.875 - sixty4th) And AnyIntD2 < (0.875 + sixty4th) Then TempString = "7/8"
                If AnyIntD2 > (0.90625 - sixty4th) And AnyIntD2 < (0.90625 + sixty4th) Then TempString = "29/32"
                If AnyIntD2 > (0.9375 - sixty4th) And AnyIntD2 < (0.9375 + sixty4th) Then TempString = "15/16"
                If AnyIntD2 > (0.96875 - sixty4th) And AnyIntD2 < (0.96875 + sixty4th) Then TempString = "31/32"
                ' Values just under 1 round up to a plain "1" instead of "32/32".
                If AnyIntD2 > (1 - sixty4th) Then TempString = "1"
            End If

            ' An exact 1 fits neither branch and is left as it is.
            If Val(TempString) > 1 Then
                ' Str$ puts a leading space before a positive number, so the whole part reads " 2"
                ' and the result reads " 2+1/2". Example: "2.5" gives AnyString " 2", AnyIntD2 0.5
                ' and AnyIntD3 2.
                AnyString = Str$(Int(Val(TempString)))
                AnyIntD2 = Val(TempString) - Int(Val(TempString))
                AnyIntD3 = Int(Val(TempString))
                ' A tiny remainder drops the fraction and leaves only the whole part. An exact
                ' whole number such as 3 has AnyIntD2 = 0, which this test excludes.
                If AnyIntD2 > 0 And AnyIntD2 < (0 + sixty4th) Then TempString = AnyString
                If AnyIntD2 > (0.03125 - sixty4th) And AnyIntD2 < (0.03125 + sixty4th) Then TempString = AnyString + "+1/32"
                If AnyIntD2 > (0.0625 - sixty4th) And AnyIntD2 < (0.0625 + sixty4th) Then TempString = AnyString + "+1/16"
                If AnyIntD2 > (0.09375 - sixty4th) And AnyIntD2 < (0.09375 + sixty4th) Then TempString = AnyString + "+3/32"
                If AnyIntD2 > (0.125 - sixty4th) And AnyIntD2 < (0.125 + sixty4th) Then TempString = AnyString + "+1/8"
                If AnyIntD2 > (0.15625 - sixty4th) And AnyIntD2 < (0.15625 + sixty4th) Then TempString = AnyString + "+5/32"
                If AnyIntD2 > (0.1875 - sixty4th) And AnyIntD2 < (0.1875 + sixty4th) Then TempString = AnyString + "+3/16"
                If AnyIntD2 > (0.21875 - sixty4th) And AnyIntD2 < (0.21875 + sixty4th) Then TempString = AnyString + "+7/32"
                If AnyIntD2 > (0.25 - sixty4th) And AnyIntD2 < (0.25 + sixty4th) Then TempString = AnyString + "+1/4"
                If AnyIntD2 > (0.28125 - sixty4th) And AnyIntD2 < (0.28125 + sixty4th) Then TempString = AnyString + "+9/32"
                If AnyIntD2 > (0.3125 - sixty4th) And AnyIntD2 < (0.3125 + sixty4th) Then TempString = AnyString + "+5/16"
                If AnyIntD2 > (0.34375 - sixty4th) And AnyIntD2 < (0.34375 + sixty4th) Then TempString = AnyString + "+11/32"
                If AnyIntD2 > (0.375 - sixty4th) And AnyIntD2 < (0.375 + sixty4th) Then TempString = AnyString + "+3/8"
                If AnyIntD2 > (0.40625 - sixty4th) And AnyIntD2 < (0.40625 + sixty4th) Then TempString = AnyString + "+13/32"
                If AnyIntD2 > (0.4375 - sixty4th) And AnyIntD2 < (0.4375 + sixty4th) Then TempString = AnyString + "+7/16"
                If AnyIntD2 > (0.46875 - sixty4th) And AnyIntD2 < (0.46875 + sixty4th) Then TempString = AnyString + "+15/32"
                If AnyIntD2 > (0.5 - sixty4th) And AnyIntD2 < (0.5 + sixty4th) Then TempString = AnyString + "+1/2"
                If AnyIntD2 > (0.53125 - sixty4th) And AnyIntD2 < (0.53125 + sixty4th) Then TempString = AnyString + "+17/32"
                If AnyIntD2 > (0.5625 - sixty4th) And AnyIntD2 < (0.5625 + sixty4th) Then TempString = AnyString + "+9/16"
                If AnyIntD2 > (0.59375 - sixty4th) And AnyIntD2 < (0.59375 + sixty4th) Then TempString = AnyString + "+19/32"
                If AnyIntD2 > (0.625 - sixty4th) And AnyIntD2 < (0.625 + sixty4th) Then TempString = AnyString + "+5/8"
                If AnyIntD2 > (0.65625 - sixty4th) And AnyIntD2 < (0.65625 + sixty4th) Then TempString = AnyString + "+21/32"
                If AnyIntD2 > (0.6875 - sixty4th) And AnyIntD2 < (0.6875 + sixty4th) Then TempString = AnyString + "+11/16"
                If AnyIntD2 > (0.71875 - sixty4th) And AnyIntD2 < (0.71875 + sixty4th) Then TempString = AnyString + "+23/32"
                If AnyIntD2 > (0.75 - sixty4th) And AnyIntD2 < (0.75 + sixty4th) Then TempString = AnyString + "+3/4"
                If AnyIntD2 > (0.78125 - sixty4th) And AnyIntD2 < (0.78125 + sixty4th) Then TempString = AnyString + "+25/32"
                If AnyIntD2 > (0.8125 - sixty4th) And AnyIntD2 < (0.8125 + sixty4th) Then TempString = AnyString + "+13/16"
                If AnyIntD2 > (0.84375 - sixty4th) And AnyIntD2 < (0.84375 + sixty4th) Then TempString = AnyString + "+27/32"
                If AnyIntD2 > (0.875 - sixty4th) And AnyIntD2 < (0.875 + sixty4th) Then TempString = AnyString + "+7/8"
                If AnyIntD2 > (0.90625 - sixty4th) And AnyIntD2 < (0.90625 + sixty4th) Then TempString = AnyString + "+29/32"
                If AnyIntD2 > (0.9375 - sixty4th) And AnyIntD2 < (0.9375 + sixty4th) Then TempString = AnyString + "+15/16"
                If AnyIntD2 > (0.96875 - sixty4th) And AnyIntD2 < (0.96875 + sixty4th) Then TempString = AnyString + "+31/32"
                ' A remainder close to 1 rounds up to the next whole number. Example: 2.99 within
                ' range gives Str$(3), which is " 3".
                If AnyIntD2 > (1 - sixty4th) Then TempString = Str$(AnyIntD3 + 1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' End stops the whole application at once when NewDay is True. Nothing after it runs,
    ''' including the caller's remaining code.
    ''' </summary>
    Public Sub DoNewDayThings()
        Try
            If NewDay = True Then End
            If NewDay = True Then End
            If NewDay = True Then End
            If NewDay = True Then End
        Catch ex As Exception
            ActiveSub = "DoNewDayThings"
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Download errors are swallowed, so ReadPilot then reads whatever Pilot.txt is already on
    ''' disk, if any.
    ''' </summary>
    Public Sub DownloadPilot()
        Try
            RemoteFile = "ftp://ftp.updates.example/htdocs/01_pdp/Pilot.txt"
            LocalFile = "C:\ProgramData\Belmenex\Pilot.txt"
            ' The FTP login is read from the Gensets settings FtpUser and FtpPassword; the code
            ' holds none.
            FTPDownloadFile(LocalFile, RemoteFile, My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "FtpUser", ""), My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "FtpPassword", ""))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first line into PilotExePath and the second into PilotExeName, and ignores any
    ''' later lines. If the file is missing, the Catch leaves both with their previous values. This
    ''' has to run after DownloadPilot and before DownloadSilentInstaller, which builds its paths
    ''' from these two values.
    ''' </summary>
    Public Sub ReadPilot()
        Try
            ' c counts lines from 1, and the shared A holds each line, so whatever A held before
            ' is overwritten.
            c = 1
            Using sr As StreamReader = New StreamReader("C:\ProgramData\Belmenex\Pilot.txt")
                While (sr.Peek() > -1)
                    A = sr.ReadLine()
                    If c = 1 Then PilotExePath = A
                    If c = 2 Then PilotExeName = A
                    c = c + 1
                End While
            End Using
        Catch
        End Try
    End Sub

    Public Sub DownloadSilentInstaller()
        Try
            ' No separators are added here, so PilotExePath has to begin and end with "/".
            ' Example: "/setup/" and "App.exe" give ".../01_pdp/setup/App.exe".
            RemoteFile = "ftp://ftp.updates.example/htdocs/01_pdp" + PilotExePath + PilotExeName
            ' GetFullPath keeps the trailing backslash, so the prefix test below matches only
            ' paths inside this folder.
            Dim baseFolder As String = Path.GetFullPath("C:\ProgramData\Belmenex\")
            LocalFile = Path.GetFullPath("C:\ProgramData\Belmenex\" + PilotExeName)
            ' GetFullPath resolves ".." first. A name like "..\x.exe" therefore lands outside the
            ' folder and the download is skipped. An empty name resolves to the folder itself, and
            ' the length test rejects that too.
            If Not LocalFile.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) OrElse LocalFile.Length <= baseFolder.Length Then Exit Sub
            FTPDownloadFile(LocalFile, RemoteFile, My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "FtpUser", ""), My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "FtpPassword", ""))
        Catch
        End Try
    End Sub

    Public Sub CheckForNewLocalExe()
        Try
            ' GetValue returns Nothing when the Gensets key is absent, and VB's = treats Nothing
            ' as equal to "". A missing key and an empty value therefore both fall back to
            ' "Flan1".
            ActiveTab = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "CurrentExe", "")
            If (ActiveTab = "") Then
                ActiveTab = "Flan1"
                ' Writes the default back so that later runs read "Flan1" from the registry.
                SaveActiveTab()
            End If
        Catch ex As Exception
            ' The error is reported under the tab name just read, not under this sub's name.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub SaveDateLastUsed()
        Try
            ' Today carries the date with no time of day.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "DateLastUsed", Today)
        Catch ex As Exception
            ActiveSub = "SaveDateLastUsed"
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' The template text goes into the shared A, which SaveSystemInfoPage writes out. Any code that
    ''' reuses A in between, such as ReadPilot, replaces it. There is no Try here, so a missing
    ''' template throws to the caller.
    ''' </summary>
    Public Sub LoadSystemInfoTemplate()
        A = My.Computer.FileSystem.ReadAllText(AppPath & "\Database\Gensets\SystemInfo_Template.html")
    End Sub

    ''' <summary>
    ''' Writes A, with a trailing line break, to SystemInfo.html. The old file is deleted first, so
    ''' opening in append mode still yields only the new text.
    ''' </summary>
    Public Sub SaveSystemInfoPage()
        Dim sample As StreamWriter
        Try
            ' Kill the existing file
            If File.Exists("C:\ProgramData\Belmenex\SystemInfo.html") Then Kill("C:\ProgramData\Belmenex\SystemInfo.html")
            ' Re-create a blank file with the same name
            sample = My.Computer.FileSystem.OpenTextFileWriter("C:\ProgramData\Belmenex\SystemInfo.html", True)
            ' Write this text into the blank file
            sample.WriteLine(A)
            ' Close the file
            sample.Close()
        Catch
        End Try
    End Sub

    Public Sub SaveRevForPinging()
    End Sub

    ''' <summary>
    ''' Each other write under C:\ProgramData\Belmenex needs this folder. CreateDirectory also
    ''' builds any missing parent folders.
    ''' </summary>
    Public Sub CreateBelmenexFolder()
        Try
            If Not System.IO.Directory.Exists("C:\ProgramData\Belmenex") Then System.IO.Directory.CreateDirectory("C:\ProgramData\Belmenex")
        Catch
        End Try
    End Sub

    Public Sub FileCopyUpdater()
        Try
            ' Needs the Belmenex folder to exist already. Any copy error, such as a missing
            ' Updater.exe, is swallowed.
            FileCopy(AppPath & "\Updater.exe", "C:\ProgramData\Belmenex\Updater.exe")
        Catch
        End Try
    End Sub

    Public Sub SaveAppExePath()
        Dim sample As StreamWriter
        Try
            ' Passing False overwrites the file, so it holds only the current AppExePath.
            sample = My.Computer.FileSystem.OpenTextFileWriter("C:\ProgramData\Belmenex\AppExePath.set", False)
            sample.WriteLine(AppExePath)
            ' Close the file
            sample.Close()
        Catch
        End Try
    End Sub

    Public Sub SaveAppPath()
        Dim SampleFile As StreamWriter
        Try
            ' As in SaveAppExePath, the file is overwritten and keeps just one line.
            SampleFile = My.Computer.FileSystem.OpenTextFileWriter("C:\ProgramData\Belmenex\AppPath.set", False)
            SampleFile.WriteLine(AppPath)
            SampleFile.Close()
        Catch
        End Try
    End Sub

End Module
