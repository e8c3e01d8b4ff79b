' Fills the header labels on frmCyvibex for slip-on, lap-joint and welding-neck flange views,
' reading the active row ActiveDba(1, MainSize, ...) and writing derived hole and bolt-hole text
' back into columns 48 and 49. The module also holds a checker step that advances MainSize,
' several check routines with empty bodies, and GotoForm, which sorts navigation, reads the DXF
' for ActiveTab into lineVar2 and then draws it. CopyToB4A copies .dxf and .csv files between two
' fixed folder trees. The shared state (MainSize, Face, FaceIndex, WeightFactor, ActiveTab) must
' be set before these run. Every routine except CopyToB4A records ActiveTab in ActiveSub and calls
' ErrorCatch on failure.
Imports System.IO
Partial Module Module1

    Public Sub Flan5_Headers()                             'Swift slip on flanges
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            ' Columns 48 and 49 are rebuilt from columns 20 and 25 on each call, so repeated calls
            ' never compound the suffixes. For example "8" gives "8 Holes" and "0.75" gives 0.75"
            ' Dia, with Chr(34) as the inch mark.
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"

            ' Val turns non-numeric text into 0. For example, column 28 "10" with WeightFactor 2
            ' gives 20, which is stored as text in TempString.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 28)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            ' The bolt weight column is picked by face, so FaceIndex 0 reads column 39 and
            ' FaceIndex 1 reads column 40.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            ' The labels stack upward from the status strip, 8 pixels apart: Label6, then Label5,
            ' then Label4. Each Top uses the one set before it, so these assignments must stay in
            ' this order.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' The bolt length comes from column 22 + FaceIndex, matching the face-dependent weight
            ' column.
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, 22 + FaceIndex) & Inchsign & " Long"

            ' Label5 and Label4 hold text only for RTJ faces. For other faces they are cleared, so
            ' text from a previous view does not linger, but they are still repositioned.
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""

            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign


            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""

            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The label is half the strip's width, and its Left puts its right edge 8 pixels
            ' inside the strip's right edge.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2               'Force label to right half of screen
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()

        End Try

    End Sub


    Public Sub Flan6_Headers()                             'A Lap Joint flanges

        Try
            'Note
            'Face index is always 0 or RF for flange thick data
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & "  Sch-" & Sch

            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 28)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            ' The value from table 2, column 4 is doubled and later added to the bolt length.
            AnyInt = Val(ActiveDba(2, MainSize, 4)) * 2  'Double the stub end radiused corner
            ' The bolt length text in column 23 can hold fractions. Replacing them makes it
            ' numeric, so "3+1/2" becomes "3.5". The fixed column 23 follows the note that face
            ' data here is always RF.
            TempString = ActiveDba(1, MainSize, 23)
            position = InStr(TempString, "+1/4")
            If position <> 0 Then
                TempString = Replace(TempString, "+1/4", ".25")
            End If
            position = InStr(TempString, "+1/2")
            If position <> 0 Then TempString = Replace(TempString, "+1/2", ".5")
            position = InStr(TempString, "+3/4")
            If position <> 0 Then TempString = Replace(TempString, "+3/4", ".75")

            ' Text plus number is added as numbers. With "3.5" and a table 2 value of 1 (AnyInt
            ' 2), the result is 5.5. Text that still isn't numeric throws and goes to ErrorCatch.
            TempString = Math.Round(TempString + AnyInt, 2)       'Add in the radiused corner of stub end 2/2010
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & TempString & Inchsign & " Long"
            ' Lap-joint views never show the RTJ lines, so both labels are always cleared and not
            ' repositioned.
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""


            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2               'Force label to right half of screen
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()

        End Try

    End Sub

    Public Sub Flan7_Headers()                             'A Welding Neck Flange
        'Get the Hub OD; ID and Thickness
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            'Note
            'Face index is always 0 or RF for flange thick data
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"
            'Get the Hub OD
            Hub_OD = Val(ActiveDba(3, MainSize, 5))                 'Hub OD
            'Get the Hub Bore
            Hub_ID = Val(ActiveDba(4, MainSize, 6))                 'Hub Bore
            Flg_Thk = Val(ActiveDba(3, MainSize, 4))                'Flange Thickness

            'Get the length of the hub cylinder
            If MainSize > 14 Then Hub_Len = 305 - Flg_Thk Else Hub_Len = 229 - Flg_Thk '12 inch long pipe for DN350 and up, 9 inch for DN300 and down

            'Add in The Hub Cylinder
            Flange_wt = Flange_wt + (((((3.14 * (Hub_OD ^ 2)) / 4) * Hub_Len) - (((3.14 * (Hub_ID ^ 2)) / 4) * Hub_Len)) / 1000000000) * (7850)

            'Get the Flange Weight
            TempString = Math.Round(Flange_wt * WeightFactor, 2)
            frmCyvibex.Label2.Text = ""

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign
            ' Column 9 gets the overall length: the text "229" or "305" for Metric, or the numbers
            ' 9 or 12 for Imperial. Any other Units value leaves it untouched.
            If Units = "Metric" Then
                If MainSize < 15 Then ActiveDba(1, MainSize, 9) = "229"
                If MainSize > 14 Then ActiveDba(1, MainSize, 9) = "305"
            End If
            If Units = "Imperial" Then
                If MainSize < 15 Then ActiveDba(1, MainSize, 9) = 9
                If MainSize > 14 Then ActiveDba(1, MainSize, 9) = 12
            End If


            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, 22 + FaceIndex) & Inchsign & " Long"
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2               'Force label to right half of screen
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()

        End Try

    End Sub

    Public Sub CheckFlan1()


        Try
            ' Settings are saved and the click count is incremented before the size index moves
            ' on.
            Call SaveSettings()

            Call Clicker()                           'Used for incrementing "Click=Click+1"
            ' The timer is disabled once the last row, LineQtyDbase1, is reached, but MainSize is
            ' still incremented, so it ends one past LineQtyDbase1.
            If MainSize = LineQtyDbase1 Then frmChecker.TimerSize.Enabled = False
            MainSize = MainSize + 1

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try

    End Sub

    Public Sub CheckAPIFlanges()
        Try

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub CheckDinFlanges()
        Try

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub CheckBSFlanges()
        Try

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub CheckRTJGaskets()
        Try

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub CheckBWFittings()
        Try

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub CheckThreadedFittings()


        Try


        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub GotoForm()
        Try
            ' LoadDrawing refills lineVar2 from the DXF for ActiveTab before the two drawing calls
            ' run.
            Call SortNavigationButtons()
            Call LoadDrawing()
            Call Drawlines1()
            Call DoDrawing()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try

    End Sub
    Public Sub LoadDrawing()                             'Converts DXF File into Lines for Autocad view

        Try
            Call GetSubTab()
            ' WhiteBlock runs only when the tab differs from the last loaded DXF, and CurrentDxf
            ' then remembers the new one.
            If ActiveTab <> CurrentDxf Then Call WhiteBlock()
            CurrentDxf = ActiveTab                              'Tracks which DXF file is being used
            ' xx is the 1-based line counter, c is the line number of the latest AcDbEntity
            ' marker, and sc is the next free slot in lineVar2.
            xx = 1
            c = 0

            sc = 1
            ' Slots 1 to 20000 are blanked so lines from a previously loaded, longer file do not
            ' remain.
            For LineIndex As Integer = 1 To 20000
                lineVar2(LineIndex) = ""
            Next
            ' The folder is the first four characters of ActiveTab, so "Flan0101" opens
            ' DataBase\Flan\Flan0101.dxf relative to the current directory.
            Using sr As StreamReader = New StreamReader("DataBase\" & Mid(ActiveTab, 1, 4) & "\" & ActiveTab & ".dxf")  'Open the database file

                While sr.Peek() > -1          'Read until the end of the file

                    A = sr.ReadLine()
                    If A = "AcDbEntity" Then c = xx                      'Capture every line after "points" up to the last point and store at LineX
                    If xx > 26 And xx > (c - 1) And (xx - c) < 25 Then
                        lineVar2(sc) = A
                        sc = sc + 1
                    End If
                    xx = xx + 1
                End While
            End Using

            ' DropSubTab closes the pairing opened by GetSubTab at the start.
            Call DropSubTab()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    Public Sub CopyToV11()
        Try
            MsgBox("NOT done")       'all notes
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub


    Public Sub CopyToB4A()
        ' With Resume Next, any failing step is skipped and the loop carries on, for example a
        ' Kill that matches no files. "done" is shown regardless.
        On Error Resume Next

        ReDim Sector(40)


        Sector(1) = "Blnu"
        Sector(2) = "Comp"
        Sector(3) = "Fl6b"
        Sector(4) = "Flaa"
        Sector(5) = "Flan"
        Sector(6) = "Flap"
        Sector(7) = "Flbs"
        Sector(8) = "Flbx"
        Sector(9) = "Flco"
        Sector(10) = "Fldi"
        Sector(11) = "Flhb"
        Sector(12) = "Flom"
        Sector(13) = "Flre"
        Sector(14) = "Ftbw"
        Sector(15) = "Ftsc"
        Sector(16) = "Ftsw"
        Sector(17) = "Fxly"
        Sector(18) = "Gflt"
        Sector(19) = "Gpas"
        Sector(20) = "Grtj"
        Sector(21) = "Gspr"
        Sector(22) = "Nuts"
        Sector(23) = "Orif"
        Sector(24) = "Pipe"
        Sector(25) = "Piwt"
        Sector(26) = "Psiz"
        Sector(27) = "Ptem"
        Sector(28) = "Pwal"
        Sector(29) = "Span"
        Sector(30) = "SrrA"
        Sector(31) = "SrrB"
        Sector(32) = "SrrC"
        Sector(33) = "SrrD"
        Sector(34) = "SrrE"
        Sector(35) = "Vlbw"
        Sector(36) = "Vlfl"
        Sector(37) = "Vlsc"
        Sector(38) = "Vlsw"
        Sector(39) = "Wbol"
        Sector(40) = "Wbpi"


        ' Only Sector(1) to Sector(27), Blnu through Ptem, are processed, so entries 28 to 40 are
        ' never copied.
        SectorQty = 27

        For Z As Integer = 1 To SectorQty
            Dim SourcePath As String = "C:\Active\raltavan\Apps\Windows Desktop\Cyvibex-Pro 14.1.07\bin\Release\Database\" & Sector(Z)
            Dim TargetPath As String = "C:\Active\raltavan\Cyvibex-Pro11\Data\" & Sector(Z)

            'Delete all files in Target

            Kill(TargetPath & "\*.dxf")
            Kill(TargetPath & "\*.csv")

            Dim SourceDir As New System.IO.DirectoryInfo(SourcePath)
            Dim FileToCopy As System.IO.FileInfo

            For Each FileToCopy In SourceDir.GetFiles("*.dxf")
                FileToCopy.CopyTo(TargetPath & "\" & FileToCopy.Name)
            Next

            Dim SourceDir2 As New System.IO.DirectoryInfo(SourcePath)
            Dim FileToCopy2 As System.IO.FileInfo

            ' A second pass over the same source folder copies the .csv files into the same
            ' target.
            For Each FileToCopy2 In SourceDir2.GetFiles("*.csv")
                FileToCopy2.CopyTo(TargetPath & "\" & FileToCopy2.Name)
            Next
        Next
        MsgBox("done")
    End Sub
End Module
