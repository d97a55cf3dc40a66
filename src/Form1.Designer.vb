<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label1 = New System.Windows.Forms.Label
        Me.decValue = New System.Windows.Forms.TextBox
        Me.hexValue = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.binValue = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Hint1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SysTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DEC"
        '
        'decValue
        '
        Me.decValue.Location = New System.Drawing.Point(57, 6)
        Me.decValue.MaxLength = 5
        Me.decValue.Name = "decValue"
        Me.decValue.Size = New System.Drawing.Size(135, 20)
        Me.decValue.TabIndex = 1
        '
        'hexValue
        '
        Me.hexValue.Location = New System.Drawing.Point(57, 32)
        Me.hexValue.MaxLength = 4
        Me.hexValue.Name = "hexValue"
        Me.hexValue.Size = New System.Drawing.Size(135, 20)
        Me.hexValue.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "HEX"
        '
        'binValue
        '
        Me.binValue.Location = New System.Drawing.Point(57, 58)
        Me.binValue.MaxLength = 16
        Me.binValue.Name = "binValue"
        Me.binValue.Size = New System.Drawing.Size(135, 20)
        Me.binValue.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "BIN"
        '
        'Hint1
        '
        Me.Hint1.AutomaticDelay = 150
        '
        'SysTray
        '
        Me.SysTray.Icon = CType(resources.GetObject("SysTray.Icon"), System.Drawing.Icon)
        Me.SysTray.Text = "BinHexDec Calculator"
        Me.SysTray.Visible = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(213, 83)
        Me.Controls.Add(Me.binValue)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.hexValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.decValue)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BinHexDec Converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents decValue As System.Windows.Forms.TextBox
    Friend WithEvents hexValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents binValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Hint1 As System.Windows.Forms.ToolTip
    Friend WithEvents SysTray As System.Windows.Forms.NotifyIcon

End Class
