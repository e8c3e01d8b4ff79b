' Copies database files out of the application's Database folders, runs outside converter programs
' on the active tab, and parses DXF line entities into the lineMem table. The routines share
' module-level state with the rest of Module1: ActiveTab, Config, TabbCount, DataFolder1 and A
' decide what is processed, and SourceFolder/DestinationFolder carry paths between steps.
' ExportForAPPS and ExportForSAAS both go through DxfToB4A, and ExportForSAAS then runs LoadLines,
' Generate_SvgLines and Save_SvgLines once per configuration. Failures usually set ActiveSub and
' go to ErrorCatch; CopyB4AtoB4i instead skips failing statements and keeps going.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Module Module1


    ''' <summary>
    ''' Exports the current database CSV and then the active tab's DXF data for the mobile build.
    ''' </summary>
    Public Sub ExportForAPPS()


        Try


            SourceFolder = AppPath & "\Database\" & DataFolder1 & "\" & DataBaseName1 & ".csv"
            DestinationFolder = "C:\Active\raltavan\Software_Development\B4A\25 - csvs\" & DataFolder1 & "\" & DataBaseName1 & ".csv"
            ' The third argument True lets the copy replace a CSV already at the destination, so
            ' repeated exports do not fail.
            System.IO.File.Copy(SourceFolder, DestinationFolder, True)

            ' The DXF lives in a subfolder named by the first four characters of ActiveTab, for
            ' example "Flap" for a tab "Flap1". SourceFolder is set before DxfToB4A runs.
            SourceFolder = AppPath & "\Database\" & Mid(ActiveTab, 1, 4) & "\" & ActiveTab & ".dxf"
            DxfToB4A()


        Catch
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try




    End Sub

    Public Sub ExportForSAAS()
        Try


            Dim i As Integer


            ' Runs the whole export once for each of the four configurations, "1" to "4". The Try
            ' encloses the loop, so an error in one pass also skips every later configuration.
            For i = 1 To 4

                If i = 1 Then Config = "1"
                If i = 2 Then Config = "2"
                If i = 3 Then Config = "3"
                If i = 4 Then Config = "4"

                ' GetSubTab runs after Config is set, so ActiveTab is read only after the
                ' configuration for this pass is in place.
                GetSubTab()

                SourceFolder = AppPath & "\Database\" & Mid(ActiveTab, 1, 4) & "\" & ActiveTab & ".dxf"
                ' Default target path, built from DataFolder1, TabbCount and Config. For example,
                ' TabbCount 2 and Config "3" end in
                ' ...\<DataFolder1>2\<DataFolder1>2_3\<ActiveTab>.svg.
                DestinationFolder = "C:\Active\raltavan\Software_Development\SAAS3\" & DataFolder1 & "\" & DataFolder1 & TabbCount & "\WebApp1_SvgLinesGenerator\Data_Out\" & DataFolder1 & TabbCount & "\" & DataFolder1 & TabbCount & "_" & Config & "\" & ActiveTab & ".svg"
                ' "Vlsc" keeps DataFolder1 in the path but writes under the " - Composite" project
                ' folder instead of the numbered one.
                If Mid(ActiveTab, 1, 4) = "Vlsc" Then
                    DestinationFolder = "C:\Active\raltavan\Software_Development\SAAS3\" & DataFolder1 & "\" & DataFolder1 & " - Composite\WebApp1_SvgLinesGenerator\Data_Out\" & DataFolder1 & TabbCount & "\" & DataFolder1 & TabbCount & "_" & Config & "\" & ActiveTab & ".svg"
                End If

                ' For "Vlsw", "Flaa" and "Flap", the four-letter prefix replaces DataFolder1
                ' throughout the path. For example, tab "Flap1" with TabbCount 2 and Config "3"
                ' gives ...\Flap\Flap - Composite\...\Flap2\Flap2_3\Flap1.svg.
                If Mid(ActiveTab, 1, 4) = "Vlsw" Then
                    DestinationFolder = "C:\Active\raltavan\Software_Development\SAAS3\" & Mid(ActiveTab, 1, 4) & "\" & Mid(ActiveTab, 1, 4) & " - Composite\WebApp1_SvgLinesGenerator\Data_Out\" & Mid(ActiveTab, 1, 4) & TabbCount & "\" & Mid(ActiveTab, 1, 4) & TabbCount & "_" & Config & "\" & ActiveTab & ".svg"
                End If

                If Mid(ActiveTab, 1, 4) = "Flaa" Then
                    DestinationFolder = "C:\Active\raltavan\Software_Development\SAAS3\" & Mid(ActiveTab, 1, 4) & "\" & Mid(ActiveTab, 1, 4) & " - Composite\WebApp1_SvgLinesGenerator\Data_Out\" & Mid(ActiveTab, 1, 4) & TabbCount & "\" & Mid(ActiveTab, 1, 4) & TabbCount & "_" & Config & "\" & ActiveTab & ".svg"
                End If

                If Mid(ActiveTab, 1, 4) = "Flap" Then
                    DestinationFolder = "C:\Active\raltavan\Software_Development\SAAS3\" & Mid(ActiveTab, 1, 4) & "\" & Mid(ActiveTab, 1, 4) & " - Composite\WebApp1_SvgLinesGenerator\Data_Out\" & Mid(ActiveTab, 1, 4) & TabbCount & "\" & Mid(ActiveTab, 1, 4) & TabbCount & "_" & Config & "\" & ActiveTab & ".svg"
                End If

                ' Order matters: the DXF is saved and converted first, then lines are loaded,
                ' turned into SVG and written to DestinationFolder.
                DxfToB4A()
                LoadLines()
                Generate_SvgLines()
                Save_SvgLines()

            Next
        Catch
            ActiveSub = "ExportForSAAS"
            ErrorCatch()


        End Try

    End Sub

    ''' <summary>
    ''' Saves the active tab in DXF form and passes A to an outside DXF converter, then saves it
    ''' again in its other form and runs two more converters on A.
    ''' </summary>
    Public Sub DxfToB4A()
        Try

            GetSubTab()
            SaveDxfActiveTab()
            ' VB Shell starts the program and returns at once without waiting. The converters may
            ' therefore still be running while the following steps execute.
            Shell("C:\Active\raltavan\Software_Development\DxfConverter\DxfConverter.exe" & " " & A, AppWinStyle.NormalFocus)

            ' DropSubTab and SaveActiveTab run between the first converter and the second, so that
            ' converter sees the tab as saved after DropSubTab.
            DropSubTab()
            SaveActiveTab()
            Shell("C:\Active\raltavan\Software_Development\FixedLenStrings\FixedLenStrings.exe" & " " & A, AppWinStyle.NormalFocus)

            Shell("C:\Active\raltavan\Software_Development\DxfToSvgConverter\DxfToSvgConverter.exe" & " " & A, AppWinStyle.NormalFocus)


        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub
    ''' <summary>
    ''' Replaces the DXF and CSV files in each sector folder of the other data tree with copies from
    ''' this application's Database folders.
    ''' </summary>
    Public Sub CopyB4AtoB4i()
        ' Any failing statement is skipped and the loop continues. This covers a Kill that finds
        ' no matching files and a CopyTo onto an existing name.
        On Error Resume Next
        sector(1) = "Blnu"
        sector(2) = "Comp"
        sector(3) = "Fl6b"
        sector(4) = "Flaa"
        sector(5) = "Flan"
        sector(6) = "Flap"
        sector(7) = "Flbs"
        sector(8) = "Flbx"
        sector(9) = "Flco"
        sector(10) = "Fldi"
        sector(11) = "Flhb"
        sector(12) = "Flom"
        sector(13) = "Flre"
        sector(14) = "Ftbw"
        sector(15) = "Ftsc"
        sector(16) = "Ftsw"
        sector(17) = "Fxly"
        sector(18) = "Gflt"
        sector(19) = "Gpas"
        sector(20) = "Grtj"
        sector(21) = "Gspr"
        sector(22) = "Nuts"
        sector(23) = "Orif"
        sector(24) = "Pipe"
        sector(25) = "Piwt"
        sector(26) = "Psiz"
        sector(27) = "Ptem"
        sector(28) = "Pwal"
        sector(29) = "Span"
        sector(30) = "SrrA"
        sector(31) = "SrrB"
        sector(32) = "SrrC"
        sector(33) = "SrrD"
        sector(34) = "SrrE"
        sector(35) = "Vlbw"
        sector(36) = "Vlfl"
        sector(37) = "Vlsc"
        sector(38) = "Vlsw"
        sector(39) = "Wbol"
        sector(40) = "Wbpi"
        ' Forty sector codes are filled, but the loop below only visits the first sectorQty of
        ' them, that is entries 1 to 27 ("Blnu" through "Ptem").
        sectorQty = 27

        Dim i As Integer
        Dim y As String
        Dim z As String
        For i = 1 To SectorQty
            z = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Database\" & sector(i)
            y = "C:\Active\raltavan\Cyvibex-Pro11\Data\" & sector(i)

            ' Old files are deleted first because FileInfo.CopyTo without an overwrite flag fails
            ' when the target name already exists.
            Kill(y & "\*.dxf")
            Kill(y & "\*.csv")

            Dim dir As New IO.DirectoryInfo(z)

            For Each dFile In dir.GetFiles("*.dxf")
                dFile.CopyTo(y & "\" & dFile.Name)
            Next

            Dim dir1 As New IO.DirectoryInfo(z)

            For Each dFile In dir1.GetFiles("*.csv")
                dFile.CopyTo(y & "\" & dFile.Name)
            Next

        Next

        MsgBox("done")

    End Sub

    ''' <summary>
    ''' Produces the distributable executable name for the current AppName by deleting any old copy
    ''' and copying the built executable to that name.
    ''' </summary>
    Public Sub CopyEXE()
        Try

            If AppName = "Cyvibex" Then
                ' The target is deleted first because File.Copy without overwrite fails if the
                ' target file exists. The message appears only when the source executable is
                ' present.
                Kill("C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex 1.0.exe")
                Dim sourcFile As String = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex-Pro 12.1.exe"
                Dim DestinationFile As String = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex 1.0.exe"
                If (System.IO.File.Exists(sourcFile)) Then
                    System.IO.File.Copy(sourcFile, DestinationFile)
                    MessageBox.Show("Initialize for distribution complete and exe Copied")
                End If

            End If

            If AppName = "Cyvibex-Plus" Then
                Kill("C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex-Plus 1.0.exe")
                Dim sourcFile As String = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex-Pro 12.1.exe"
                Dim DestinationFile As String = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Cyvibex-Plus 1.0.exe"
                If (System.IO.File.Exists(sourcFile)) Then
                    System.IO.File.Copy(sourcFile, DestinationFile)
                    MessageBox.Show("Initialize for distribution complete and exe Copied")
                End If
            End If

            ' Cyvibex-Pro needs no renamed copy.
            If AppName = "Cyvibex-Pro" Then
                MessageBox.Show("Initialize for distribution complete.")
            End If

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub
    ''' <summary>
    ''' Reads TextFilePath into the about box and leaves its contents in A, minus the final line
    ''' break. If the file is missing, nothing changes.
    ''' </summary>
    Public Sub LoadTextFile()
        Try
            Dim TextLine As String = ""
            If System.IO.File.Exists(TextFilePath) = True Then
                Using objReader As New System.IO.StreamReader(TextFilePath)
                    Do While objReader.Peek() <> -1
                        ' Every line, including the last, gets vbNewLine appended, so the text
                        ' always ends in a carriage return and line feed.
                        TextLine = TextLine & objReader.ReadLine() & vbNewLine
                    Loop
                End Using

                frmAbout.TextBox5.Text = TextLine
                A = Trim(TextLine)
                ' Trim removes only spaces, so the trailing CR LF survives it, and this step drops
                ' those two characters. For example, a file holding "abc" gives TextLine
                ' "abc"+CRLF and A "abc".
                A = Mid(A, 1, Len(A) - 2)
            End If



        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try


    End Sub


    ''' <summary>
    ''' Scans the DXF text lines in lineVar2(1..sc) and writes one lineMem row per LINE entity:
    ''' columns 1 to 7 hold linetype code, start X, start Y, end X, end Y, colour code, and the
    ''' numeric value of the layer.
    ''' </summary>
    Public Sub Drawlines1()

        Try

            ' Clears all 1000 rows by 10 columns so that rows left over from an earlier drawing
            ' are not read as lines.
            For j = 1 To 1000
                For i = 1 To 10
                    lineMem(j, i) = ""

                Next i
            Next j


            ' lc is the next free row, so after the scan lc - 1 equals the number of lines stored.
            lc = 1
            For c = 1 To sc
                If Trim(lineVar2(c)) = "AcDbEntity" Then
                    ' Offsets assume the usual DXF code/value pairing. Relative to "AcDbEntity" at
                    ' c, the layer is at c+2, the linetype at c+4, the colour number at c+6 and
                    ' the subclass marker at c+8.
                    If Trim(lineVar2(c)) = "AcDbEntity" And Trim(lineVar2(c + 8)) = "AcDbLine" Then
                        ' Unrecognised linetype names and colour numbers leave linetype(1) and
                        ' colr at their previous values, so the entity inherits those from the
                        ' last matched line.
                        If lineVar2(c + 4) = "Continuous" Then
                            linetype(1) = 0
                        End If
                        If lineVar2(c + 4) = "ACAD_ISO04W100" Then
                            linetype(1) = 3
                        End If
                        If lineVar2(c + 4) = "DASHED" Then
                            linetype(1) = 2

                        End If
                        If Trim(lineVar2(c + 6)) = "131" Then
                            colr = 3
                        End If
                        If Trim(lineVar2(c + 6)) = "30" Then
                            colr = 30
                        End If
                        If Trim(lineVar2(c + 6)) = "10" Then
                            colr = 12
                        End If
                        If Trim(lineVar2(c + 6)) = "1" Then
                            colr = 4
                        End If
                        If Trim(lineVar2(c + 6)) = "2" Then
                            colr = 6
                        End If
                        If Trim(lineVar2(c + 6)) = "3" Then
                            colr = 0
                        End If
                        If Trim(lineVar2(c + 6)) = "4" Then
                            colr = 7
                        End If
                        If Trim(lineVar2(c + 6)) = "5" Then
                            colr = 1
                        End If
                        If Trim(lineVar2(c + 6)) = "6" Then
                            colr = 99
                        End If
                        If Trim(lineVar2(c + 6)) = "7" Then colr = 9

                        lineMem(lc, 1) = CStr(linetype(1))
                        ' c+10 and c+12 are start X and Y, and c+16 and c+18 are end X and Y,
                        ' which skips the start Z at c+14. Each value is rounded to three
                        ' decimals, for example "12.34567" becomes 12346 / 1000 = 12.346.
                        lineMem(lc, 2) = CStr(Math.Round(Val(lineVar2(c + 10)) * 1000) / 1000)
                        lineMem(lc, 3) = CStr(Math.Round(Val(lineVar2(c + 12)) * 1000) / 1000)
                        lineMem(lc, 4) = CStr(Math.Round(Val(lineVar2(c + 16)) * 1000) / 1000)
                        lineMem(lc, 5) = CStr(Math.Round(Val(lineVar2(c + 18)) * 1000) / 1000)
                        lineMem(lc, 6) = CStr(colr)
                        ' Val reads only a leading number from the layer name, so a name without a
                        ' leading digit gives 0.
                        lineMem(lc, 7) = Val(lineVar2(c + 2))


                        lc = lc + 1
                    End If
                End If
            Next


        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try

    End Sub
End Module
