''' <summary>
''' The plane-analysis input boxes: which keys each kind takes, and the mouse wheel steps.
''' </summary>
Public Class InputBoxTests

    ''' <summary>
    ''' Calls the handler with a Nothing sender. A key counts as taken when the handler leaves
    ''' Handled False.
    ''' </summary>
    Private Shared Function Takes(ByVal handler As KeyPressEventHandler, ByVal key As Char) As Boolean
        Dim e As New KeyPressEventArgs(key)
        handler(Nothing, e)
        Return Not e.Handled
    End Function

    <Fact>
    Public Sub EachKindOfBoxTakesItsOwnCharacters()
        ' ChrW(8) is Backspace. N01 takes digits, point, minus and Backspace. N1P refuses point
        ' and minus, and N01P takes the point but not the minus.
        For Each key As Char In "0123456789.-" & ChrW(8)
            Assert.True(Takes(AddressOf KeyPressed_N01_Handler, key))
        Next
        Assert.False(Takes(AddressOf KeyPressed_N01_Handler, "a"c))
        Assert.True(Takes(AddressOf KeyPressed_N1P_Handler, "7"c))
        Assert.True(Takes(AddressOf KeyPressed_N1P_Handler, ChrW(8)))
        Assert.False(Takes(AddressOf KeyPressed_N1P_Handler, "."c))
        Assert.False(Takes(AddressOf KeyPressed_N1P_Handler, "-"c))
        Assert.True(Takes(AddressOf KeyPressed_N01P_Handler, "."c))
        Assert.False(Takes(AddressOf KeyPressed_N01P_Handler, "-"c))
    End Sub

    <Fact>
    Public Sub TheWheelStepsByOneOrATenthAndThePositiveBoxesStopAtZero()
        Dim box As New TextBox With {.Text = "0.5"}
        ' A Delta of -120 is one notch down. The plain box steps by 1, from 0.5 to -0.5, while the
        ' 1P box stops at 0.
        MouseWheel_1_Handler(box, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal("-0.5", box.Text)
        box.Text = "0.5"
        MouseWheel_1P_Handler(box, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal("0", box.Text)
        box.Text = "1.2"
        ' The 01P boxes step by a tenth: 1.2 rises to 1.3, and 0.05 minus 0.1 would give -0.05, so
        ' the box stops at 0.
        MouseWheel_01P_Handler(box, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        Assert.Equal("1.3", box.Text)
        box.Text = "0.05"
        MouseWheel_01P_Handler(box, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal("0", box.Text)
    End Sub
End Class
