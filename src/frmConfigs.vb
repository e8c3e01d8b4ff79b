' Settings dialog that switches the program between metric and imperial units, millimetre and inch
' pipe-size lists, and Celsius and Fahrenheit temperatures, then writes the results back through
' shared settings routines. The apply handler compares each radio-button choice with the current
' global unit value, and it converts stored values only when the choice differs, so repeating the
' same choice converts nothing. It reaches another tab's stored values by setting the shared
' ActiveTab, calling LoadSettings, editing the loaded globals and calling SaveSettings. TempTab
' holds the original tab so it can be restored and reloaded afterward. FormClosing clears the
' shared SettingsFormOpen flag, so the flag is reset however the dialog is closed.
Option Strict Off

Public Class frmConfigs
    ''' <summary>
    ''' Runs for any close, whether from a button's Me.Close() or the window's own close box, so the
    ''' flag marking the dialog as open is cleared on each of these paths.
    ''' </summary>
    Private Sub frmConfigs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SettingsFormOpen = False
    End Sub
    Private Sub frmConfigs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Centers the dialog over frmCyvibex. With Option Strict Off the halves are Doubles
        ' converted back to Integer. Example: Top 100, Height 600, dialog Height 500 gives 100 +
        ' 300 - 250 = 150.
        Me.Top = frmCyvibex.Top + (frmCyvibex.Height / 2) - (Me.Height / 2)
        Me.Left = frmCyvibex.Left + (frmCyvibex.Width / 2) - (Me.Width / 2)
        DesigConfigsLabels()

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ConfigsOption1 = True Then

            If Units = "Imperial" Then

                If ActiveTab = "Piwt1" Then
                    Convert_WT_Inch_to_Metric()
                End If

                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()


            End If

            DimFactor = 1

        Else

            If Units = "Metric" Then

                If ActiveTab = "Piwt1" Then
                    Convert_WT_Metric_to_Inch()
                End If

                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()



            End If
            Units = "Imperial"

        End If

        If ConfigsOption3 = True Then

            If ListUnits = "Millimeters" And ActiveTab = "Piwt1" Then

                Convert_Metric_to_Inch()

            End If

            ListUnits = "Inches"
            DimFactor = 25.4
            NPS = "NPS"
            DN = ""

            SaveSettings()

        Else

            If ListUnits = "Inches" And ActiveTab = "Piwt1" Then

                Convert_Inch_to_Metric()

            End If

            ListUnits = "Millimeters"
            NPS = ""
            DN = "DN"

            SaveSettings()

        End If


        If ConfigsOption5 = True Then

            If DegUnits = "Fahrenheit" Then
                'Convert to celsious
                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            DegUnits = "Celsius"
        Else

            If DegUnits = "Celsius" Then
                'convert to Fahrenheit


                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            DegUnits = "Fahrenheit"
        End If


        SaveSettings()

        ActiveComboStyle = ""

        SaveConfigs()
        LoadConfigs()
        Clicker()

        SettingsFormOpen = False
        Me.Close()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SettingsFormOpen = False

        Me.Close()

    End Sub


    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        SettingsFormOpen = False

    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Close()

    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SettingsFormOpen = False
        Me.Close()
    End Sub

    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If ConfigsOption1 = True Then

            If Units = "Imperial" Then

                If ActiveTab = "Piwt1" Then
                    Convert_WT_Inch_to_Metric()
                End If

                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

            End If
            Units = "Metric"

            DimFactor = 1

        Else

            If Units = "Metric" Then

                If ActiveTab = "Piwt1" Then
                    Convert_WT_Metric_to_Inch()
                End If

                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()



            End If
            Units = "Imperial"


        End If

        If ConfigsOption3 = True Then

            If ListUnits = "Millimeters" And ActiveTab = "Piwt1" Then

                Convert_Metric_to_Inch()

            End If

            ListUnits = "Inches"
            DimFactor = 25.4
            NPS = "NPS"
            DN = ""

            SaveSettings()

        Else

            If ListUnits = "Inches" And ActiveTab = "Piwt1" Then

                Convert_Inch_to_Metric()

            End If

            ListUnits = "Millimeters"
            NPS = ""
            DN = "DN"

            SaveSettings()

        End If


        If ConfigsOption5 = True Then

            If DegUnits = "Fahrenheit" Then
                'Convert to celsious
                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            DegUnits = "Celsius"
        Else

            If DegUnits = "Celsius" Then
                'convert to Fahrenheit


                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            DegUnits = "Fahrenheit"
        End If

        SaveSettings()

        ActiveComboStyle = ""

        SaveConfigs()
        LoadConfigs()
        Clicker()

        SettingsFormOpen = False
        Me.Close()

    End Sub

    Private Sub Close2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Close1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Applies the three radio-button groups in a fixed order: units, then pipe sizes, then
    ''' temperature, and then saves and closes. The order matters for DimFactor. The units block
    ''' sets it to 1 for metric, the pipe-size block then overwrites it with 25.4 when inch sizes
    ''' are chosen, and the millimetre branch leaves the earlier value in place. Example: metric
    ''' units with inch pipe sizes ends with DimFactor 25.4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        'Units:
        If RadioButton1.Checked = True Then
            ' Only a real change away from Imperial runs this block; if Units is already Metric it
            ' is skipped, so stored values are not converted a second time.
            If Units = "Imperial" Then

                ' The conversion is called only when Piwt1 is the active tab. SaveSettings runs
                ' right after it, before ActiveTab is pointed at another tab, so the converted
                ' values are stored under Piwt1.
                If ActiveTab = "Piwt1" Then
                    Convert_WT_Inch_to_Metric()
                    SaveSettings()
                End If

                ' TempTab remembers the current tab. Fxly1 and Fxly2 are each loaded, have Length
                ' reset to a fixed value (100000 here, 4000 in the imperial branch) and saved. The
                ' original tab is reloaded last so the globals again hold its values.
                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 100000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()


            End If
            ' Units and DimFactor are assigned outside the conversion block, so they take the new
            ' values even when no conversion was needed.
            Units = "Metric"

            DimFactor = 1
            ' Fractionize is reset to No in both unit branches and only turned back on below.
            Fractionize = "No"
        Else
            If Units = "Metric" Then

                If ActiveTab = "Piwt1" Then
                    Convert_WT_Metric_to_Inch()
                    SaveSettings()
                End If

                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                Length = 4000
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()



            End If
            Units = "Imperial"
            Fractionize = "No"
        End If
        ' This is checked after both unit branches, so RadioButton7 sets Fractionize to Yes
        ' whatever unit was chosen, overriding the No set above.
        If RadioButton7.Checked = True Then
            Fractionize = "Yes"
        End If

        'Pipe sizes:
        If RadioButton3.Checked = True Then
            ' The active Piwt1 values are converted to inches only when switching from
            ' Millimeters. Because VB's And does not short-circuit, both comparisons are always
            ' evaluated.
            If ListUnits = "Millimeters" And ActiveTab = "Piwt1" Then

                Convert_Metric_to_Inch()

            End If

            ListUnits = "Inches"
            DimFactor = 25.4
            NPS = "NPS"
            DN = ""

            ' Unlike the unit and temperature blocks, the Fswa1 and Fswa2 reset below runs on
            ' every apply, not only on a change. Both tabs get PipeNominalBore2 2 and
            ' PipeReducedSize 1 here, or 50 and 25 in the millimetre branch. The current tab is
            ' saved first so its pending changes are stored before another tab is loaded.
            TempTab = ActiveTab
            SaveSettings()
            ActiveTab = "Fswa1"
            LoadSettings()
            PipeNominalBore2 = 2
            PipeReducedSize = 1
            SaveSettings()
            ActiveTab = "Fswa2"
            LoadSettings()
            PipeNominalBore2 = 2
            PipeReducedSize = 1
            SaveSettings()
            ActiveTab = TempTab
            ' Reloading the original tab and then saving it again leaves that tab's globals and
            ' stored values matching after visiting the Fswa tabs.
            LoadSettings()
            SaveSettings()

        Else
            If ListUnits = "Inches" And ActiveTab = "Piwt1" Then

                Convert_Inch_to_Metric()

            End If

            ' NPS and DN swap which prefix is non-empty: DN holds text for millimetres and NPS
            ' holds text for inches.
            ListUnits = "Millimeters"
            NPS = ""
            DN = "DN"

            TempTab = ActiveTab
            SaveSettings()
            ActiveTab = "Fswa1"
            LoadSettings()
            PipeNominalBore2 = 50
            PipeReducedSize = 25
            SaveSettings()
            ActiveTab = "Fswa2"
            LoadSettings()
            PipeNominalBore2 = 50
            PipeReducedSize = 25
            SaveSettings()
            ActiveTab = TempTab
            LoadSettings()
            SaveSettings()

        End If

        'Temerature
        If RadioButton5.Checked = True Then

            ' Converts only when leaving Fahrenheit, for both Fxly tabs. Example: DesTemp 212
            ' becomes (212 - 32) / 1.8 = 100, and AmbTemp 68 becomes (68 - 32) / 1.8 = 20.
            If DegUnits = "Fahrenheit" Then
                'Convert to celsious
                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp - 32) / 1.8
                AmbTemp = (AmbTemp - 32) / 1.8
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            DegUnits = "Celsius"
        Else

            ' This is the inverse of the Celsius branch: 100 becomes 100 * 1.8 + 32 = 212. It
            ' likewise runs only when DegUnits actually changes, and the original tab is reloaded
            ' and saved again at the end.
            If DegUnits = "Celsius" Then
                'convert to Fahrenheit


                TempTab = ActiveTab


                ActiveTab = "Fxly1"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = "Fxly2"
                LoadSettings()
                DesTemp = (DesTemp * 1.8) + 32
                AmbTemp = (AmbTemp * 1.8) + 32
                SaveSettings()

                ActiveTab = TempTab
                LoadSettings()

                SaveSettings()
            End If
            ' DegUnits is set after the conversion so the guard above sees the old unit; setting
            ' it first would make the comparison skip the conversion.
            DegUnits = "Fahrenheit"
        End If

        ' Final save of the restored tab. It runs whether or not any conversion happened, so the
        ' pipe-size and unit globals set above are stored for that tab.
        SaveSettings()

        ActiveComboStyle = ""

        ' SaveConfigs runs before LoadConfigs, so the read follows the write, and Clicker is
        ' called only after both have finished.
        SaveConfigs()
        LoadConfigs()
        Clicker()

        ' Clearing the flag here matches what FormClosing also does once Me.Close() starts closing
        ' the form.
        SettingsFormOpen = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel path: closes without calling any conversion, SaveSettings or SaveConfigs, so nothing
    ''' selected on the radio buttons is applied.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SettingsFormOpen = False
        Me.Close()
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    Private Sub RadioButton1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub
End Class
