' Fills the second-size button panel on the main form from rows of the ActiveDba table, and also
' holds FTP upload and download helpers, a launcher for an external program, and per-user registry
' persistence for the username, version number and the Opens and TabClicks counters.
' DesigBtn4ForPipe2Size reads the module-level ActiveTab, MainSize, Units and ListCol, sets
' LowerLimit and HigherLimit, and clamps SmallSize before writing button captions. The Load and
' Save pairs read and write the same registry key, with Opens and TabClicks as the shared values
' between them. Most failures set ActiveSub to ActiveTab and call ErrorCatch.
Partial Module Module1

    Public Sub DesigBtn4ForPipe2Size()
        Try
            Dim i As Integer
            ' Scans columns 4 to 38 of row MainSize (table 3 on the Comp1 tab, otherwise table 1)
            ' for the first nonzero column whose left neighbour is "0" or the unit-specific start
            ' value. If column 6 is that column, LowerLimit becomes 4. If no column matches,
            ' LowerLimit keeps whatever value it already had.
            For i = 4 To 38
                If ActiveTab = "Comp1" Then
                    A = ActiveDba(3, MainSize, i)
                    AnyString = ActiveDba(3, MainSize, i - 1)
                Else
                    A = ActiveDba(1, MainSize, i)
                    AnyString = ActiveDba(1, MainSize, i - 1)
                End If
                ' AnyString2 is only set for these two unit names, so any other Units value leaves
                ' its previous content in the comparison.
                If Units = "Imperial" Then AnyString2 = "1"
                If Units = "Metric" Then AnyString2 = "25"
                If (A <> "0" And AnyString = "0") Or (A <> "0" And AnyString = AnyString2) Then
                    LowerLimit = i - 2
                    Exit For
                End If
            Next
            ' By default the second size cannot go above the main size. The tab-specific blocks
            ' below may replace either limit.
            HigherLimit = MainSize
            ' For these tabs the limits are row numbers stored in row MainSize itself. Val turns a
            ' non-numeric cell into 0.
            If ActiveTab = "Ftsc14" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 16))
                HigherLimit = Val(ActiveDba(1, MainSize, 17))
            End If
            ' Ftsc15 overrides only the lower limit, so HigherLimit stays at MainSize.
            If ActiveTab = "Ftsc15" Then LowerLimit = Val(ActiveDba(1, MainSize, 19))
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
            ' Flre1 and Flre2 ignore the scanned start and always begin at row 4.
            If ActiveTab = "Flre1" Then LowerLimit = 4
            If ActiveTab = "Flre2" Then LowerLimit = 4

            ' Clamps SmallSize into the limits, upper bound first. With limits 4 to 10, a
            ' SmallSize of 12 becomes 10. If LowerLimit is above HigherLimit, SmallSize ends at
            ' LowerLimit.
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit

            ' c is the button slot, so row LowerLimit goes to Btn4_1, the next row to Btn4_2, and
            ' so on. Rows past the 40th slot get no button. Slots beyond the range keep their
            ' earlier text. Captions always come from table 1, even on the Comp1 tab.
            c = 1
            For i = LowerLimit To HigherLimit
                If c = 1 Then frmCyvibex.Btn4_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn4_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn4_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn4_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn4_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn4_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn4_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn4_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn4_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn4_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn4_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn4_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn4_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn4_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn4_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn4_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn4_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn4_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn4_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn4_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn4_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn4_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn4_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn4_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn4_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn4_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn4_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn4_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn4_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn4_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn4_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn4_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn4_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn4_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn4_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn4_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn4_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn4_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn4_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn4_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                c += 1
            Next

            ' The main button shows the clamped SmallSize row, so its caption always lies within
            ' the listed range.
            frmCyvibex.Btn4.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            frmCyvibex.StatusStrip_Btn4_Label.Text = "Size 2"
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Uploads a local file to an FTP URI with the STOR command. The whole file is read into memory
    ''' first, so ContentLength matches the bytes written.
    ''' </summary>
    Public Sub FtpUploadFile(ByVal filetoupload As String, ByVal ftpuri As String, ByVal ftpusername As String, ByVal ftppassword As String)
        Try
            Dim ftp As System.Net.FtpWebRequest
            ' WebRequest.Create returns an FTP request only for an ftp URI. Any other scheme makes
            ' this assignment throw, and control goes to the outer ErrorCatch handler instead of
            ' the message box.
            ftp = System.Net.WebRequest.Create(ftpuri)
            Try
                ftp.Method = "STOR"
                ftp.Credentials = New System.Net.NetworkCredential(ftpusername, ftppassword)
                Dim buff As Byte() = System.IO.File.ReadAllBytes(filetoupload)
                ftp.ContentLength = buff.Length
                Using reqstrm As IO.Stream = ftp.GetRequestStream()
                    reqstrm.Write(buff, 0, buff.Length)
                    reqstrm.Close()
                End Using
            Catch ex As System.Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try
            MessageBox.Show("Process Complete")
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Downloads the whole remote file into memory, then writes it to downloadpath. File.Create
    ''' replaces any existing file there.
    ''' </summary>
    Public Sub FTPDownloadFile(ByVal downloadpath As String, ByVal ftpuri As String, ByVal ftpusername As String, ByVal ftppassword As String)
        Try
            Dim w As New System.Net.WebClient()
            Dim bin As Byte()
            w.Credentials = New System.Net.NetworkCredential(ftpusername, ftppassword)
            bin = w.DownloadData(ftpuri)
            Dim file As IO.FileStream = IO.File.Create(downloadpath)
            file.Write(bin, 0, bin.Length)
            file.Close()
        Catch ex As System.Exception
        End Try
    End Sub
    Public Sub OpenWinDat()
        Try
            Dim ExternalProggram As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
            ' The relative path is resolved against the process's current directory, not the
            ' executable's folder.
            ExternalProggram.FileName = "Database\Gensets\Windat.exe"
            ExternalProggram.Arguments = ""
            System.Diagnostics.Process.Start(ExternalProggram)
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    Public Sub SaveUsername()
        Try
            ' Registry.SetValue creates the key if it does not exist yet, so this works on first
            ' run.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "Username", UserName)
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    Public Sub SaveFtpVersion()
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "VersionNumber", VersionNumber)
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the saved Opens counter, defaulting to 0 when the key or value is absent.
    ''' </summary>
    Public Sub LoadOpens()
        Try
            Try
                Dim regKey As Microsoft.Win32.RegistryKey
                Dim RegistrySetting As Object
                ' If the subkey is missing, OpenSubKey returns Nothing, and the GetValue call
                ' throws. The inner Catch turns that into Found = "No".
                regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Belmenex\Cyvibex-Pro 14.1\Gensets\", True)
                RegistrySetting = regKey.GetValue("Opens")
                regKey.Close()
                If RegistrySetting Is Nothing Then
                    Found = "No"
                Else
                    Found = "Yes"
                End If
            Catch
                Found = "No"
            End Try
            If Found = "No" Then
                Opens = 0
            Else
                ' This is reached only after the value was seen to exist, so the "" default is not
                ' expected. Found is a shared global that this method overwrites.
                Opens = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "Opens", "")
            End If
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    Public Sub SaveOpens()
        Try
            ' Writes back whatever Opens holds. After a first-run LoadOpens, this creates the
            ' value as 0 or its updated count.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "Opens", Opens)
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as LoadOpens, applied to the TabClicks value.
    ''' </summary>
    Public Sub LoadTabClicks()
        Try
            Try
                Dim regKey As Microsoft.Win32.RegistryKey
                Dim RegistrySetting As Object
                regKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Belmenex\Cyvibex-Pro 14.1\Gensets\", True)
                RegistrySetting = regKey.GetValue("TabClicks")
                regKey.Close()
                If RegistrySetting Is Nothing Then
                    Found = "No"
                Else
                    Found = "Yes"
                End If
            Catch
                Found = "No"
            End Try
            If Found = "No" Then
                TabClicks = 0
            Else
                ' This is reached only when the TabClicks value was found in the earlier check.
                TabClicks = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "TabClicks", "")
            End If
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    Public Sub SaveTabClicks()
        Try
            ' Pairs with LoadTabClicks and uses the same key path, so the counter survives
            ' restarts.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Gensets", "TabClicks", TabClicks)
        Catch
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
End Module
