' Keeps a list of up to ten tab entries and a current-tab index in the current user's registry,
' under one TabList key. The list lives in the shared module state TabListTab, TabListQty and
' TablistIndex. LoadTabList fills TabListTab(1..10) from the values Tablist1..Tablist10 and counts
' entries up to the first blank. If there are none, it seeds, saves and selects one default entry.
' SaveTablist writes the array back, and once the count reaches 11 it drops the first entry by
' shifting slots 2..11 down. SaveTabListIndex and LoadTabListIndex store and read the index
' separately.
Partial Module Module1
    Public Sub SaveTablist()
        ' A failed registry write is skipped silently, so the remaining writes still run and no
        ' error reaches the caller.
        On Error Resume Next
        ' With fewer than 11 entries, slots 1..10 are written as they are, including any empty
        ' trailing slots.
        If TabListQty < 11 Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist1", TabListTab(1))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist2", TabListTab(2))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist3", TabListTab(3))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist4", TabListTab(4))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist5", TabListTab(5))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist6", TabListTab(6))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist7", TabListTab(7))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist8", TabListTab(8))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist9", TabListTab(9))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist10", TabListTab(10))
        End If
        ' At 11 entries the oldest is discarded: slot 2 is stored as Tablist1, and so on up to
        ' slot 11 as Tablist10. Only the stored values shift, not TabListTab itself, so the array
        ' matches the registry again only after LoadTabList.
        If TabListQty = 11 Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist1", TabListTab(2))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist2", TabListTab(3))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist3", TabListTab(4))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist4", TabListTab(5))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist5", TabListTab(6))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist6", TabListTab(7))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist7", TabListTab(8))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist8", TabListTab(9))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist9", TabListTab(10))
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist10", TabListTab(11))
            ' Count and index are clamped to 10, so they point at the last stored entry, which
            ' came from slot 11.
            TabListQty = 10
            TablistIndex = 10
        End If
    End Sub
    Sub LoadTabList()
        Dim a As Integer
        ' Clearing the slots first means that no slot keeps text from an earlier list.
        For a = 1 To 10
            TabListTab(a) = ""
        Next
        ' A missing value name yields the "" default, which the counting loop below treats as the
        ' end of the list.
        TabListTab(1) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist1", "")
        TabListTab(2) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist2", "")
        TabListTab(3) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist3", "")
        TabListTab(4) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist4", "")
        TabListTab(5) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist5", "")
        TabListTab(6) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist6", "")
        TabListTab(7) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist7", "")
        TabListTab(8) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist8", "")
        TabListTab(9) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist9", "")
        TabListTab(10) = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "Tablist10", "")
        ' The count stops at the first blank slot. With slots 1–3 filled and slot 4 empty,
        ' TabListQty becomes 3, and any entries after that gap are ignored. If all ten slots are
        ' filled, the count is 10.
        For a = 1 To 10
            If TabListTab(a) = "" Then
                TabListQty = a - 1
                Exit For
            Else
                TabListQty = 10
            End If
        Next
        ' For an empty list, one default entry is created, written out and made current, so later
        ' code always sees at least one tab.
        If TabListQty = 0 Then
            TabListQty = 1
            TabListTab(1) = "Flan1"
            SaveTablist()
            TablistIndex = 1
            SaveTabListIndex()
        End If
    End Sub
    Sub SaveTabListIndex()
        Try
            ' TablistIndex is written as its own value under the same key as the list entries.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "TablistIndex", TablistIndex)
        Catch
            ' On failure, ActiveSub is set from ActiveTab before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub LoadTabListIndex()
        Try
            ' Val converts the stored value to a number. A missing value gives the "" default, and
            ' Val("") is 0, so the index becomes 0.
            TablistIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\TabList", "TablistIndex", ""))
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
