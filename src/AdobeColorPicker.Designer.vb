<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdobeColorPicker
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Color2DBox1 = New Themenmanagement.Color2DBox
        Me.VerticalColorSlider1 = New Themenmanagement.VerticalColorSlider
        Me.RadioButtonHue = New System.Windows.Forms.RadioButton
        Me.RadioButtonSat = New System.Windows.Forms.RadioButton
        Me.RadioButtonBrightness = New System.Windows.Forms.RadioButton
        Me.RadioButtonRed = New System.Windows.Forms.RadioButton
        Me.RadioButtonGreen = New System.Windows.Forms.RadioButton
        Me.RadioButtonBlue = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'Color2DBox1
        '
        Me.Color2DBox1.Color = System.Drawing.Color.Red
        Me.Color2DBox1.Location = New System.Drawing.Point(3, 6)
        Me.Color2DBox1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Color2DBox1.Name = "Color2DBox1"
        Me.Color2DBox1.Size = New System.Drawing.Size(258, 258)
        Me.Color2DBox1.TabIndex = 0
        Me.Color2DBox1.Text = "Color2DBox1"
        '
        'VerticalColorSlider1
        '
        Me.VerticalColorSlider1.Color = System.Drawing.Color.Red
        Me.VerticalColorSlider1.Location = New System.Drawing.Point(267, 3)
        Me.VerticalColorSlider1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.VerticalColorSlider1.Name = "VerticalColorSlider1"
        Me.VerticalColorSlider1.Size = New System.Drawing.Size(40, 264)
        Me.VerticalColorSlider1.TabIndex = 1
        Me.VerticalColorSlider1.Text = "VerticalColorSlider1"
        '
        'RadioButtonHue
        '
        Me.RadioButtonHue.Location = New System.Drawing.Point(313, 8)
        Me.RadioButtonHue.Name = "RadioButtonHue"
        Me.RadioButtonHue.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonHue.TabIndex = 92
        Me.RadioButtonHue.Text = "H"
        '
        'RadioButtonSat
        '
        Me.RadioButtonSat.Location = New System.Drawing.Point(313, 46)
        Me.RadioButtonSat.Name = "RadioButtonSat"
        Me.RadioButtonSat.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonSat.TabIndex = 93
        Me.RadioButtonSat.Text = "S"
        '
        'RadioButtonBrightness
        '
        Me.RadioButtonBrightness.Location = New System.Drawing.Point(313, 84)
        Me.RadioButtonBrightness.Name = "RadioButtonBrightness"
        Me.RadioButtonBrightness.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonBrightness.TabIndex = 94
        Me.RadioButtonBrightness.Text = "B"
        '
        'RadioButtonRed
        '
        Me.RadioButtonRed.Location = New System.Drawing.Point(313, 162)
        Me.RadioButtonRed.Name = "RadioButtonRed"
        Me.RadioButtonRed.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonRed.TabIndex = 95
        Me.RadioButtonRed.Text = "R"
        '
        'RadioButtonGreen
        '
        Me.RadioButtonGreen.Location = New System.Drawing.Point(313, 200)
        Me.RadioButtonGreen.Name = "RadioButtonGreen"
        Me.RadioButtonGreen.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonGreen.TabIndex = 96
        Me.RadioButtonGreen.Text = "G"
        '
        'RadioButtonBlue
        '
        Me.RadioButtonBlue.Location = New System.Drawing.Point(313, 238)
        Me.RadioButtonBlue.Name = "RadioButtonBlue"
        Me.RadioButtonBlue.Size = New System.Drawing.Size(37, 17)
        Me.RadioButtonBlue.TabIndex = 97
        Me.RadioButtonBlue.Text = "B"
        '
        'AdobeColorPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RadioButtonHue)
        Me.Controls.Add(Me.RadioButtonSat)
        Me.Controls.Add(Me.RadioButtonBrightness)
        Me.Controls.Add(Me.RadioButtonRed)
        Me.Controls.Add(Me.RadioButtonGreen)
        Me.Controls.Add(Me.RadioButtonBlue)
        Me.Controls.Add(Me.VerticalColorSlider1)
        Me.Controls.Add(Me.Color2DBox1)
        Me.Name = "AdobeColorPicker"
        Me.Size = New System.Drawing.Size(353, 272)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Color2DBox1 As Color2DBox
    Friend WithEvents VerticalColorSlider1 As VerticalColorSlider
    Private WithEvents RadioButtonHue As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonSat As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonBrightness As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonRed As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonGreen As System.Windows.Forms.RadioButton
    Private WithEvents RadioButtonBlue As System.Windows.Forms.RadioButton

End Class
