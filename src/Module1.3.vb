Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Module1


    ''' <summary>
    ''' Mirrors each letter of Namee in place through the alphabet, keeping case, and turns spaces
    ''' into "5"; for example "Ab Z" becomes "Zy5A". Letters map to each other in pairs, so a second
    ''' call restores them, but "5" is never mapped back to a space. All other characters are left
    ''' as they are.
    ''' </summary>
    Sub Scramble_InputNamee()

        Try
            Dim A1 As Integer
            ' The Mid statement replaces one character without changing the length, so the Len
            ' bound, read once here, stays right. An empty Namee runs no passes.
            For A1 = 1 To Len(Namee)

                ' The branches must stay one ElseIf chain. Each condition reads the character
                ' again, so separate If blocks would turn "A" into "Z" and then straight back into
                ' "A".
                If VB.Mid(Namee, A1, 1) = "A" Then
                    VB.Mid(Namee, A1, 1) = "Z"
                ElseIf VB.Mid(Namee, A1, 1) = "B" Then
                    VB.Mid(Namee, A1, 1) = "Y"
                ElseIf VB.Mid(Namee, A1, 1) = "C" Then
                    VB.Mid(Namee, A1, 1) = "X"
                ElseIf VB.Mid(Namee, A1, 1) = "D" Then
                    VB.Mid(Namee, A1, 1) = "W"
                ElseIf VB.Mid(Namee, A1, 1) = "E" Then
                    VB.Mid(Namee, A1, 1) = "V"
                ElseIf VB.Mid(Namee, A1, 1) = "F" Then
                    VB.Mid(Namee, A1, 1) = "U"
                ElseIf VB.Mid(Namee, A1, 1) = "G" Then
                    VB.Mid(Namee, A1, 1) = "T"
                ElseIf VB.Mid(Namee, A1, 1) = "H" Then
                    VB.Mid(Namee, A1, 1) = "S"
                ElseIf VB.Mid(Namee, A1, 1) = "I" Then
                    VB.Mid(Namee, A1, 1) = "R"
                ElseIf VB.Mid(Namee, A1, 1) = "J" Then
                    VB.Mid(Namee, A1, 1) = "Q"
                ElseIf VB.Mid(Namee, A1, 1) = "K" Then
                    VB.Mid(Namee, A1, 1) = "P"
                ElseIf VB.Mid(Namee, A1, 1) = "L" Then
                    VB.Mid(Namee, A1, 1) = "O"
                ElseIf VB.Mid(Namee, A1, 1) = "M" Then
                    VB.Mid(Namee, A1, 1) = "N"
                ElseIf VB.Mid(Namee, A1, 1) = "N" Then
                    VB.Mid(Namee, A1, 1) = "M"
                ElseIf VB.Mid(Namee, A1, 1) = "O" Then
                    VB.Mid(Namee, A1, 1) = "L"
                ElseIf VB.Mid(Namee, A1, 1) = "P" Then
                    VB.Mid(Namee, A1, 1) = "K"
                ElseIf VB.Mid(Namee, A1, 1) = "Q" Then
                    VB.Mid(Namee, A1, 1) = "J"
                ElseIf VB.Mid(Namee, A1, 1) = "R" Then
                    VB.Mid(Namee, A1, 1) = "I"
                ElseIf VB.Mid(Namee, A1, 1) = "S" Then
                    VB.Mid(Namee, A1, 1) = "H"
                ElseIf VB.Mid(Namee, A1, 1) = "T" Then
                    VB.Mid(Namee, A1, 1) = "G"
                ElseIf VB.Mid(Namee, A1, 1) = "U" Then
                    VB.Mid(Namee, A1, 1) = "F"
                ElseIf VB.Mid(Namee, A1, 1) = "V" Then
                    VB.Mid(Namee, A1, 1) = "E"
                ElseIf VB.Mid(Namee, A1, 1) = "W" Then
                    VB.Mid(Namee, A1, 1) = "D"
                ElseIf VB.Mid(Namee, A1, 1) = "X" Then
                    VB.Mid(Namee, A1, 1) = "C"
                ElseIf VB.Mid(Namee, A1, 1) = "Y" Then
                    VB.Mid(Namee, A1, 1) = "B"
                ElseIf VB.Mid(Namee, A1, 1) = "Z" Then
                    VB.Mid(Namee, A1, 1) = "A"
                ElseIf VB.Mid(Namee, A1, 1) = " " Then
                    VB.Mid(Namee, A1, 1) = "5"
                ElseIf VB.Mid(Namee, A1, 1) = "a" Then
                    VB.Mid(Namee, A1, 1) = "z"
                ElseIf VB.Mid(Namee, A1, 1) = "b" Then
                    VB.Mid(Namee, A1, 1) = "y"
                ElseIf VB.Mid(Namee, A1, 1) = "c" Then
                    VB.Mid(Namee, A1, 1) = "x"
                ElseIf VB.Mid(Namee, A1, 1) = "d" Then
                    VB.Mid(Namee, A1, 1) = "w"
                ElseIf VB.Mid(Namee, A1, 1) = "e" Then
                    VB.Mid(Namee, A1, 1) = "v"
                ElseIf VB.Mid(Namee, A1, 1) = "f" Then
                    VB.Mid(Namee, A1, 1) = "u"
                ElseIf VB.Mid(Namee, A1, 1) = "g" Then
                    VB.Mid(Namee, A1, 1) = "t"
                ElseIf VB.Mid(Namee, A1, 1) = "h" Then
                    VB.Mid(Namee, A1, 1) = "s"
                ElseIf VB.Mid(Namee, A1, 1) = "i" Then
                    VB.Mid(Namee, A1, 1) = "r"
                ElseIf VB.Mid(Namee, A1, 1) = "j" Then
                    VB.Mid(Namee, A1, 1) = "q"
                ElseIf VB.Mid(Namee, A1, 1) = "k" Then
                    VB.Mid(Namee, A1, 1) = "p"
                ElseIf VB.Mid(Namee, A1, 1) = "l" Then
                    VB.Mid(Namee, A1, 1) = "o"
                ElseIf VB.Mid(Namee, A1, 1) = "m" Then
                    VB.Mid(Namee, A1, 1) = "n"
                ElseIf VB.Mid(Namee, A1, 1) = "n" Then
                    VB.Mid(Namee, A1, 1) = "m"
                ElseIf VB.Mid(Namee, A1, 1) = "o" Then
                    VB.Mid(Namee, A1, 1) = "l"
                ElseIf VB.Mid(Namee, A1, 1) = "p" Then
                    VB.Mid(Namee, A1, 1) = "k"
                ElseIf VB.Mid(Namee, A1, 1) = "q" Then
                    VB.Mid(Namee, A1, 1) = "j"
                ElseIf VB.Mid(Namee, A1, 1) = "r" Then
                    VB.Mid(Namee, A1, 1) = "i"
                ElseIf VB.Mid(Namee, A1, 1) = "s" Then
                    VB.Mid(Namee, A1, 1) = "h"
                ElseIf VB.Mid(Namee, A1, 1) = "t" Then
                    VB.Mid(Namee, A1, 1) = "g"
                ElseIf VB.Mid(Namee, A1, 1) = "u" Then
                    VB.Mid(Namee, A1, 1) = "f"
                ElseIf VB.Mid(Namee, A1, 1) = "v" Then
                    VB.Mid(Namee, A1, 1) = "e"
                ElseIf VB.Mid(Namee, A1, 1) = "w" Then
                    VB.Mid(Namee, A1, 1) = "d"
                ElseIf VB.Mid(Namee, A1, 1) = "x" Then
                    VB.Mid(Namee, A1, 1) = "c"
                ElseIf VB.Mid(Namee, A1, 1) = "y" Then
                    VB.Mid(Namee, A1, 1) = "b"
                ElseIf VB.Mid(Namee, A1, 1) = "z" Then
                    VB.Mid(Namee, A1, 1) = "a"
                End If

            Next A1
        Catch
            ' Records the active section before calling the shared handler. A failure ends the
            ' loop, so Namee may be left only partly scrambled.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try


    End Sub
End Module
