' Handles the program's licence state: it writes an unregistered marker to the current user's
' Credentials registry key and to module state, sets a startup flag when a key check has passed,
' and applies two character substitutions to the module-level InputKeyCode and Company strings.
' The scramble routines change those shared strings in place instead of returning a result, so
' callers read the new value straight after the call, and a second call works on already-changed
' text. Each routine sends failures to ErrorCatch after first setting ActiveSub.
Partial Module Module1

    Public Sub SaveUnRegisteredLicense()
        Try
            ' Registry.SetValue creates the Credentials key if it is missing. Name and Company are
            ' stored as fixed literals, while KeyCode is stored as plain "Unregistered".
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "Name", "Vezofzgrlm5nlwv")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "Company", "Girzo7kvirlw")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "KeyCode", "Unregistered")
            ' These assignments come after the registry writes, so if any write throws, the
            ' in-memory fields keep their earlier values.
            KeyCode = "Unregistered"
            Namee = "Unregistered"
            Company = "Unregistered"
        Catch
            ' Records this routine's name so that ErrorCatch can report where the failure
            ' happened.
            ActiveSub = "SaveUnRegisteredLicense"
            ErrorCatch()
        End Try
    End Sub


    Public Sub AdjudicateNormalLicense()
        Try
            'Now check if the key states the product is registered
            If KeyCodePass = "Yes" Then
                StartUpCheckGood = True

            End If
        Catch
            ' Records ActiveTab as the context before handing off to ErrorCatch.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub Scramble_InputKeyCode()
        Try
            Dim idx As Integer
            ' Only positions 1 to 9 are examined, whatever the key's length. Characters after the
            ' ninth are left as they are, and on a shorter key Mid returns "" for missing
            ' positions, so no branch matches and nothing changes there.
            For idx = 1 To 9
                ' Each digit d becomes 9 minus d, and "-" becomes "p". The ElseIf chain makes sure
                ' a character is rewritten only once per pass; separate If blocks would turn "0"
                ' into "9" and then straight back into "0". The Mid$ statement replaces one
                ' character in place and keeps the length the same.
                If Mid(InputKeyCode, idx, 1) = "0" Then
                    Mid$(InputKeyCode, idx, 1) = "9"
                ElseIf Mid(InputKeyCode, idx, 1) = "1" Then
                    Mid$(InputKeyCode, idx, 1) = "8"
                ElseIf Mid(InputKeyCode, idx, 1) = "2" Then
                    Mid$(InputKeyCode, idx, 1) = "7"
                ElseIf Mid(InputKeyCode, idx, 1) = "3" Then
                    Mid$(InputKeyCode, idx, 1) = "6"
                ElseIf Mid(InputKeyCode, idx, 1) = "4" Then
                    Mid$(InputKeyCode, idx, 1) = "5"

                ElseIf Mid(InputKeyCode, idx, 1) = "5" Then
                    Mid$(InputKeyCode, idx, 1) = "4"
                ElseIf Mid(InputKeyCode, idx, 1) = "6" Then
                    Mid$(InputKeyCode, idx, 1) = "3"
                ElseIf Mid(InputKeyCode, idx, 1) = "7" Then
                    Mid$(InputKeyCode, idx, 1) = "2"
                ElseIf Mid(InputKeyCode, idx, 1) = "8" Then
                    Mid$(InputKeyCode, idx, 1) = "1"
                ElseIf Mid(InputKeyCode, idx, 1) = "9" Then
                    Mid$(InputKeyCode, idx, 1) = "0"

                ElseIf Mid(InputKeyCode, idx, 1) = "-" Then
                    Mid$(InputKeyCode, idx, 1) = "p"
                End If
            Next idx
            ' The added prefix and suffix mean a second call does not restore the key. For
            ' example, "12-34" becomes "87p65" in the loop and then "M87p65qV".
            InputKeyCode = "M" & InputKeyCode & "qV"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Scramble_Company()
        Try
            Dim idx As Integer
            ' The bound is Len(Company), so an empty Company skips the loop and is left unchanged.
            For idx = 1 To Len(Company)
                ' Each letter is swapped for its mirror in the alphabet with its case kept (A and
                ' Z, B and Y, b and y), and a space becomes "7". Digits, punctuation and other
                ' characters pass through unchanged. For example, "Ab Co" becomes "Zy7Xl".
                If Mid(Company, idx, 1) = "A" Then
                    Mid$(Company, idx, 1) = "Z"
                ElseIf Mid(Company, idx, 1) = "B" Then
                    Mid$(Company, idx, 1) = "Y"
                ElseIf Mid(Company, idx, 1) = "C" Then
                    Mid$(Company, idx, 1) = "X"
                ElseIf Mid(Company, idx, 1) = "D" Then
                    Mid$(Company, idx, 1) = "W"
                ElseIf Mid(Company, idx, 1) = "E" Then
                    Mid$(Company, idx, 1) = "V"
                ElseIf Mid(Company, idx, 1) = "F" Then
                    Mid$(Company, idx, 1) = "U"
                ElseIf Mid(Company, idx, 1) = "G" Then
                    Mid$(Company, idx, 1) = "T"
                ElseIf Mid(Company, idx, 1) = "H" Then
                    Mid$(Company, idx, 1) = "S"
                ElseIf Mid(Company, idx, 1) = "I" Then
                    Mid$(Company, idx, 1) = "R"
                ElseIf Mid(Company, idx, 1) = "J" Then
                    Mid$(Company, idx, 1) = "Q"
                ElseIf Mid(Company, idx, 1) = "K" Then
                    Mid$(Company, idx, 1) = "P"
                ElseIf Mid(Company, idx, 1) = "L" Then
                    Mid$(Company, idx, 1) = "O"
                ElseIf Mid(Company, idx, 1) = "M" Then
                    Mid$(Company, idx, 1) = "N"

                ElseIf Mid(Company, idx, 1) = "N" Then
                    Mid$(Company, idx, 1) = "M"
                ElseIf Mid(Company, idx, 1) = "O" Then
                    Mid$(Company, idx, 1) = "L"
                ElseIf Mid(Company, idx, 1) = "P" Then
                    Mid$(Company, idx, 1) = "K"
                ElseIf Mid(Company, idx, 1) = "Q" Then
                    Mid$(Company, idx, 1) = "J"
                ElseIf Mid(Company, idx, 1) = "R" Then
                    Mid$(Company, idx, 1) = "I"
                ElseIf Mid(Company, idx, 1) = "S" Then
                    Mid$(Company, idx, 1) = "H"
                ElseIf Mid(Company, idx, 1) = "T" Then
                    Mid$(Company, idx, 1) = "G"
                ElseIf Mid(Company, idx, 1) = "U" Then
                    Mid$(Company, idx, 1) = "F"
                ElseIf Mid(Company, idx, 1) = "V" Then
                    Mid$(Company, idx, 1) = "E"
                ElseIf Mid(Company, idx, 1) = "W" Then
                    Mid$(Company, idx, 1) = "D"
                ElseIf Mid(Company, idx, 1) = "X" Then
                    Mid$(Company, idx, 1) = "C"
                ElseIf Mid(Company, idx, 1) = "Y" Then
                    Mid$(Company, idx, 1) = "B"
                ElseIf Mid(Company, idx, 1) = "Z" Then
                    Mid$(Company, idx, 1) = "A"

                    'Temp row 1
                ElseIf Mid(Company, idx, 1) = " " Then
                    Mid$(Company, idx, 1) = "7"
                    'Temp row 2
                ElseIf Mid(Company, idx, 1) = "a" Then
                    Mid$(Company, idx, 1) = "z"
                ElseIf Mid(Company, idx, 1) = "b" Then
                    Mid$(Company, idx, 1) = "y"
                ElseIf Mid(Company, idx, 1) = "c" Then
                    Mid$(Company, idx, 1) = "x"
                ElseIf Mid(Company, idx, 1) = "d" Then
                    Mid$(Company, idx, 1) = "w"
                ElseIf Mid(Company, idx, 1) = "e" Then
                    Mid$(Company, idx, 1) = "v"
                ElseIf Mid(Company, idx, 1) = "f" Then
                    Mid$(Company, idx, 1) = "u"
                ElseIf Mid(Company, idx, 1) = "g" Then
                    Mid$(Company, idx, 1) = "t"
                ElseIf Mid(Company, idx, 1) = "h" Then
                    Mid$(Company, idx, 1) = "s"
                ElseIf Mid(Company, idx, 1) = "i" Then
                    Mid$(Company, idx, 1) = "r"
                ElseIf Mid(Company, idx, 1) = "j" Then
                    Mid$(Company, idx, 1) = "q"
                ElseIf Mid(Company, idx, 1) = "k" Then
                    Mid$(Company, idx, 1) = "p"
                ElseIf Mid(Company, idx, 1) = "l" Then
                    Mid$(Company, idx, 1) = "o"
                ElseIf Mid(Company, idx, 1) = "m" Then
                    Mid$(Company, idx, 1) = "n"

                ElseIf Mid(Company, idx, 1) = "n" Then
                    Mid$(Company, idx, 1) = "m"
                ElseIf Mid(Company, idx, 1) = "o" Then
                    Mid$(Company, idx, 1) = "l"
                ElseIf Mid(Company, idx, 1) = "p" Then
                    Mid$(Company, idx, 1) = "k"
                ElseIf Mid(Company, idx, 1) = "q" Then
                    Mid$(Company, idx, 1) = "j"
                ElseIf Mid(Company, idx, 1) = "r" Then
                    Mid$(Company, idx, 1) = "i"
                ElseIf Mid(Company, idx, 1) = "s" Then
                    Mid$(Company, idx, 1) = "h"
                ElseIf Mid(Company, idx, 1) = "t" Then
                    Mid$(Company, idx, 1) = "g"
                ElseIf Mid(Company, idx, 1) = "u" Then
                    Mid$(Company, idx, 1) = "f"
                ElseIf Mid(Company, idx, 1) = "v" Then
                    Mid$(Company, idx, 1) = "e"
                ElseIf Mid(Company, idx, 1) = "w" Then
                    Mid$(Company, idx, 1) = "d"
                ElseIf Mid(Company, idx, 1) = "x" Then
                    Mid$(Company, idx, 1) = "c"
                ElseIf Mid(Company, idx, 1) = "y" Then
                    Mid$(Company, idx, 1) = "b"
                ElseIf Mid(Company, idx, 1) = "z" Then
                    Mid$(Company, idx, 1) = "a"
                End If
            Next idx
        Catch
            ' Failures are reported with ActiveTab as the context, the same way as in the other
            ' scramble routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
