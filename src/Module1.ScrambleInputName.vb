' Rewrites the shared Namee string in place by mirroring each letter across the alphabet, so A
' becomes Z and b becomes y, while a space becomes "5" and every other character is kept. The
' single routine walks Namee one position at a time. On any exception it sets ActiveSub from
' ActiveTab and then calls ErrorCatch.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Module1


    ''' <summary>
    ''' Takes no arguments and returns nothing, because both its input and its output are the
    ''' module-level Namee, so callers read the scrambled value from Namee after the call. The
    ''' length of Namee never changes, since each step swaps one character for exactly one
    ''' character.
    ''' </summary>
    Sub Scramble_InputNamee()

        Try
            Dim A1 As Integer
            ' Len gives 0 for an empty or Nothing string, so in that case the loop does not run
            ' and Namee stays as it was. Positions are 1-based, as Mid expects.
            For A1 = 1 To Len(Namee)

                ' The chain must stay ElseIf, because once a position is rewritten no later test
                ' is tried. With separate If blocks, an A turned into Z would then be turned back
                ' into A by the Z branch. Worked trace: "Ab c" becomes "Zy5x".
                If VB.Mid(Namee, A1, 1) = "A" Then
                    ' Each capital maps to the letter at the same distance from the other end, so
                    ' alphabet position n goes to position 27 - n. For example, A (1) goes to Z
                    ' (26) and M (13) goes to N (14).
                    Mid(Namee, A1, 1) = "Z"
                ElseIf VB.Mid(Namee, A1, 1) = "B" Then
                    Mid(Namee, A1, 1) = "Y"
                ElseIf VB.Mid(Namee, A1, 1) = "C" Then
                    Mid(Namee, A1, 1) = "X"
                ElseIf VB.Mid(Namee, A1, 1) = "D" Then
                    Mid(Namee, A1, 1) = "W"
                ElseIf VB.Mid(Namee, A1, 1) = "E" Then
                    Mid(Namee, A1, 1) = "V"
                ElseIf VB.Mid(Namee, A1, 1) = "F" Then
                    Mid(Namee, A1, 1) = "U"
                ElseIf VB.Mid(Namee, A1, 1) = "G" Then
                    Mid(Namee, A1, 1) = "T"
                ElseIf VB.Mid(Namee, A1, 1) = "H" Then
                    Mid(Namee, A1, 1) = "S"
                ElseIf VB.Mid(Namee, A1, 1) = "I" Then
                    Mid(Namee, A1, 1) = "R"
                ElseIf VB.Mid(Namee, A1, 1) = "J" Then
                    Mid(Namee, A1, 1) = "Q"
                ElseIf VB.Mid(Namee, A1, 1) = "K" Then
                    Mid(Namee, A1, 1) = "P"
                ElseIf VB.Mid(Namee, A1, 1) = "L" Then
                    Mid(Namee, A1, 1) = "O"
                ElseIf VB.Mid(Namee, A1, 1) = "M" Then
                    Mid(Namee, A1, 1) = "N"
                ElseIf VB.Mid(Namee, A1, 1) = "N" Then
                    Mid(Namee, A1, 1) = "M"
                ElseIf VB.Mid(Namee, A1, 1) = "O" Then
                    Mid(Namee, A1, 1) = "L"
                ElseIf VB.Mid(Namee, A1, 1) = "P" Then
                    Mid(Namee, A1, 1) = "K"
                ElseIf VB.Mid(Namee, A1, 1) = "Q" Then
                    Mid(Namee, A1, 1) = "J"
                ElseIf VB.Mid(Namee, A1, 1) = "R" Then
                    Mid(Namee, A1, 1) = "I"
                ElseIf VB.Mid(Namee, A1, 1) = "S" Then
                    Mid(Namee, A1, 1) = "H"
                ElseIf VB.Mid(Namee, A1, 1) = "T" Then
                    Mid(Namee, A1, 1) = "G"
                ElseIf VB.Mid(Namee, A1, 1) = "U" Then
                    Mid(Namee, A1, 1) = "F"
                ElseIf VB.Mid(Namee, A1, 1) = "V" Then
                    Mid(Namee, A1, 1) = "E"
                ElseIf VB.Mid(Namee, A1, 1) = "W" Then
                    Mid(Namee, A1, 1) = "D"
                ElseIf VB.Mid(Namee, A1, 1) = "X" Then
                    Mid(Namee, A1, 1) = "C"
                ElseIf VB.Mid(Namee, A1, 1) = "Y" Then
                    Mid(Namee, A1, 1) = "B"
                ElseIf VB.Mid(Namee, A1, 1) = "Z" Then
                    Mid(Namee, A1, 1) = "A"
                ElseIf VB.Mid(Namee, A1, 1) = " " Then
                    Mid(Namee, A1, 1) = "5"
                ElseIf VB.Mid(Namee, A1, 1) = "a" Then
                    Mid(Namee, A1, 1) = "z"
                ElseIf VB.Mid(Namee, A1, 1) = "b" Then
                    Mid(Namee, A1, 1) = "y"
                ElseIf VB.Mid(Namee, A1, 1) = "c" Then
                    Mid(Namee, A1, 1) = "x"
                ElseIf VB.Mid(Namee, A1, 1) = "d" Then
                    Mid(Namee, A1, 1) = "w"
                ElseIf VB.Mid(Namee, A1, 1) = "e" Then
                    Mid(Namee, A1, 1) = "v"
                ElseIf VB.Mid(Namee, A1, 1) = "f" Then
                    Mid(Namee, A1, 1) = "u"
                ElseIf VB.Mid(Namee, A1, 1) = "g" Then
                    Mid(Namee, A1, 1) = "t"
                ElseIf VB.Mid(Namee, A1, 1) = "h" Then
                    Mid(Namee, A1, 1) = "s"
                ElseIf VB.Mid(Namee, A1, 1) = "i" Then
                    Mid(Namee, A1, 1) = "r"
                ElseIf VB.Mid(Namee, A1, 1) = "j" Then
                    Mid(Namee, A1, 1) = "q"
                ElseIf VB.Mid(Namee, A1, 1) = "k" Then
                    Mid(Namee, A1, 1) = "p"
                ElseIf VB.Mid(Namee, A1, 1) = "l" Then
                    Mid(Namee, A1, 1) = "o"
                ElseIf VB.Mid(Namee, A1, 1) = "m" Then
                    Mid(Namee, A1, 1) = "n"
                ElseIf VB.Mid(Namee, A1, 1) = "n" Then
                    Mid(Namee, A1, 1) = "m"
                ElseIf VB.Mid(Namee, A1, 1) = "o" Then
                    Mid(Namee, A1, 1) = "l"
                ElseIf VB.Mid(Namee, A1, 1) = "p" Then
                    Mid(Namee, A1, 1) = "k"
                ElseIf VB.Mid(Namee, A1, 1) = "q" Then
                    Mid(Namee, A1, 1) = "j"
                ElseIf VB.Mid(Namee, A1, 1) = "r" Then
                    Mid(Namee, A1, 1) = "i"
                ElseIf VB.Mid(Namee, A1, 1) = "s" Then
                    Mid(Namee, A1, 1) = "h"
                ElseIf VB.Mid(Namee, A1, 1) = "t" Then
                    Mid(Namee, A1, 1) = "g"
                ElseIf VB.Mid(Namee, A1, 1) = "u" Then
                    Mid(Namee, A1, 1) = "f"
                ElseIf VB.Mid(Namee, A1, 1) = "v" Then
                    Mid(Namee, A1, 1) = "e"
                ElseIf VB.Mid(Namee, A1, 1) = "w" Then
                    Mid(Namee, A1, 1) = "d"
                ElseIf VB.Mid(Namee, A1, 1) = "x" Then
                    Mid(Namee, A1, 1) = "c"
                ElseIf VB.Mid(Namee, A1, 1) = "y" Then
                    Mid(Namee, A1, 1) = "b"
                ElseIf VB.Mid(Namee, A1, 1) = "z" Then
                    Mid(Namee, A1, 1) = "a"
                End If

            Next A1
        Catch
            ' Because Namee is changed in place, an exception partway through leaves the positions
            ' before it scrambled and the rest untouched. ActiveSub is set from ActiveTab before
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub
End Module
