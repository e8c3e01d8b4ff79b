' Loads a six-column comma-separated search file into the shared SearchRef table and searches it,
' mirrors the letters and digits of the shared string A in place, and fills a fixed BadReg list.
' LoadSearchFile must run before Find, because Find reads only the first SearchFileQty rows of
' SearchRef. Find matches SearchString against columns 2–5 of each row, shows column 2 in
' frmSearch.ListBox1 and records column 1 in SearchTab. Errors in most routines set ActiveSub from
' ActiveTab and then call ErrorCatch.
Partial Module Module1
    ''' <summary>
    ''' Each letter or digit in A is swapped for its mirror in its own range, and anything else is
    ''' left as it is. For example, "Ab3" becomes "Zy6". Running the routine twice gives back the
    ''' original text. The caller sets A first and reads the result from A afterwards.
    ''' </summary>
    Public Sub UnScrambleUserName()
        Try
            Dim pos As Integer
            ' Mid positions start at 1. When A is empty the loop body never runs. The Mid
            ' statement replaces one character, so A keeps its length.
            For pos = 1 To Len(A)
                ' The ElseIf chain lets exactly one branch run for each position. With separate If
                ' blocks, "A" would turn into "Z" and then be turned back into "A" by the "Z" test
                ' further down.
                If Mid(A, pos, 1) = "A" Then
                    Mid(A, pos, 1) = "Z"
                ElseIf Mid(A, pos, 1) = "B" Then
                    Mid(A, pos, 1) = "Y"
                ElseIf Mid(A, pos, 1) = "C" Then
                    Mid(A, pos, 1) = "X"
                ElseIf Mid(A, pos, 1) = "D" Then
                    Mid(A, pos, 1) = "W"
                ElseIf Mid(A, pos, 1) = "E" Then
                    Mid(A, pos, 1) = "V"
                ElseIf Mid(A, pos, 1) = "F" Then
                    Mid(A, pos, 1) = "U"
                ElseIf Mid(A, pos, 1) = "G" Then
                    Mid(A, pos, 1) = "T"
                ElseIf Mid(A, pos, 1) = "H" Then
                    Mid(A, pos, 1) = "S"
                ElseIf Mid(A, pos, 1) = "I" Then
                    Mid(A, pos, 1) = "R"
                ElseIf Mid(A, pos, 1) = "J" Then
                    Mid(A, pos, 1) = "Q"
                ElseIf Mid(A, pos, 1) = "K" Then
                    Mid(A, pos, 1) = "P"
                ElseIf Mid(A, pos, 1) = "L" Then
                    Mid(A, pos, 1) = "O"
                ElseIf Mid(A, pos, 1) = "M" Then
                    Mid(A, pos, 1) = "N"
                ElseIf Mid(A, pos, 1) = "N" Then
                    Mid(A, pos, 1) = "M"
                ElseIf Mid(A, pos, 1) = "O" Then
                    Mid(A, pos, 1) = "L"
                ElseIf Mid(A, pos, 1) = "P" Then
                    Mid(A, pos, 1) = "K"
                ElseIf Mid(A, pos, 1) = "Q" Then
                    Mid(A, pos, 1) = "J"
                ElseIf Mid(A, pos, 1) = "R" Then
                    Mid(A, pos, 1) = "I"
                ElseIf Mid(A, pos, 1) = "S" Then
                    Mid(A, pos, 1) = "H"
                ElseIf Mid(A, pos, 1) = "T" Then
                    Mid(A, pos, 1) = "G"
                ElseIf Mid(A, pos, 1) = "U" Then
                    Mid(A, pos, 1) = "F"
                ElseIf Mid(A, pos, 1) = "V" Then
                    Mid(A, pos, 1) = "E"
                ElseIf Mid(A, pos, 1) = "W" Then
                    Mid(A, pos, 1) = "D"
                ElseIf Mid(A, pos, 1) = "X" Then
                    Mid(A, pos, 1) = "C"
                ElseIf Mid(A, pos, 1) = "Y" Then
                    Mid(A, pos, 1) = "B"
                ElseIf Mid(A, pos, 1) = "Z" Then
                    Mid(A, pos, 1) = "A"
                ElseIf Mid(A, pos, 1) = "a" Then
                    Mid(A, pos, 1) = "z"
                ElseIf Mid(A, pos, 1) = "b" Then
                    Mid(A, pos, 1) = "y"
                ElseIf Mid(A, pos, 1) = "c" Then
                    Mid(A, pos, 1) = "x"
                ElseIf Mid(A, pos, 1) = "d" Then
                    Mid(A, pos, 1) = "w"
                ElseIf Mid(A, pos, 1) = "e" Then
                    Mid(A, pos, 1) = "v"
                ElseIf Mid(A, pos, 1) = "f" Then
                    Mid(A, pos, 1) = "u"
                ElseIf Mid(A, pos, 1) = "g" Then
                    Mid(A, pos, 1) = "t"
                ElseIf Mid(A, pos, 1) = "h" Then
                    Mid(A, pos, 1) = "s"
                ElseIf Mid(A, pos, 1) = "i" Then
                    Mid(A, pos, 1) = "r"
                ElseIf Mid(A, pos, 1) = "j" Then
                    Mid(A, pos, 1) = "q"
                ElseIf Mid(A, pos, 1) = "k" Then
                    Mid(A, pos, 1) = "p"
                ElseIf Mid(A, pos, 1) = "l" Then
                    Mid(A, pos, 1) = "o"
                ElseIf Mid(A, pos, 1) = "m" Then
                    Mid(A, pos, 1) = "n"
                ElseIf Mid(A, pos, 1) = "n" Then
                    Mid(A, pos, 1) = "m"
                ElseIf Mid(A, pos, 1) = "o" Then
                    Mid(A, pos, 1) = "l"
                ElseIf Mid(A, pos, 1) = "p" Then
                    Mid(A, pos, 1) = "k"
                ElseIf Mid(A, pos, 1) = "q" Then
                    Mid(A, pos, 1) = "j"
                ElseIf Mid(A, pos, 1) = "r" Then
                    Mid(A, pos, 1) = "i"
                ElseIf Mid(A, pos, 1) = "s" Then
                    Mid(A, pos, 1) = "h"
                ElseIf Mid(A, pos, 1) = "t" Then
                    Mid(A, pos, 1) = "g"
                ElseIf Mid(A, pos, 1) = "u" Then
                    Mid(A, pos, 1) = "f"
                ElseIf Mid(A, pos, 1) = "v" Then
                    Mid(A, pos, 1) = "e"
                ElseIf Mid(A, pos, 1) = "w" Then
                    Mid(A, pos, 1) = "d"
                ElseIf Mid(A, pos, 1) = "x" Then
                    Mid(A, pos, 1) = "c"
                ElseIf Mid(A, pos, 1) = "y" Then
                    Mid(A, pos, 1) = "b"
                ElseIf Mid(A, pos, 1) = "z" Then
                    Mid(A, pos, 1) = "a"
                ElseIf Mid(A, pos, 1) = "0" Then
                    Mid(A, pos, 1) = "9"
                ElseIf Mid(A, pos, 1) = "1" Then
                    Mid(A, pos, 1) = "8"
                ElseIf Mid(A, pos, 1) = "2" Then
                    Mid(A, pos, 1) = "7"
                ElseIf Mid(A, pos, 1) = "3" Then
                    Mid(A, pos, 1) = "6"
                ElseIf Mid(A, pos, 1) = "4" Then
                    Mid(A, pos, 1) = "5"
                ElseIf Mid(A, pos, 1) = "5" Then
                    Mid(A, pos, 1) = "4"
                ElseIf Mid(A, pos, 1) = "6" Then
                    Mid(A, pos, 1) = "3"
                ElseIf Mid(A, pos, 1) = "7" Then
                    Mid(A, pos, 1) = "2"
                ElseIf Mid(A, pos, 1) = "8" Then
                    Mid(A, pos, 1) = "1"
                ElseIf Mid(A, pos, 1) = "9" Then
                    Mid(A, pos, 1) = "0"
                End If
            Next pos
        Catch
            ' On any error, ActiveTab is copied into ActiveSub before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub LoadSearchFile()
        Dim col As Object
        Try
            ' SearchRef rows start at 1. After the loop, c is one past the last row read.
            Any_x = 1
            c = 1
            ' The relative path is resolved against the process's current directory. Using closes
            ' the reader even when an exception leaves the loop.
            Using SR As New IO.StreamReader("Database\Gensets\SearchFile.csv")
                ' Peek returns -1 once no characters remain, which ends the read loop.
                Do While SR.Peek() > -1
                    FileLine = SR.ReadLine()
                    ' Only the first six fields are copied, so any extra fields are ignored. A
                    ' line with fewer than six fields throws on LineFields(col) and jumps to
                    ' Catch, and SearchFileQty is then not updated.
                    LineFields = FileLine.Split(","c)
                    ColCount = 6
                    For col = 0 To ColCount - 1
                        A = LineFields(col)
                        ' The field index is shifted by one, so the CSV's fields land in SearchRef
                        ' columns 1 to 6.
                        SearchRef(c, col + 1) = LineFields(col)
                    Next col
                    c = c + 1
                Loop
            End Using
            ' With three lines read, c ends at 4, so SearchFileQty is set to 3.
            SearchFileQty = c - 1
            A = CStr(SearchRef(12, 6))
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Fills slots 1 to 10 of BadReg with fixed strings made of four hyphen-separated four-digit
    ''' groups. BadRegQty is set to 10 so that readers can loop from 1 to BadRegQty.
    ''' </summary>
    Public Sub LoadBadRegs_Prev()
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
            BadReg(10) = "2177-7866-2688-8222"
            ' The empty Catch means any failure here is dropped without calling ErrorCatch.
            BadRegQty = 10
        Catch

        End Try
    End Sub
    Public Sub Find()
        Try

            ' Clearing the list first keeps its items in step with SearchTab, which is refilled
            ' from slot 1.
            frmSearch.ListBox1.Items.Clear()
            ' sc is the next free SearchTab slot. SearchTab(i) pairs with list item i − 1 because
            ' the list box counts from 0.
            sc = 1
            For row As Integer = 1 To SearchFileQty
                ' Both sides are uppercased, so matching ignores case. Characters such as ?, # and
                ' [ in SearchString act as Like pattern characters.
                A = UCase(SearchString)
                ' The surrounding "*" turns Like into a substring test over columns 2–5 only. For
                ' example, "gen" matches a column 3 value of "Genset 20".
                If UCase(SearchRef(row, 2)) Like "*" & A & "*" Or UCase(SearchRef(row, 3)) Like "*" & A & "*" Or UCase(SearchRef(row, 4)) Like "*" & A & "*" Or UCase(SearchRef(row, 5)) Like "*" & A & "*" = True Then
                    frmSearch.ListBox1.Items.Add(SearchRef(row, 2))
                    ' Column 1 of the matched row is stored so that a selected list item can be
                    ' traced back to that row's first field.
                    SearchTab(sc) = SearchRef(row, 1)
                    sc = sc + 1
                End If
            Next row
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
