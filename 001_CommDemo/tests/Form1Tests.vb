' Runs Form1 against the module stand-in (stubs/i7000, module 01400600) that test.sh links as COM2
' in the working directory. Needs an X display.
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New Form1()

    Public Sub New()
        form.Show()
        ' The Open button's handler makes this call and then shows a message box.
        Assert.Equal(0, CInt(Dcon.UART.Open_Com(form.port, 9600, 8, 0, 1)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dcon.UART.Close_Com(form.port)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Send_then_Receive_shows_the_module_reply()
        form.txtSend.Text = "$012"
        form.chkAppendCR.Checked = True
        form.cmdSend.PerformClick()
        Assert.Equal("0", form.txtSendCode.Text)
        form.cmdReceive.PerformClick()
        Assert.Equal("0", form.txtRecieveCode.Text)
        Assert.StartsWith("!01400600", form.txtReceive.Text)
    End Sub

    <Fact>
    Public Sub Close_leaves_the_port_closed()
        form.cmdClose.PerformClick()
        form.txtSend.Text = "$012"
        form.cmdSend.PerformClick()
        Assert.Equal("2", form.txtSendCode.Text)
    End Sub
End Class
