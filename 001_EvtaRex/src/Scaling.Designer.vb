<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Scaling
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Scaling))
        Me.txtNSkey = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GB_Network = New System.Windows.Forms.GroupBox
        Me.txtIPaddress = New System.Windows.Forms.TextBox
        Me.cmbScale = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.cmbPort = New System.Windows.Forms.ComboBox
        Me.KEY = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbParityBits = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbDataBits = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbStopBits = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.GB_Serial = New System.Windows.Forms.GroupBox
        Me.txtPid = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVid = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GB_USB = New System.Windows.Forms.GroupBox
        Me.GB_Network.SuspendLayout()
        Me.GB_Serial.SuspendLayout()
        Me.GB_USB.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNSkey
        '
        Me.txtNSkey.Location = New System.Drawing.Point(97, 68)
        Me.txtNSkey.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNSkey.Name = "txtNSkey"
        Me.txtNSkey.Size = New System.Drawing.Size(105, 22)
        Me.txtNSkey.TabIndex = 9
        Me.txtNSkey.Text = "W"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(13, 71)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 17)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Key"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(97, 46)
        Me.txtPort.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(105, 22)
        Me.txtPort.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 49)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 17)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Port #"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 27)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 17)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "IP Address"
        '
        'GB_Network
        '
        Me.GB_Network.Controls.Add(Me.txtNSkey)
        Me.GB_Network.Controls.Add(Me.Label11)
        Me.GB_Network.Controls.Add(Me.txtPort)
        Me.GB_Network.Controls.Add(Me.Label8)
        Me.GB_Network.Controls.Add(Me.txtIPaddress)
        Me.GB_Network.Controls.Add(Me.Label10)
        Me.GB_Network.Location = New System.Drawing.Point(512, 46)
        Me.GB_Network.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GB_Network.Name = "GB_Network"
        Me.GB_Network.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GB_Network.Size = New System.Drawing.Size(273, 178)
        Me.GB_Network.TabIndex = 43
        Me.GB_Network.TabStop = False
        Me.GB_Network.Text = "Network Scale"
        '
        'txtIPaddress
        '
        Me.txtIPaddress.Location = New System.Drawing.Point(97, 22)
        Me.txtIPaddress.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtIPaddress.Name = "txtIPaddress"
        Me.txtIPaddress.Size = New System.Drawing.Size(149, 22)
        Me.txtIPaddress.TabIndex = 5
        '
        'cmbScale
        '
        Me.cmbScale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScale.FormattingEnabled = True
        Me.cmbScale.Items.AddRange(New Object() {"Select", "Serial", "USB", "NetWork Scale"})
        Me.cmbScale.Location = New System.Drawing.Point(355, 10)
        Me.cmbScale.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbScale.Name = "cmbScale"
        Me.cmbScale.Size = New System.Drawing.Size(209, 24)
        Me.cmbScale.TabIndex = 42
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(243, 12)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 17)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "Scale Type"
        '
        'txtKey
        '
        Me.txtKey.Location = New System.Drawing.Point(89, 146)
        Me.txtKey.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(132, 22)
        Me.txtKey.TabIndex = 5
        Me.txtKey.Text = "W"
        '
        'cmbPort
        '
        Me.cmbPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPort.FormattingEnabled = True
        Me.cmbPort.Items.AddRange(New Object() {"Select", "COM1", "COM2", "COM3"})
        Me.cmbPort.Location = New System.Drawing.Point(89, 21)
        Me.cmbPort.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbPort.Name = "cmbPort"
        Me.cmbPort.Size = New System.Drawing.Size(132, 24)
        Me.cmbPort.TabIndex = 33
        '
        'KEY
        '
        Me.KEY.AutoSize = True
        Me.KEY.Location = New System.Drawing.Point(11, 149)
        Me.KEY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.KEY.Name = "KEY"
        Me.KEY.Size = New System.Drawing.Size(35, 17)
        Me.KEY.TabIndex = 4
        Me.KEY.Text = "KEY"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 25)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 17)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "COM Port"
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.FormattingEnabled = True
        Me.cmbBaudRate.Items.AddRange(New Object() {"Select", "300", "600", "1200", "2400", "4800", "9600", "14400", "28800", "36000", "115200"})
        Me.cmbBaudRate.Location = New System.Drawing.Point(89, 46)
        Me.cmbBaudRate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(132, 24)
        Me.cmbBaudRate.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 49)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 17)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Baud Rate"
        '
        'cmbParityBits
        '
        Me.cmbParityBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParityBits.FormattingEnabled = True
        Me.cmbParityBits.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cmbParityBits.Location = New System.Drawing.Point(89, 71)
        Me.cmbParityBits.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbParityBits.Name = "cmbParityBits"
        Me.cmbParityBits.Size = New System.Drawing.Size(132, 24)
        Me.cmbParityBits.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 74)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 17)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Parity Bits"
        '
        'cmbDataBits
        '
        Me.cmbDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBits.FormattingEnabled = True
        Me.cmbDataBits.Items.AddRange(New Object() {"7", "8", "9"})
        Me.cmbDataBits.Location = New System.Drawing.Point(89, 96)
        Me.cmbDataBits.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbDataBits.Name = "cmbDataBits"
        Me.cmbDataBits.Size = New System.Drawing.Size(132, 24)
        Me.cmbDataBits.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 98)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Data Bits"
        '
        'cmbStopBits
        '
        Me.cmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBits.FormattingEnabled = True
        Me.cmbStopBits.Items.AddRange(New Object() {"1", "2", "3"})
        Me.cmbStopBits.Location = New System.Drawing.Point(89, 121)
        Me.cmbStopBits.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbStopBits.Name = "cmbStopBits"
        Me.cmbStopBits.Size = New System.Drawing.Size(132, 24)
        Me.cmbStopBits.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 123)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 17)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Stop Bits"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(309, 245)
        Me.btnTest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(100, 28)
        Me.btnTest.TabIndex = 39
        Me.btnTest.Text = "&Test"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(417, 245)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 28)
        Me.btnSave.TabIndex = 38
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GB_Serial
        '
        Me.GB_Serial.Controls.Add(Me.txtKey)
        Me.GB_Serial.Controls.Add(Me.cmbPort)
        Me.GB_Serial.Controls.Add(Me.KEY)
        Me.GB_Serial.Controls.Add(Me.Label7)
        Me.GB_Serial.Controls.Add(Me.cmbBaudRate)
        Me.GB_Serial.Controls.Add(Me.Label6)
        Me.GB_Serial.Controls.Add(Me.cmbParityBits)
        Me.GB_Serial.Controls.Add(Me.Label5)
        Me.GB_Serial.Controls.Add(Me.cmbDataBits)
        Me.GB_Serial.Controls.Add(Me.Label4)
        Me.GB_Serial.Controls.Add(Me.cmbStopBits)
        Me.GB_Serial.Controls.Add(Me.Label3)
        Me.GB_Serial.Location = New System.Drawing.Point(16, 46)
        Me.GB_Serial.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GB_Serial.Name = "GB_Serial"
        Me.GB_Serial.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GB_Serial.Size = New System.Drawing.Size(243, 178)
        Me.GB_Serial.TabIndex = 40
        Me.GB_Serial.TabStop = False
        Me.GB_Serial.Text = "Serial Scale"
        '
        'txtPid
        '
        Me.txtPid.Location = New System.Drawing.Point(89, 43)
        Me.txtPid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtPid.Name = "txtPid"
        Me.txtPid.Size = New System.Drawing.Size(105, 22)
        Me.txtPid.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Product ID"
        '
        'txtVid
        '
        Me.txtVid.Location = New System.Drawing.Point(89, 20)
        Me.txtVid.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtVid.Name = "txtVid"
        Me.txtVid.Size = New System.Drawing.Size(105, 22)
        Me.txtVid.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 25)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Vendor ID"
        '
        'GB_USB
        '
        Me.GB_USB.Controls.Add(Me.txtPid)
        Me.GB_USB.Controls.Add(Me.Label2)
        Me.GB_USB.Controls.Add(Me.txtVid)
        Me.GB_USB.Controls.Add(Me.Label1)
        Me.GB_USB.Location = New System.Drawing.Point(271, 46)
        Me.GB_USB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GB_USB.Name = "GB_USB"
        Me.GB_USB.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GB_USB.Size = New System.Drawing.Size(232, 178)
        Me.GB_USB.TabIndex = 37
        Me.GB_USB.TabStop = False
        Me.GB_USB.Text = "USB Scale"
        '
        'Scaling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(803, 294)
        Me.Controls.Add(Me.GB_Network)
        Me.Controls.Add(Me.cmbScale)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.GB_Serial)
        Me.Controls.Add(Me.GB_USB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "Scaling"
        Me.Text = "xCarrier Scale Configuration"
        Me.GB_Network.ResumeLayout(False)
        Me.GB_Network.PerformLayout()
        Me.GB_Serial.ResumeLayout(False)
        Me.GB_Serial.PerformLayout()
        Me.GB_USB.ResumeLayout(False)
        Me.GB_USB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNSkey As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GB_Network As System.Windows.Forms.GroupBox
    Friend WithEvents txtIPaddress As System.Windows.Forms.TextBox
    Friend WithEvents cmbScale As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents cmbPort As System.Windows.Forms.ComboBox
    Friend WithEvents KEY As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbParityBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GB_Serial As System.Windows.Forms.GroupBox
    Friend WithEvents txtPid As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVid As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GB_USB As System.Windows.Forms.GroupBox
End Class
