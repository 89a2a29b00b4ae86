''' <summary>
''' Verifies that App.Main prints bits 0 to 6 as On and 7 to 13 as Off, followed by an Enter prompt.
''' Also checks that setting or clearing one bit leaves the others alone and that out-of-range
''' indices throw.
''' </summary>
Public Class AppTests

    <Fact>
    Public Sub MainPrintsEachBitThenWaitsForEnter()
        Dim output As New StringWriter()
        ' A single newline on input gives the wait for Enter a line to read, so Main can finish.
        Console.SetIn(New StringReader(Environment.NewLine))
        Console.SetOut(output)
        App.Main()

        Dim expected As String = ""
        For i As Integer = 0 To 13
            expected &= "Bit " & i & " is " & If(i < 7, "On", "Off") & Environment.NewLine
        Next
        Assert.Equal(expected & "Press Enter to close window...", output.ToString())
    End Sub

    <Fact>
    Public Sub SettingAndClearingABitLeavesTheOthers()
        Dim bits As New BitArray(12)
        bits(3) = True
        bits(9) = True
        bits(4) = True
        ' Bit 4 is set and then cleared, so only bits 3 and 9 should stay true.
        bits(4) = False
        For i As Integer = 0 To 11
            Assert.Equal(i = 3 Or i = 9, bits(i))
        Next
    End Sub

    <Fact>
    Public Sub IndexOutsideTheBitsThrows()
        Dim bits As New BitArray(14)
        ' -1 and 14 sit just below and just above the valid indices 0 to 13.
        For Each bit As Integer In {-1, 14}
            Assert.Throws(Of ArgumentOutOfRangeException)(Function() bits(bit))
            Assert.Throws(Of ArgumentOutOfRangeException)(Sub() bits(bit) = True)
        Next
    End Sub
End Class
