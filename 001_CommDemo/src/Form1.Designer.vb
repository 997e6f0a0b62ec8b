Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBaud As System.Windows.Forms.TextBox
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents txtParity As System.Windows.Forms.TextBox
    Friend WithEvents txtStop As System.Windows.Forms.TextBox
    Friend WithEvents txtRecieveCode As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSendCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCheckSum As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtSendCheckSum As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendCR As System.Windows.Forms.CheckBox
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents txtReceive As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdReceive As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.txtReceive = New System.Windows.Forms.TextBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me.cmdReceive = New System.Windows.Forms.Button()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtBaud = New System.Windows.Forms.TextBox()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.txtParity = New System.Windows.Forms.TextBox()
        Me.txtStop = New System.Windows.Forms.TextBox()
        Me.txtRecieveCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSendCode = New System.Windows.Forms.TextBox()
        Me.txtCheckSum = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSendCheckSum = New System.Windows.Forms.TextBox()
        Me.chkAppendCR = New System.Windows.Forms.CheckBox()
        'txtSend
        Me.txtSend.Location = New System.Drawing.Point(240, 56)
        Me.txtSend.Size = New System.Drawing.Size(248, 22)
        Me.txtSend.Text = ""
        'txtReceive
        Me.txtReceive.Location = New System.Drawing.Point(240, 136)
        Me.txtReceive.Size = New System.Drawing.Size(248, 22)
        Me.txtReceive.Text = ""
        'cmdClose
        Me.cmdClose.Location = New System.Drawing.Point(328, 232)
        Me.cmdClose.Size = New System.Drawing.Size(168, 40)
        Me.cmdClose.Text = "Close"
        'cmdOpen
        Me.cmdOpen.Location = New System.Drawing.Point(112, 232)
        Me.cmdOpen.Size = New System.Drawing.Size(168, 40)
        Me.cmdOpen.Text = "Open"
        'cmdReceive
        Me.cmdReceive.Location = New System.Drawing.Point(48, 128)
        Me.cmdReceive.Size = New System.Drawing.Size(168, 40)
        Me.cmdReceive.Text = "Receive"
        'cmdSend
        Me.cmdSend.Location = New System.Drawing.Point(48, 48)
        Me.cmdSend.Size = New System.Drawing.Size(168, 40)
        Me.cmdSend.Text = "Send"
        'txtPort
        Me.txtPort.Location = New System.Drawing.Point(64, 296)
        Me.txtPort.Size = New System.Drawing.Size(120, 22)
        Me.txtPort.Text = "2"
        'lblPort
        Me.lblPort.Location = New System.Drawing.Point(24, 296)
        Me.lblPort.Size = New System.Drawing.Size(32, 24)
        Me.lblPort.Text = "Port"
        'Label1
        Me.Label1.Location = New System.Drawing.Point(16, 336)
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.Text = "baud"
        'Label2
        Me.Label2.Location = New System.Drawing.Point(320, 336)
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.Text = "parity"
        'Label3
        Me.Label3.Location = New System.Drawing.Point(168, 336)
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.Text = "data bits"
        'Label4
        Me.Label4.Location = New System.Drawing.Point(464, 336)
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.Text = "stop bits"
        'txtBaud
        Me.txtBaud.Location = New System.Drawing.Point(64, 336)
        Me.txtBaud.Size = New System.Drawing.Size(72, 22)
        Me.txtBaud.Text = "9600"
        'txtData
        Me.txtData.Location = New System.Drawing.Point(224, 336)
        Me.txtData.Size = New System.Drawing.Size(56, 22)
        Me.txtData.Text = "8"
        'txtParity
        Me.txtParity.Location = New System.Drawing.Point(368, 336)
        Me.txtParity.Size = New System.Drawing.Size(56, 22)
        Me.txtParity.Text = "0"
        'txtStop
        Me.txtStop.Location = New System.Drawing.Point(528, 336)
        Me.txtStop.Size = New System.Drawing.Size(64, 22)
        Me.txtStop.Text = "1"
        'txtRecieveCode
        Me.txtRecieveCode.Location = New System.Drawing.Point(512, 136)
        Me.txtRecieveCode.Size = New System.Drawing.Size(80, 22)
        Me.txtRecieveCode.Text = ""
        'Label5
        Me.Label5.Location = New System.Drawing.Point(520, 120)
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.Text = "err code"
        'Label6
        Me.Label6.Location = New System.Drawing.Point(520, 40)
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.Text = "err code"
        'txtSendCode
        Me.txtSendCode.Location = New System.Drawing.Point(512, 56)
        Me.txtSendCode.Size = New System.Drawing.Size(80, 22)
        Me.txtSendCode.Text = ""
        'txtCheckSum
        Me.txtCheckSum.Location = New System.Drawing.Point(464, 168)
        Me.txtCheckSum.Size = New System.Drawing.Size(104, 22)
        Me.txtCheckSum.Text = ""
        'Label7
        Me.Label7.Location = New System.Drawing.Point(392, 176)
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.Text = "checksum"
        'Label8
        Me.Label8.Location = New System.Drawing.Point(392, 96)
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.Text = "checksum"
        'txtSendCheckSum
        Me.txtSendCheckSum.Location = New System.Drawing.Point(464, 88)
        Me.txtSendCheckSum.Size = New System.Drawing.Size(104, 22)
        Me.txtSendCheckSum.Text = ""
        'chkAppendCR
        Me.chkAppendCR.Checked = True
        Me.chkAppendCR.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAppendCR.Location = New System.Drawing.Point(240, 32)
        Me.chkAppendCR.Size = New System.Drawing.Size(120, 16)
        Me.chkAppendCR.Text = "Append <CR>"
        'Form1
        Me.ClientSize = New System.Drawing.Size(616, 376)
        Me.Controls.Add(Me.chkAppendCR)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtSendCheckSum)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtCheckSum)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSendCode)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRecieveCode)
        Me.Controls.Add(Me.txtStop)
        Me.Controls.Add(Me.txtParity)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.txtBaud)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdReceive)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.txtReceive)
        Me.Controls.Add(Me.txtSend)
        Me.Text = "CommDemo"

    End Sub
End Class
