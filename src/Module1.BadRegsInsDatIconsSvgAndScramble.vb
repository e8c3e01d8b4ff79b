Imports System.IO

Partial Module Module1
    ''' <summary>
    ''' Fills slots 1 to 24 of BadReg and sets BadRegQty to 24, so a caller scanning the list should
    ''' run from 1 to BadRegQty. Slot 0 is not written here. Any error, such as BadReg having fewer
    ''' than 25 slots, is swallowed.
    ''' </summary>
    Public Sub DesigBadRegs()

        Try
            BadReg(1) = "9478-0262-1083-7521"
            BadReg(2) = "4817-2286-0368-5122"
            BadReg(3) = "2387-7026-2638-8312"
            BadReg(4) = "2736-7608-2863-8239"
            BadReg(5) = "6333-8000-3666-9333"
            BadReg(6) = "7946-6028-8103-2759"
            BadReg(7) = "7837-6206-8368-2132"
            BadReg(8) = "7585-6525-8535-2414"
            BadReg(9) = "1172-8867-6682-2228"
            BadReg(10) = "7563-6580-8536-2493"
            BadReg(11) = "3717-0686-6868-3222"
            BadReg(12) = "6524-8572-3520-9480"
            BadReg(13) = "2177-7866-2688-8222"
            BadReg(14) = "4363-2080-0636-5393"
            BadReg(15) = "4944-2022-0100-5755"
            BadReg(16) = "2539-7500-2561-8437"
            BadReg(17) = "9655-0855-1355-7944"
            BadReg(18) = "3257-0756-6258-3842"
            BadReg(19) = "2581-7528-2536-8412"
            BadReg(20) = "9867-0286-1338-7192"
            BadReg(21) = "6271-8768-3286-9822"
            BadReg(22) = "4743-2620-0806-5253"
            BadReg(23) = "2568-7582-2533-8491"
            BadReg(24) = "3299-0700-6211-3877"
            ' The count is set only after all 24 entries are stored, so a failure partway leaves
            ' BadRegQty as it was.
            BadRegQty = 24

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Creates the LocalGate folder under the user's AppData if it is missing. LocalGate reports
    ''' the outcome: "OK" when the folder exists or was created, and "Err1" when either step throws.
    ''' </summary>
    Public Sub CreateAppdataFolder()
        Try
            If Not Directory.Exists("C:\Users\" & UserName & "\AppData\LocalGate") Then
                Directory.CreateDirectory(("C:\Users\" & UserName & "\AppData\LocalGate").Replace("\", Path.DirectorySeparatorChar))
            End If
            LocalGate = "OK"
        Catch
            LocalGate = "Err1"
        End Try
    End Sub
    ''' <summary>
    ''' Writes InsDat1 to RegValue.set only the first time. Once the file exists the sub exits at
    ''' once, so the stored value and InsDat2 stay as they were. Errors are swallowed.
    ''' </summary>
    Public Sub SaveInsDat2()
        Try
            If System.IO.File.Exists(("C:\Users\" & UserName & "\AppData\LocalGate\RegValue.set").Replace("\", Path.DirectorySeparatorChar)) Then Exit Sub
            ' InsDat2 takes InsDat1 before writing, so after a first run it holds the value just
            ' saved.
            InsDat2 = InsDat1
            Dim fs As IO.StreamWriter
            fs = My.Computer.FileSystem.OpenTextFileWriter(("C:\Users\" & UserName & "\AppData\LocalGate\RegValue.set"), True)
            fs.WriteLine(InsDat2)
            fs.Close()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Copies InsDat1 into InsDat3 only when InsDat3 is empty, so a non-empty InsDat3 is kept.
    ''' </summary>
    Public Sub SaveInsDat3()
        Try
            If InsDat3 = "" Then
                ' AnyString gets ComputerID with every hyphen removed. For example, "12-34" gives
                ' "1234".
                AnyString = Replace(ComputerID, "-", "")
                InsDat3 = InsDat1
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Reads RegValue.set line by line and keeps only the last line in InsDat2. If the file is
    ''' missing or unreadable, InsDat2 falls back to "2000-01-01".
    ''' </summary>
    Public Sub LoadInsDat2()
        Try
            c = 1
            Using fs As New StreamReader("C:\Users\" & UserName & "\AppData\LocalGate\RegValue.set")

                Do While fs.Peek > -1

                    FileLine = fs.ReadLine
                    InsDat2 = FileLine
                    ' c ends one above the number of lines read. For example, two lines leave c at
                    ' 3.
                    c = c + 1
                Loop

            End Using
        Catch
            InsDat2 = "2000-01-01"
        End Try

        ' Date.Parse sits outside the Try, so a last line that is not a date throws to the caller.
        ' With an empty file the loop never runs and InsDat2 keeps its previous value.
        AppDataParsedDATE = Date.Parse(InsDat2)
    End Sub

    ''' <summary>
    ''' Takes InsDat3 from the splash text box with every "?" and space removed, so "AB ?12" gives
    ''' "AB12". The result is then shown in frmSplash.Label1.
    ''' </summary>
    Public Sub LoadInsDat3()
        AnyString = Replace(ComputerID, "-", "")
        InsDat3 = frmSplash.RichTextBox1.Text
        InsDat3 = Replace(InsDat3, "?", "")
        InsDat3 = Replace(InsDat3, " ", "")
        frmSplash.Label1.Text = InsDat3
    End Sub
    ''' <summary>
    ''' Loads one PNG per tab into BMP(1) to BMP(TitleArrayQty), then gives each image to the
    ''' matching Combo1_Tab control. There is no Try, so a missing image throws to the caller.
    ''' </summary>
    Public Sub LoadIcons()
        Dim i As Integer
        Dim k As Object

        For i = 1 To TitleArrayQty

            ' The path is relative and built from the first four characters of ActiveTab and
            ' TabArray(i). For example, ActiveTab "Flan3" with TabArray(i) "Flan1" reads
            ' DataBase\Flan\Flan1.png.
            BMP(i) = Image.FromFile("DataBase\" & Mid(ActiveTab, 1, 4) & "\" & TabArray(i) & ".png")

        Next i


        ' There are 25 tab controls, so when TitleArrayQty exceeds 25 the extra images are loaded
        ' but shown nowhere.
        For k = 1 To TitleArrayQty
            If k = 1 Then frmCyvibex.Combo1_Tab1.Image = BMP(1)
            If k = 2 Then frmCyvibex.Combo1_Tab2.Image = BMP(2)
            If k = 3 Then frmCyvibex.Combo1_Tab3.Image = BMP(3)
            If k = 4 Then frmCyvibex.Combo1_Tab4.Image = BMP(4)
            If k = 5 Then frmCyvibex.Combo1_Tab5.Image = BMP(5)
            If k = 6 Then frmCyvibex.Combo1_Tab6.Image = BMP(6)
            If k = 7 Then frmCyvibex.Combo1_Tab7.Image = BMP(7)
            If k = 8 Then frmCyvibex.Combo1_Tab8.Image = BMP(8)
            If k = 9 Then frmCyvibex.Combo1_Tab9.Image = BMP(9)
            If k = 10 Then frmCyvibex.Combo1_Tab10.Image = BMP(10)
            If k = 11 Then frmCyvibex.Combo1_Tab11.Image = BMP(11)
            If k = 12 Then frmCyvibex.Combo1_Tab12.Image = BMP(12)
            If k = 13 Then frmCyvibex.Combo1_Tab13.Image = BMP(13)
            If k = 14 Then frmCyvibex.Combo1_Tab14.Image = BMP(14)
            If k = 15 Then frmCyvibex.Combo1_Tab15.Image = BMP(15)
            If k = 16 Then frmCyvibex.Combo1_Tab16.Image = BMP(16)
            If k = 17 Then frmCyvibex.Combo1_Tab17.Image = BMP(17)
            If k = 18 Then frmCyvibex.Combo1_Tab18.Image = BMP(18)
            If k = 19 Then frmCyvibex.Combo1_Tab19.Image = BMP(19)
            If k = 20 Then frmCyvibex.Combo1_Tab20.Image = BMP(20)
            If k = 21 Then frmCyvibex.Combo1_Tab21.Image = BMP(21)
            If k = 22 Then frmCyvibex.Combo1_Tab22.Image = BMP(22)
            If k = 23 Then frmCyvibex.Combo1_Tab23.Image = BMP(23)
            If k = 24 Then frmCyvibex.Combo1_Tab24.Image = BMP(24)
            If k = 25 Then frmCyvibex.Combo1_Tab25.Image = BMP(25)
        Next k
    End Sub
    ''' <summary>
    ''' Reads the .dxf file as comma-separated rows. Each row with at least six fields fills Data(c,
    ''' 1) to Data(c, 6) from fields 0 to 5. Shorter rows are skipped without advancing c, so the
    ''' kept rows stay packed from 1.
    ''' </summary>
    Public Sub LoadLines()
        Dim l As Integer
        c = 1
        Using sr As New StreamReader("C:\Active\zpl\Software_Development\B4A\25 - csvs\" & Mid(ActiveTab, 1, 4) & "\" & ActiveTab & ".dxf")

            Do While sr.Peek() > -1
                FileLine = sr.ReadLine()
                LineFields = FileLine.Split(",")
                If LineFields.Length < 6 Then Continue Do
                For l = 0 To 5
                    Data(c, l + 1) = LineFields(l)
                    AnyInt = LineFields(l)
                Next l

                c = c + 1
            Loop

        End Using
        ' c starts at 1 and grows after each kept row. For example, three kept rows leave c at 4
        ' and LineQty at 3.
        LineQty = c - 1
    End Sub

    ''' <summary>
    ''' Turns each loaded row into one SVG element in SvgLine(i), chosen by the type code in Data(i,
    ''' 5). Rows become lines from (x1, y1) to (x2, y2), and codes 1, 6 and 99 become text labels
    ''' placed at (x1, y1).
    ''' </summary>
    Public Sub Generate_SvgLines()
        Inchsign = ControlChars.Quote

        For i = 1 To LineQty

            AnyInt = Data(i, 5)
            If Not (Data(i, 5) = 1 Or Data(i, 5) = 6 Or Data(i, 5) = 9 Or Data(i, 5) = 7) Then SvgLine(i) = "<line x1=" & Inchsign & Data(i, 1) & Inchsign & " y1=" & Inchsign & Data(i, 2) & Inchsign & " x2=" & Inchsign & Data(i, 3) & Inchsign & " y2=" & Inchsign & Data(i, 4) & Inchsign & " style= " & Inchsign & " stroke: rgb(0, 0,0 );stroke-width: .9;" & Inchsign & "></line>"
            If Data(i, 5) = 9 Then SvgLine(i) = "<line x1=" & Inchsign & Data(i, 1) & Inchsign & " y1=" & Inchsign & Data(i, 2) & Inchsign & " x2=" & Inchsign & Data(i, 3) & Inchsign & " y2=" & Inchsign & Data(i, 4) & Inchsign & " style= " & Inchsign & " stroke: rgb(0, 0,0 );stroke-width: 2.5;" & Inchsign & "></line>"
            If Data(i, 5) = 7 Then SvgLine(i) = "<line x1=" & Inchsign & Data(i, 1) & Inchsign & " y1=" & Inchsign & Data(i, 2) & Inchsign & " x2=" & Inchsign & Data(i, 3) & Inchsign & " y2=" & Inchsign & Data(i, 4) & Inchsign & " style= " & Inchsign & " stroke: rgb(0, 0,0 );stroke-width: .5;" & Inchsign & "></line>"

            ' For code 1, only Config values 1 to 4 produce text. Configs 3 and 4 add &#34; after
            ' the label, which is the entity for a double quote. Any other Config leaves
            ' SvgLine(i) holding its previous content.
            If Data(i, 5) = 1 Then

                If Config = 1 Or Config = 2 Then
                    ' The label is x2 minus x1 as text. For example, x1 10 and x2 35 give [[25]].
                    ' Trim removes the leading space that Str puts before positive numbers.
                    AnyString = Trim(Str(Val(Data(i, 3)) - Val(Data(i, 1))))
                    SvgLine(i) = "<text x=" & Inchsign & Data(i, 1) & Inchsign & " y=" & Inchsign & Data(i, 2) & Inchsign & " alignment-baseline=" & Inchsign & "middle" & Inchsign & " text-anchor=" & Inchsign & "middle" & Inchsign & "><tspan font-weight=" & Inchsign & "bold" & Inchsign & " fill=" & Inchsign & "rgb(0,0,0)" & Inchsign & " Class= " & Inchsign & "heavy" & Inchsign & "> [[" & AnyString & "]]</tspan></text>"
                End If
                If Config = 3 Or Config = 4 Then
                    AnyString = Trim(Str(Val(Data(i, 3)) - Val(Data(i, 1))))
                    SvgLine(i) = "<text x=" & Inchsign & Data(i, 1) & Inchsign & " y=" & Inchsign & Data(i, 2) & Inchsign & " alignment-baseline=" & Inchsign & "middle" & Inchsign & " text-anchor=" & Inchsign & "middle" & Inchsign & "><tspan font-weight=" & Inchsign & "bold" & Inchsign & " fill=" & Inchsign & "rgb(0,0,0)" & Inchsign & " Class= " & Inchsign & "heavy" & Inchsign & "> [[" & AnyString & "]]&#34;</tspan></text>"
                End If
            End If

            If Data(i, 5) = 6 Then
                AnyString = Trim(Str(Val(Data(i, 3)) - Val(Data(i, 1))))
                ' In the Flan data folder the label is anchored at its start rather than its
                ' middle.
                If DataFolder1 = "Flan" Then
                    SvgLine(i) = "<text x=" & Inchsign & Data(i, 1) & Inchsign & " y=" & Inchsign & Data(i, 2) & Inchsign & " alignment-baseline=" & Inchsign & "middle" & Inchsign & " text-anchor=" & Inchsign & "start" & Inchsign & "><tspan font-weight=" & Inchsign & "bold" & Inchsign & " fill=" & Inchsign & "rgb(0,0,0)" & Inchsign & " Class= " & Inchsign & "heavy" & Inchsign & "> [[" & AnyString & "]]</tspan></text>"
                Else
                    SvgLine(i) = "<text x=" & Inchsign & Data(i, 1) & Inchsign & " y=" & Inchsign & Data(i, 2) & Inchsign & " alignment-baseline=" & Inchsign & "middle" & Inchsign & " text-anchor=" & Inchsign & "middle" & Inchsign & "><tspan font-weight=" & Inchsign & "bold" & Inchsign & " fill=" & Inchsign & "rgb(0,0,0)" & Inchsign & " Class= " & Inchsign & "heavy" & Inchsign & "> [[" & AnyString & "]]</tspan></text>"
                End If
            End If

            If Data(i, 5) = 99 Then
                AnyString = Trim(Str(Val(Data(i, 3)) - Val(Data(i, 1))))

                ' Code 99 labels carry a DB2_ prefix, so the same width of 25 gives [[DB2_25]].
                SvgLine(i) = "<text x=" & Inchsign & Data(i, 1) & Inchsign & " y=" & Inchsign & Data(i, 2) & Inchsign & " alignment-baseline=" & Inchsign & "middle" & Inchsign & " text-anchor=" & Inchsign & "middle" & Inchsign & "><tspan font-weight=" & Inchsign & "bold" & Inchsign & " fill=" & Inchsign & "rgb(0,0,0)" & Inchsign & " Class= " & Inchsign & "heavy" & Inchsign & "> [[DB2_" & AnyString & "]]</tspan></text>"
            End If

        Next i

    End Sub
    ''' <summary>
    ''' Overwrites the file named by DestinationFolder, because append is False, with SvgLine(1) to
    ''' SvgLine(LineQty), one per line. Generate_SvgLines must therefore run first. I/O errors reach
    ''' the caller.
    ''' </summary>
    Public Sub Save_SvgLines()

        Dim i As Integer
        Dim fs As IO.StreamWriter
        Dim Trg As String = DestinationFolder
        fs = My.Computer.FileSystem.OpenTextFileWriter(Trg, False)

        For i = 1 To LineQty
            fs.WriteLine(SvgLine(i))
        Next i
        fs.Close()
    End Sub

    ''' <summary>
    ''' Maps each hyphen to W and each digit to a fixed letter, so "12-3" becomes "PQWF". None of
    ''' the target letters is a digit, so later replacements never touch earlier output.
    ''' </summary>
    Public Sub Scramble()
        ScrambledString = Replace(ScrambledString, "-", "W")
        ScrambledString = Replace(ScrambledString, "0", "A")
        ScrambledString = Replace(ScrambledString, "1", "P")
        ScrambledString = Replace(ScrambledString, "2", "Q")
        ScrambledString = Replace(ScrambledString, "3", "F")
        ScrambledString = Replace(ScrambledString, "4", "S")
        ScrambledString = Replace(ScrambledString, "5", "X")
        ScrambledString = Replace(ScrambledString, "6", "N")
        ScrambledString = Replace(ScrambledString, "7", "U")
        ScrambledString = Replace(ScrambledString, "8", "C")
        ScrambledString = Replace(ScrambledString, "9", "E")

    End Sub
    ''' <summary>
    ''' Reverses Scramble letter by letter, so "PQWF" returns to "12-3". Any of the letters W, A, P,
    ''' Q, F, S, X, N, U, C or E that were present before scrambling are converted as well. A round
    ''' trip is therefore exact only for input made of digits and hyphens.
    ''' </summary>
    Public Sub UnScramble()
        ScrambledString = Replace(ScrambledString, "W", "-")
        ScrambledString = Replace(ScrambledString, "A", "0")
        ScrambledString = Replace(ScrambledString, "P", "1")
        ScrambledString = Replace(ScrambledString, "Q", "2")
        ScrambledString = Replace(ScrambledString, "F", "3")
        ScrambledString = Replace(ScrambledString, "S", "4")
        ScrambledString = Replace(ScrambledString, "X", "5")
        ScrambledString = Replace(ScrambledString, "N", "6")
        ScrambledString = Replace(ScrambledString, "U", "7")
        ScrambledString = Replace(ScrambledString, "C", "8")
        ScrambledString = Replace(ScrambledString, "E", "9")

    End Sub
End Module
