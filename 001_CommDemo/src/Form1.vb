' Drives a command test over a serial port through Dcon.UART. Open reads the port settings from
' the text boxes and opens the port, Send turns the typed command into bytes and sends it, Receive
' reads a reply, and Close closes the port. Every handler after Open uses the shared port field,
' so Open should run first. The shared checksum field is passed to both Send_Cmd and Receive_Cmd,
' and its value is shown after each call.
Imports DCONCE
Imports DCONCE.Dcon
Imports System.Text

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region


    Public port As Byte = 2
    Public baudrate As UInt32
    Public databit As Byte = 8
    Public parity As Byte
    Public stopbit As Byte
    Public timeout As UInt16 = 500
    Public checksum As UInt16 = 0
    Public WaitTime As UInt16 = 2000
    Public ReturnMessage As String
    Public ReturnMessage1 As String


    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1())
    End Sub

#Region "button events"

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        ' These text-to-Byte assignments convert implicitly, so non-numeric text or values outside
        ' 0 to 255 throw before Open_Com runs.
        port = txtPort.Text
        baudrate = Convert.ToUInt32(txtBaud.Text)
        parity = txtParity.Text
        stopbit = txtStop.Text
        databit = txtData.Text
        ReturnMessage = Dcon.UART.Open_Com(port, baudrate, databit, parity, stopbit).ToString
        MsgBox(ReturnMessage)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Dcon.UART.Close_Com(port)

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim SendCode As UInt16
        Dim strCmd As String
        Dim ByteArr(100) As Byte

        strCmd = txtSend.Text
        If chkAppendCR.Checked Then
            strCmd = strCmd & vbCr
        End If

        ByteArr = stringToByte(strCmd)
        SendCode = Dcon.UART.Send_Cmd(port, ByteArr, checksum)
        txtSendCode.Text = Convert.ToString(SendCode)
        txtSendCheckSum.Text = Convert.ToString(checksum)

    End Sub
    Private Function stringToByte(ByVal strNew As String) As Byte()

        ' Declaring with bound Length gives Length+1 bytes, so the last byte stays 0. For example,
        ' "AB" plus CR becomes 65, 66, 13, 0.
        Dim bytes(strNew.Length) As Byte
        For i As Integer = 0 To strNew.Length - 1
            ' Characters above code 255 make Convert.ToByte throw OverflowException.
            bytes(i) = Convert.ToByte(strNew.Chars(i))
        Next
        Return bytes
    End Function


    Private Sub cmdReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReceive.Click
        Dim data(100) As Byte
        Dim ReceiveCode As UInt16

        ReceiveCode = Dcon.UART.Receive_Cmd(port, data, timeout, checksum, WaitTime)
        ' The reply text is shown only when the code is 0, but the code and checksum are shown
        ' either way.
        If (ReceiveCode = 0) Then
            ' Receive_Cmd ends the reply with a 0 byte.
            txtReceive.Text = System.Text.Encoding.ASCII.GetString(data, 0, Array.IndexOf(data, CByte(0)))
        End If
        txtRecieveCode.Text = Convert.ToString(ReceiveCode)
        txtCheckSum.Text = Convert.ToString(checksum)

    End Sub
#End Region
End Class
