<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChecker
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TimerUnits = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFaceType = New System.Windows.Forms.Timer(Me.components)
        Me.TimerASMEClass = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAPIRating = New System.Windows.Forms.Timer(Me.components)
        Me.TimerDINClass = New System.Windows.Forms.Timer(Me.components)
        Me.TimerTableClass = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRating = New System.Windows.Forms.Timer(Me.components)
        Me.TimerValveClass = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSchedule = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSize = New System.Windows.Forms.Timer(Me.components)
        Me.TimerSmallSize = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TimerUnits
        '
        Me.TimerUnits.Interval = 100
        '
        'TimerFaceType
        '
        Me.TimerFaceType.Interval = 100
        '
        'TimerASMEClass
        '
        Me.TimerASMEClass.Interval = 100
        '
        'TimerAPIRating
        '
        Me.TimerAPIRating.Interval = 100
        '
        'TimerDINClass
        '
        Me.TimerDINClass.Interval = 100
        '
        'TimerTableClass
        '
        Me.TimerTableClass.Interval = 100
        '
        'TimerRating
        '
        Me.TimerRating.Interval = 100
        '
        'TimerValveClass
        '
        Me.TimerValveClass.Interval = 100
        '
        'TimerSchedule
        '
        Me.TimerSchedule.Interval = 100
        '
        'TimerSize
        '
        Me.TimerSize.Interval = 100
        '
        'TimerSmallSize
        '
        Me.TimerSmallSize.Interval = 100
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(300, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'frmChecker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 64)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Text = "Check Current Tab"
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmChecker"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TimerUnits As System.Windows.Forms.Timer
    Friend WithEvents TimerFaceType As System.Windows.Forms.Timer
    Friend WithEvents TimerASMEClass As System.Windows.Forms.Timer
    Friend WithEvents TimerAPIRating As System.Windows.Forms.Timer
    Friend WithEvents TimerDINClass As System.Windows.Forms.Timer
    Friend WithEvents TimerTableClass As System.Windows.Forms.Timer
    Friend WithEvents TimerRating As System.Windows.Forms.Timer
    Friend WithEvents TimerValveClass As System.Windows.Forms.Timer
    Friend WithEvents TimerSchedule As System.Windows.Forms.Timer
    Friend WithEvents TimerSize As System.Windows.Forms.Timer
    Friend WithEvents TimerSmallSize As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
