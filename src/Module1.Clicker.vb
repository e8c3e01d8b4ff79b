' Clicker rebuilds the main form for whatever page ActiveTab names, working entirely through
' module-level state shared with the rest of Module1. It first makes sure the tab is recorded in
' the persisted tab list and sets the back/forward menu items from TablistIndex. It then reloads
' settings and the common page parts before calling the one page routine whose name equals
' ActiveTab. Finally it lays out both status strips again. Any exception along the way is passed
' to ErrorCatch with ActiveSub set to the tab name.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing 'for Printing a Document
Imports System.Data.OleDb
Partial Module Module1

    ''' <summary>
    ''' Entry point for showing a page; set ActiveTab before calling, because every step below reads
    ''' it.
    ''' </summary>
    Public Sub Clicker()
        Try
            ' The list is reloaded from storage first so that the membership check and the append
            ' below work on the saved list rather than on whatever is left in memory.
            LoadTabList()
            OnTabList = False
            ' The list is 1-based and scanned to the end without stopping early; with TabListQty =
            ' 0 the loop body never runs and the tab is always added.
            For Index As Integer = 1 To TabListQty
                If TabListTab(Index) = ActiveTab Then
                    OnTabList = True
                End If
            Next
            ' An unseen tab is appended and becomes the current position. Example: with 3 tabs
            ' stored, a new one becomes entry 4 and TablistIndex becomes 4. A tab already on the
            ' list leaves TablistIndex as it was.
            If OnTabList = False Then
                TabListQty = TabListQty + 1
                TablistIndex = TabListQty
                TabListTab(TabListQty) = ActiveTab
                ' List and index are saved together so that the next LoadTabList sees the appended
                ' entry.
                SaveTablist()
                SaveTabListIndex()
            End If
            ' Both navigation items are enabled first, then each is disabled at its end of the
            ' list. Example: a one-entry list has TablistIndex = TabListQty = 1, so both end up
            ' disabled.
            frmCyvibex.ToolStripMenuItem1.Enabled = True
            frmCyvibex.ToolStripMenuItem2.Enabled = True
            If TablistIndex = TabListQty Then frmCyvibex.ToolStripMenuItem1.Enabled = False
            If TablistIndex = 1 Then frmCyvibex.ToolStripMenuItem2.Enabled = False
            ' The link label is hidden before the page routine runs, so a page that needs it must
            ' make it visible again.
            frmCyvibex.LinkLabel1.Visible = False
            ' These shared steps run before the page routine, so a page routine may rely on
            ' settings and common controls already being refreshed.
            LoadSettings()
            GetTitle()
            AddChecks()
            DesigClassFaceSchRatingEtc()
            ' Option Strict Off lets the integer index be assigned to the text box's string Text
            ' without an explicit conversion.
            frmCyvibex.ToolStripTextBox3.Text = TablistIndex


            ' Every If below is evaluated in turn, but the tab names are all distinct, so at most
            ' one page routine runs. An ActiveTab that matches none of them leaves only the shared
            ' steps above applied.
            If ActiveTab = "Psiz1" Then Psiz1()
            If ActiveTab = "Fxly1" Then Fxly1()
            If ActiveTab = "Fxly2" Then Fxly2()
            If ActiveTab = "Span1" Then Span1()
            If ActiveTab = "Span2" Then Span2()
            If ActiveTab = "Comp1" Then Comp1()
            If ActiveTab = "Gpas1" Then Gpas1()
            If ActiveTab = "Gpas2" Then Gpas2()
            If ActiveTab = "Gpas3" Then Gpas3()
            If ActiveTab = "Gpas4" Then Gpas4()
            If ActiveTab = "Srre1" Then Srre1()
            If ActiveTab = "Srrd1" Then Srrd1()
            If ActiveTab = "Srrc1" Then Srrc1()
            If ActiveTab = "Srrb1" Then Srrb1()
            If ActiveTab = "Srrb2" Then Srrb2()
            If ActiveTab = "Srrb3" Then Srrb3()
            If ActiveTab = "Srra1" Then Srra1()
            If ActiveTab = "Srra2" Then Srra2()
            If ActiveTab = "Srra3" Then Srra3()
            If ActiveTab = "Srra4" Then Srra4()
            ' The window title is set at this point in the chain. Routines up to Srra4 have
            ' already had their chance to change ActivityTitle, but routines from Nuts1 onward run
            ' afterwards, so any change they make to ActivityTitle is not reflected in this title.
            frmCyvibex.Text = AppName & " " & ShortVersionNumber & " " & ActivityTitle
            If ActiveTab = "Nuts1" Then Nuts1()
            If ActiveTab = "Nuts2" Then Nuts2()
            If ActiveTab = "Wbpi1" Then Wbpi1()
            If ActiveTab = "Wbpi2" Then Wbpi2()
            If ActiveTab = "Wbpi3" Then Wbpi3()
            If ActiveTab = "Wbpi4" Then Wbpi4()
            If ActiveTab = "Wbpi5" Then Wbpi5()
            If ActiveTab = "Wbpi6" Then Wbpi6()
            If ActiveTab = "Wbpi7" Then Wbpi7()
            If ActiveTab = "Wbpi8" Then Wbpi8()
            If ActiveTab = "Wbpi9" Then Wbpi9()
            If ActiveTab = "Wbpi10" Then Wbpi10()
            If ActiveTab = "Wbpi11" Then Wbpi11()
            If ActiveTab = "Wbpi12" Then Wbpi12()
            If ActiveTab = "Wbol1" Then Wbol1()
            If ActiveTab = "Wbol2" Then Wbol2()
            If ActiveTab = "Wbol3" Then Wbol3()
            If ActiveTab = "Wbol4" Then Wbol4()
            If ActiveTab = "Wbol5" Then Wbol5()
            If ActiveTab = "Wbol6" Then Wbol6()
            If ActiveTab = "Wbol7" Then Wbol7()
            If ActiveTab = "Wbol8" Then Wbol8()
            If ActiveTab = "Wbol9" Then Wbol9()
            If ActiveTab = "Wbol10" Then Wbol10()
            If ActiveTab = "Wbol11" Then Wbol11()
            If ActiveTab = "Wbol12" Then Wbol12()
            If ActiveTab = "Wbol13" Then Wbol13()
            If ActiveTab = "Piwt1" Then Piwt1()
            If ActiveTab = "Vlsw1" Then Vlsw1()
            If ActiveTab = "Vlsw2" Then Vlsw2()
            If ActiveTab = "Vlsw3" Then Vlsw3()
            If ActiveTab = "Vlsw4" Then Vlsw4()
            If ActiveTab = "Vlsw5" Then Vlsw5()
            If ActiveTab = "Vlsc1" Then Vlsc1()
            If ActiveTab = "Vlsc2" Then Vlsc2()
            If ActiveTab = "Vlsc3" Then Vlsc3()
            If ActiveTab = "Vlsc4" Then Vlsc4()
            If ActiveTab = "Vlsc5" Then Vlsc5()
            If ActiveTab = "Vlbw1" Then Vlbw1()
            If ActiveTab = "Vlbw2" Then Vlbw2()
            If ActiveTab = "Vlbw3" Then Vlbw3()
            If ActiveTab = "Vlbw4" Then Vlbw4()
            If ActiveTab = "Blnu1" Then Blnu1()
            If ActiveTab = "Blnu2" Then Blnu2()
            If ActiveTab = "Blnu3" Then Blnu3()
            If ActiveTab = "Blnu4" Then Blnu4()
            If ActiveTab = "Grtj1" Then Grtj1()
            If ActiveTab = "Grtj2" Then Grtj2()
            If ActiveTab = "Grtj3" Then Grtj3()
            If ActiveTab = "Gspr1" Then Gspr1()
            If ActiveTab = "Gspr2" Then Gspr2()
            If ActiveTab = "Gspr3" Then Gspr3()
            If ActiveTab = "Gflt1" Then Gflt1()
            If ActiveTab = "Gflt2" Then Gflt2()
            If ActiveTab = "Gflt3" Then Gflt3()
            If ActiveTab = "Flan1" Then Flan1()
            If ActiveTab = "Flan2" Then Flan2()
            If ActiveTab = "Flan3" Then Flan3()
            If ActiveTab = "Flan4" Then Flan4()
            If ActiveTab = "Flan5" Then Flan5()
            If ActiveTab = "Flan6" Then Flan6()
            If ActiveTab = "Flan7" Then Flan7()
            If ActiveTab = "Flaa1" Then Flaa1()
            If ActiveTab = "Flaa2" Then Flaa2()
            If ActiveTab = "Flap1" Then Flap1()
            If ActiveTab = "Flap2" Then Flap2()
            If ActiveTab = "Orif1" Then Orif1()
            If ActiveTab = "Orif2" Then Orif2()
            If ActiveTab = "Orif3" Then Orif3()
            If ActiveTab = "Fl6b1" Then Fl6b1()
            If ActiveTab = "Fl6b2" Then Fl6b2()
            If ActiveTab = "Flbx1" Then Flbx1()
            If ActiveTab = "Flbx2" Then Flbx2()
            If ActiveTab = "Flre1" Then Flre1()
            If ActiveTab = "Flre2" Then Flre2()
            If ActiveTab = "Flco1" Then Flco1()
            If ActiveTab = "Flco2" Then Flco2()
            If ActiveTab = "Flco3" Then Flco3()
            If ActiveTab = "Fldi1" Then Fldi1()
            If ActiveTab = "Fldi2" Then Fldi2()
            If ActiveTab = "Fldi3" Then Fldi3()
            If ActiveTab = "Fldi4" Then Fldi4()
            If ActiveTab = "Fldi5" Then Fldi5()
            If ActiveTab = "Flhb1" Then Flhb1()
            If ActiveTab = "Flbs1" Then Flbs1()
            If ActiveTab = "Ftbw1" Then Ftbw1()
            If ActiveTab = "Ftbw2" Then Ftbw2()
            If ActiveTab = "Ftbw3" Then Ftbw3()
            If ActiveTab = "Ftbw4" Then Ftbw4()
            If ActiveTab = "Ftbw5" Then Ftbw5()
            If ActiveTab = "Ftbw6" Then Ftbw6()
            If ActiveTab = "Ftbw7" Then Ftbw7()
            If ActiveTab = "Ftbw8" Then Ftbw8()
            If ActiveTab = "Ftbw9" Then Ftbw9()
            If ActiveTab = "Ftbw10" Then Ftbw10()
            If ActiveTab = "Ftbw11" Then Ftbw11()
            If ActiveTab = "Ftsc1" Then Ftsc1()
            If ActiveTab = "Ftsc2" Then Ftsc2()
            If ActiveTab = "Ftsc3" Then Ftsc3()
            If ActiveTab = "Ftsc4" Then Ftsc4()
            If ActiveTab = "Ftsc5" Then Ftsc5()
            If ActiveTab = "Ftsc6" Then Ftsc6()
            If ActiveTab = "Ftsc7" Then Ftsc7()
            If ActiveTab = "Ftsc8" Then Ftsc8()
            If ActiveTab = "Ftsc9" Then Ftsc9()
            If ActiveTab = "Ftsc10" Then Ftsc10()
            If ActiveTab = "Ftsc11" Then Ftsc11()
            If ActiveTab = "Ftsc12" Then Ftsc12()
            If ActiveTab = "Ftsc13" Then Ftsc13()
            If ActiveTab = "Ftsc14" Then Ftsc14()
            If ActiveTab = "Ftsc15" Then Ftsc15()
            If ActiveTab = "Ftsc16" Then Ftsc16()
            If ActiveTab = "Ftsc17" Then Ftsc17()
            If ActiveTab = "Ftsc18" Then Ftsc18()
            If ActiveTab = "Ftsc19" Then Ftsc19()
            If ActiveTab = "Ftsc20" Then Ftsc20()
            If ActiveTab = "Ftsc21" Then Ftsc21()
            If ActiveTab = "Ftsc22" Then Ftsc22()
            If ActiveTab = "Ftsc23" Then Ftsc23()
            If ActiveTab = "Ftsc24" Then Ftsc24()
            If ActiveTab = "Ftsc25" Then Ftsc25()
            If ActiveTab = "Ftsw1" Then Ftsw1()
            If ActiveTab = "Ftsw2" Then Ftsw2()
            If ActiveTab = "Ftsw3" Then Ftsw3()
            If ActiveTab = "Ftsw4" Then Ftsw4()
            If ActiveTab = "Ftsw5" Then Ftsw5()
            If ActiveTab = "Ftsw6" Then Ftsw6()
            If ActiveTab = "Ftsw7" Then Ftsw7()
            If ActiveTab = "Ftsw8" Then Ftsw8()
            If ActiveTab = "Ftsw9" Then Ftsw9()
            If ActiveTab = "Ftsw10" Then Ftsw10()
            If ActiveTab = "Ftsw11" Then Ftsw11()
            If ActiveTab = "Ftsw12" Then Ftsw12()
            If ActiveTab = "Ftsw13" Then Ftsw13()
            If ActiveTab = "Ftsw14" Then Ftsw14()
            If ActiveTab = "Fswa1" Then Fswa1()
            If ActiveTab = "Fswa2" Then Fswa2()
            If ActiveTab = "Fswa3" Then Fswa3()
            If ActiveTab = "Vlfl1" Then Vlfl1()
            If ActiveTab = "Vlfl2" Then Vlfl2()
            If ActiveTab = "Vlfl3" Then Vlfl3()
            If ActiveTab = "Vlfl4" Then Vlfl4()
            If ActiveTab = "Vlfl5" Then Vlfl5()
            If ActiveTab = "Vlfl6" Then Vlfl6()
            If ActiveTab = "Vlfl7" Then Vlfl7()
            If ActiveTab = "Vlfl8" Then Vlfl8()
            ' Last dispatch; a new page needs its own line in this chain, and its position
            ' relative to the title assignment above decides whether its ActivityTitle reaches the
            ' window caption.
            If ActiveTab = "Pipe1" Then Pipe1()
            ' Mono does not lay a strip out again when an item's width changes, so both strips
            ' are laid out here, once the page routine has set their widths and visibility.
            frmCyvibex.StatusStrip1.PerformLayout()
            ' StatusStrip2 is laid out as well as StatusStrip1, for the same reason given above.
            frmCyvibex.StatusStrip2.PerformLayout()

        Catch ex As Exception
            ' ActiveSub takes the tab name rather than this method's name before ErrorCatch is
            ' called. An exception from loading, saving, the shared steps or a page routine skips
            ' every later step, including the status strip layout.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub

End Module
