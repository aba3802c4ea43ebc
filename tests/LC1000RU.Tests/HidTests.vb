' The HID part: the Declares of mdl_LC1000UDeclare called as its example calls them.
Public Class HidTests

    <Fact>
    Public Sub SleepTimeSetThroughTheDeclaresComesBack()
        Dim list(255) As Byte
        Assert.Equal(1US, LC1000U_GetAllDevice(list(0), CUShort(list.Length)))
        Assert.Equal(0US, LC1000U_Open(list(0)))
        Try
            Assert.Equal(0US, LC1000U_SetSleepTime(300, 0))
            Dim time As UShort
            Assert.Equal(0US, LC1000U_GetSleepTime(time))
            Assert.Equal(300US, time)
        Finally
            LC1000U_Close()
        End Try
    End Sub

End Class
