' Builds a mirrored copy of UserName in the shared variable A by swapping each letter with the one
' the same distance from the other end of the alphabet, and each digit with 9 minus its value.
' Letter case is kept. The procedure returns nothing, so callers read A after it runs. UserName
' itself is untouched because only A is rewritten. Applying the mirror twice gives back the
' original text, and any error is passed to ErrorCatch after ActiveSub is set from ActiveTab.
Partial Module Module1
    Sub ScrambleUserName()
        Try
            ' Copying first means the Mid statements below rewrite A and not UserName. With an
            ' empty or Nothing name, Len gives 0, the loop body never runs, and A simply equals
            ' UserName.
            A = UserName
            ' Mid is 1-based, so positions run from 1 through Len(A). Each Mid assignment replaces
            ' exactly one character with one character, so the length never changes and this upper
            ' bound stays valid for the whole loop.
            For Position As Integer = 1 To Len(A)
                ' Only one branch of this ElseIf chain runs for each position, and that keeps a
                ' swapped character from being swapped back. If these were separate If blocks, an
                ' A turned into Z would then match the Z test and become A again. Characters
                ' outside these 62 tests, such as spaces or punctuation, match no branch and stay
                ' as they are.
                If Mid(A, Position, 1) = "A" Then
                    Mid(A, Position, 1) = "Z"
                ElseIf Mid(A, Position, 1) = "B" Then
                    Mid(A, Position, 1) = "Y"
                ElseIf Mid(A, Position, 1) = "C" Then
                    Mid(A, Position, 1) = "X"
                ElseIf Mid(A, Position, 1) = "D" Then
                    Mid(A, Position, 1) = "W"
                ElseIf Mid(A, Position, 1) = "E" Then
                    Mid(A, Position, 1) = "V"
                ElseIf Mid(A, Position, 1) = "F" Then
                    Mid(A, Position, 1) = "U"
                ElseIf Mid(A, Position, 1) = "G" Then
                    Mid(A, Position, 1) = "T"
                ElseIf Mid(A, Position, 1) = "H" Then
                    Mid(A, Position, 1) = "S"
                ElseIf Mid(A, Position, 1) = "I" Then
                    Mid(A, Position, 1) = "R"
                ElseIf Mid(A, Position, 1) = "J" Then
                    Mid(A, Position, 1) = "Q"
                ElseIf Mid(A, Position, 1) = "K" Then
                    Mid(A, Position, 1) = "P"
                ElseIf Mid(A, Position, 1) = "L" Then
                    Mid(A, Position, 1) = "O"
                ElseIf Mid(A, Position, 1) = "M" Then
                    Mid(A, Position, 1) = "N"
                ElseIf Mid(A, Position, 1) = "N" Then
                    Mid(A, Position, 1) = "M"
                ElseIf Mid(A, Position, 1) = "O" Then
                    Mid(A, Position, 1) = "L"
                ElseIf Mid(A, Position, 1) = "P" Then
                    Mid(A, Position, 1) = "K"
                ElseIf Mid(A, Position, 1) = "Q" Then
                    Mid(A, Position, 1) = "J"
                ElseIf Mid(A, Position, 1) = "R" Then
                    Mid(A, Position, 1) = "I"
                ElseIf Mid(A, Position, 1) = "S" Then
                    Mid(A, Position, 1) = "H"
                ElseIf Mid(A, Position, 1) = "T" Then
                    Mid(A, Position, 1) = "G"
                ElseIf Mid(A, Position, 1) = "U" Then
                    Mid(A, Position, 1) = "F"
                ElseIf Mid(A, Position, 1) = "V" Then
                    Mid(A, Position, 1) = "E"
                ElseIf Mid(A, Position, 1) = "W" Then
                    Mid(A, Position, 1) = "D"
                ElseIf Mid(A, Position, 1) = "X" Then
                    Mid(A, Position, 1) = "C"
                ElseIf Mid(A, Position, 1) = "Y" Then
                    Mid(A, Position, 1) = "B"
                ElseIf Mid(A, Position, 1) = "Z" Then
                    Mid(A, Position, 1) = "A"
                ElseIf Mid(A, Position, 1) = "a" Then
                    Mid(A, Position, 1) = "z"
                ElseIf Mid(A, Position, 1) = "b" Then
                    Mid(A, Position, 1) = "y"
                ElseIf Mid(A, Position, 1) = "c" Then
                    Mid(A, Position, 1) = "x"
                ElseIf Mid(A, Position, 1) = "d" Then
                    Mid(A, Position, 1) = "w"
                ElseIf Mid(A, Position, 1) = "e" Then
                    Mid(A, Position, 1) = "v"
                ElseIf Mid(A, Position, 1) = "f" Then
                    Mid(A, Position, 1) = "u"
                ElseIf Mid(A, Position, 1) = "g" Then
                    Mid(A, Position, 1) = "t"
                ElseIf Mid(A, Position, 1) = "h" Then
                    Mid(A, Position, 1) = "s"
                ElseIf Mid(A, Position, 1) = "i" Then
                    Mid(A, Position, 1) = "r"
                ElseIf Mid(A, Position, 1) = "j" Then
                    Mid(A, Position, 1) = "q"
                ElseIf Mid(A, Position, 1) = "k" Then
                    Mid(A, Position, 1) = "p"
                ElseIf Mid(A, Position, 1) = "l" Then
                    Mid(A, Position, 1) = "o"
                ElseIf Mid(A, Position, 1) = "m" Then
                    Mid(A, Position, 1) = "n"
                ElseIf Mid(A, Position, 1) = "n" Then
                    Mid(A, Position, 1) = "m"
                ElseIf Mid(A, Position, 1) = "o" Then
                    Mid(A, Position, 1) = "l"
                ElseIf Mid(A, Position, 1) = "p" Then
                    Mid(A, Position, 1) = "k"
                ElseIf Mid(A, Position, 1) = "q" Then
                    Mid(A, Position, 1) = "j"
                ElseIf Mid(A, Position, 1) = "r" Then
                    Mid(A, Position, 1) = "i"
                ElseIf Mid(A, Position, 1) = "s" Then
                    Mid(A, Position, 1) = "h"
                ElseIf Mid(A, Position, 1) = "t" Then
                    Mid(A, Position, 1) = "g"
                ElseIf Mid(A, Position, 1) = "u" Then
                    Mid(A, Position, 1) = "f"
                ElseIf Mid(A, Position, 1) = "v" Then
                    Mid(A, Position, 1) = "e"
                ElseIf Mid(A, Position, 1) = "w" Then
                    Mid(A, Position, 1) = "d"
                ElseIf Mid(A, Position, 1) = "x" Then
                    Mid(A, Position, 1) = "c"
                ElseIf Mid(A, Position, 1) = "y" Then
                    Mid(A, Position, 1) = "b"
                ElseIf Mid(A, Position, 1) = "z" Then
                    Mid(A, Position, 1) = "a"
                ElseIf Mid(A, Position, 1) = "0" Then
                    Mid(A, Position, 1) = "9"
                ElseIf Mid(A, Position, 1) = "1" Then
                    Mid(A, Position, 1) = "8"
                ElseIf Mid(A, Position, 1) = "2" Then
                    Mid(A, Position, 1) = "7"
                ElseIf Mid(A, Position, 1) = "3" Then
                    Mid(A, Position, 1) = "6"
                ElseIf Mid(A, Position, 1) = "4" Then
                    Mid(A, Position, 1) = "5"
                ElseIf Mid(A, Position, 1) = "5" Then
                    Mid(A, Position, 1) = "4"
                ElseIf Mid(A, Position, 1) = "6" Then
                    Mid(A, Position, 1) = "3"
                ElseIf Mid(A, Position, 1) = "7" Then
                    Mid(A, Position, 1) = "2"
                ElseIf Mid(A, Position, 1) = "8" Then
                    Mid(A, Position, 1) = "1"
                ElseIf Mid(A, Position, 1) = "9" Then
                    Mid(A, Position, 1) = "0"
                End If
            Next
        Catch
            ' On failure, the current ActiveTab value is stored in ActiveSub before ErrorCatch
            ' runs. A may then hold a name that is only partly mirrored, up to the position where
            ' the error happened.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
