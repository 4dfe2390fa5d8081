<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class test232
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TestPort = New System.IO.Ports.SerialPort(Me.components)
        Me.SvDlg = New System.Windows.Forms.SaveFileDialog()
        Me.PortTimer = New System.Windows.Forms.Timer(Me.components)
        Me.LB1 = New System.Windows.Forms.ListBox()
        Me.txtPortStatus = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnClosePort = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.tbIteration = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TestPort
        '
        Me.TestPort.PortName = "COM6"
        '
        'LB1
        '
        Me.LB1.FormattingEnabled = True
        Me.LB1.Location = New System.Drawing.Point(30, 47)
        Me.LB1.Name = "LB1"
        Me.LB1.Size = New System.Drawing.Size(139, 160)
        Me.LB1.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.LB1, "click on a port to open it")
        '
        'txtPortStatus
        '
        Me.txtPortStatus.Location = New System.Drawing.Point(192, 47)
        Me.txtPortStatus.Name = "txtPortStatus"
        Me.txtPortStatus.Size = New System.Drawing.Size(219, 20)
        Me.txtPortStatus.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "click on a port to open"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(198, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Port status"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(192, 73)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 28)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Test Port"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnClosePort
        '
        Me.btnClosePort.Location = New System.Drawing.Point(192, 141)
        Me.btnClosePort.Name = "btnClosePort"
        Me.btnClosePort.Size = New System.Drawing.Size(124, 28)
        Me.btnClosePort.TabIndex = 16
        Me.btnClosePort.Text = "close port"
        Me.ToolTip1.SetToolTip(Me.btnClosePort, "close the port")
        Me.btnClosePort.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 221)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(399, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Place female 9 pin db connector on serial port (or cable) with pins 2 and 3 jumpe" & _
            "red"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(192, 107)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 28)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Long stream"
        Me.ToolTip1.SetToolTip(Me.Button2, "sends the number of characters indicated in the text box to the right.   see por" & _
                "t status")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'tbIteration
        '
        Me.tbIteration.Location = New System.Drawing.Point(339, 107)
        Me.tbIteration.Name = "tbIteration"
        Me.tbIteration.Size = New System.Drawing.Size(60, 20)
        Me.tbIteration.TabIndex = 19
        Me.tbIteration.Text = "10000"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(132, 245)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "contact@vendor.example"
        '
        'test232
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(423, 281)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbIteration)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnClosePort)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPortStatus)
        Me.Controls.Add(Me.LB1)
        Me.KeyPreview = True
        Me.Name = "test232"
        Me.Text = "RS232 port test"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TestPort As System.IO.Ports.SerialPort
    Friend WithEvents SvDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PortTimer As System.Windows.Forms.Timer
    Friend WithEvents LB1 As System.Windows.Forms.ListBox
    Friend WithEvents txtPortStatus As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnClosePort As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents tbIteration As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
