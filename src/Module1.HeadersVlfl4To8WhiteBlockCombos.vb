Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Drawing.Printing
Imports System.Security
Imports System.String
Partial Module Module1

    Public Sub Vlfl4Headers()
        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' Val gives 0 for blank or non-numeric text, so a missing weight shows as 0. Example:
            ' "12.5" * 2.2046 = 27.5575, which rounds to 27.56.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            ' Copies the facing-dependent column into column 13 of the current size row, so column
            ' 13 holds the value for the chosen facing. With FaceIndex 0 it reads column 2, with 1
            ' column 3. This reruns on every header refresh.
            ActiveDba(1, MainSize, 13) = ActiveDba(1, MainSize, 2 + FaceIndex)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            ' Keeps the note 8 px above the status strip, whatever the form height.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Control Dimensions are Approximate"
            frmCyvibex.Label7.Text = ""

        Catch
            ' ActiveSub is set to the current tab before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Vlfl5Headers()
        Try
            'ASME Valves
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' check valves"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Width must be set before Left, because Left is worked out from it. Example: a strip
            ' at left 0 and 800 wide gives Label7 a width of 400 and a Left of 392, right-aligned
            ' with an 8 px margin.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Vlfl6Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' This table keeps the weight in column 12, not 11.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ""
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Vlfl7Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            ' Wafer tables keep the weight in column 16, and the title here leaves out Face.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 16)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            ' The length from column 18 goes through FormatDim and ImperialiseWereNecessary in
            ' that order. The inch sign is added only after both calls.
            TempString = ActiveDba(1, MainSize, 18)
            FormatDim()
            ImperialiseWereNecessary()
            TempString = TempString & Inchsign
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' The doubled quote puts a literal inch mark after the UNC size.
            frmCyvibex.Label6.Text = "Stud Bolts: " & ActiveDba(1, MainSize, 11) & "qty x " & ActiveDba(1, MainSize, 17) & "  (or " & ActiveDba(1, MainSize, 12) & """ UNC)  x " & TempString & " Long"
            ' Each label is stacked 8 px above the one below it. Label6.Top has to be set before
            ' Label5 uses it, and Label5 before Label4.
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "Only the face-to-face dimension is standardized by ASME"
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "Steel Offset Seat Style"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Vlfl8Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 16)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            TempString = ActiveDba(1, MainSize, 18)
            FormatDim()
            ImperialiseWereNecessary()
            TempString = TempString & Inchsign
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Bolts: " & ActiveDba(1, MainSize, 11) & "qty x " & ActiveDba(1, MainSize, 17) & "  (or " & ActiveDba(1, MainSize, 12) & """ UNC)"

            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "Only the face-to-face dimension is standardized by ASME"
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "Steel Offset Seat Style"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub WhiteBlock()
        Try

            'using the size and location of the points we have defined,
            'we have to create a picture object to hold our drawing
            'so we can paint to screen once drawing is complete
            'In addition to creating the bitmap to contain our drawing,
            'we also need to create a graphics object to do our drawing
            'both objects can be created by one line with statement
            'Graphics.FromImage(bitmap), using .NET built in object
            'properties
            'OK, In order to draw to screen without flickering
            'we need to do our drawing on a Bitmap object
            'once our drawing is complete, we simply pass out bitmap to the screen

            'first create an instance of Graphics object with .NET property
            'next, create an instance of Bitmap object with .NET property
            'the bitmap object is passed the size (X width, Y height)
            'Now Create a Graphics object using .NET property
            ' this is how we do our drawing to

            'the form object, and the device context the form lives on
            'ie has display process to screen

            'Set up drawing object properties
            'all we use at moment is a red pen
            'create an intance of Font using the common properties
            'we will use Verdana bold for general printing of info
            'set up our tab spacing
            'create an instance of the string format object
            'and create another instance of the string format object
            'create an instance of the solid brush object set to white

            Dim MypenRed As New Pen(Color.Red)
            Dim MyGraphics As Graphics = frmCyvibex.CreateGraphics()
            ' The bitmap is the full form size, so drawing it at 0,0 covers the whole form. It
            ' stays in b1 after this routine ends.
            If b1 IsNot Nothing Then b1.Dispose()
            b1 = New Bitmap(frmCyvibex.Width, frmCyvibex.Height, MyGraphics)
            MyGraphics.Dispose()
            MyGraphics = Graphics.FromImage(b1)
            Dim MyFont1 As New Font("Verdana", 16, FontStyle.Bold)
            Dim MyFont2 As New Font("Verdana", 28, FontStyle.Bold)

            Dim MyNavy As New SolidBrush(Color.FromArgb(0, 0, 68))
            Dim MySFC As New StringFormat(StringFormatFlags.NoClip)
            Dim MySFR As New StringFormat(StringFormatFlags.NoClip)
            Dim MyWhitebrush As New SolidBrush(Color.White)

            '*************set up coordinate*******************************

            GoldenRatio = 0.6466
            MyGraphics.RotateTransform(0.0!)
            FormWidth1 = frmCyvibex.Width
            FormHeight1 = frmCyvibex.Height
            frmRatio = FormHeight1 / FormWidth1
            ' Taller forms scale by width and wider forms by height. Example: a 1067 x 600 form
            ' has ratio 0.562, so Factor = 600 / 690 ≈ 0.87 and ScaleFactor ≈ 0.52. When the ratio
            ' equals GoldenRatio exactly, neither line runs and Factor keeps its previous value.
            If frmRatio > GoldenRatio Then Factor = frmCyvibex.Width / 1067
            If frmRatio < GoldenRatio Then Factor = frmCyvibex.Height / 690
            ScaleFactor = 0.6 * Factor

            '***general scaling and translation values for drawing
            FormWidth1 = frmCyvibex.Width
            FormHeight1 = frmCyvibex.Height
            frmRatio = FormHeight1 / FormWidth1

            ' The translation is applied before the scale, so these offsets are in form pixels and
            ' ScaleFactor does not shrink them.
            MyGraphics.TranslateTransform(FormWidth1 / 2 - 533 * Factor, 10 + (FormHeight1 / 2 - 250 * Factor))
            MyGraphics.ScaleTransform(ScaleFactor, ScaleFactor)

            MySFC.LineAlignment = StringAlignment.Near
            MySFC.Alignment = StringAlignment.Center
            MySFR.LineAlignment = StringAlignment.Far
            MySFR.Alignment = StringAlignment.Far


            With MyGraphics
                ' The rectangle is oversized in scaled units so that it still covers the whole
                ' bitmap after the translation and the shrink by ScaleFactor.
                .FillRectangle(MyWhitebrush, -200, -200, frmCyvibex.Width * 3, frmCyvibex.Height * 3)
            End With

            MypenRed.Dispose()
            MyGraphics.Dispose()
            MyFont1.Dispose()
            MyFont2.Dispose()
            MyNavy.Dispose()
            MySFC.Dispose()
            MySFR.Dispose()
            MyWhitebrush.Dispose()
            ' Anything drawn through CreateGraphics is not kept by the form, so the next repaint
            ' of that area erases it.
            Using FormGraphics As Graphics = frmCyvibex.CreateGraphics()
                FormGraphics.DrawImage(b1, 0, 0)
            End Using
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub ClearHeaderText()
        Try

            ' Only the text is blanked. Positions and widths set by the header routines stay as
            ' they were.
            frmCyvibex.Label1.Text = ""
            frmCyvibex.Label2.Text = ""
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ""
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub DesigCombos()
        Try

            ' Clearing first stops repeated calls from adding the same entries twice.
            frmCyvibex.ToolStripComboBox6.Items.Clear()
            frmCyvibex.ToolStripComboBox6.BeginUpdate()
            frmCyvibex.ToolStripComboBox6.Items.Add("ExportForAPPS")
            frmCyvibex.ToolStripComboBox6.Items.Add("ExportForSAAS")
            frmCyvibex.ToolStripComboBox6.Items.Add("LoadIcon")
            frmCyvibex.ToolStripComboBox6.Items.Add("Load Dxf")
            frmCyvibex.ToolStripComboBox6.Items.Add("View Database 1")
            frmCyvibex.ToolStripComboBox6.Items.Add("View Database 2")
            frmCyvibex.ToolStripComboBox6.Items.Add("View Database 3")
            frmCyvibex.ToolStripComboBox6.Items.Add("Check Current Tab")
            frmCyvibex.ToolStripComboBox6.Items.Add("Initialize for distribution")
            frmCyvibex.ToolStripComboBox6.Items.Add("Save Default Tabs")
            frmCyvibex.ToolStripComboBox6.Items.Add("UploadUserFilePerl")
            frmCyvibex.ToolStripComboBox6.EndUpdate()
            ' Set after EndUpdate. "Maint" is not in the list, so it shows only as the caption.
            frmCyvibex.ToolStripComboBox6.Text = "Maint"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
