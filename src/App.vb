Class BitArray

    ' the whole point of this class is to do the array 
    ' calculations for us
    Private numBits As Integer
    Private bytearray() As Byte

    ' if a new byte is needed to store a given number of booleans,
    ' one is allocated 
    Public Sub New(ByVal numBits As Integer)
        Me.numBits = numBits
        ' VB's / yields a Double that is rounded to the upper bound, and ReDim adds one; for 14
        ' bits, 21 / 8 = 2.625 becomes 3, giving four bytes.
        ReDim bytearray(((numBits + 7) / 8)) 'Enough bytes to store it all

    End Sub

    ' use an index property to set or return an individual bit 
    Default Public Property Item(ByVal bit As Integer) As Boolean

        ' returns true if the specified bit is on, 
        ' false if it is off
        Get

            ' we check the passed in bit and raise an error if 
            ' it is out of range
            If (bit < 0 Or bit >= numBits) Then
                Throw New ArgumentOutOfRangeException( _
                "bit must be between 0 and " & numBits)
            End If
            ' if we get here, the parameter is valid 
            Return ((bytearray(Fix(bit / 8)) And Math.Pow(2, bit Mod 8)) <> 0)

        End Get

        ' set the specified bit on or off based on value
        Set(ByVal Value As Boolean)
            ' we check the passed in bit and raise an error if 
            ' it is out of range
            If (bit < 0 Or bit >= numBits) Then
                Throw New ArgumentOutOfRangeException( _
                "bit must be between 0 and " & numBits)
            End If
            ' if we get here, the parameter is valid 
            If (Value) Then ' set the bit on 
                ' Or turns on only this bit and leaves the other bits in the byte as they were.
                bytearray(Fix(bit / 8)) = bytearray(Fix(bit / 8)) _
                        Or Math.Pow(2, bit Mod 8)
            Else ' set the bit off 
                ' And Not clears only this bit.
                bytearray(Fix(bit / 8)) = bytearray(Fix(bit / 8)) _
                        And Not Math.Pow(2, bit Mod 8)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Exercise index properties
''' </summary>
Class App
    Shared Sub Main()

        ' instantiate a bitarray object for fourteen bits
        Dim newBitArray As New BitArray(14)

        ' turn bits on using the puts property 
        Dim i As Integer
        For i = 0 To 13
            ' Bits 0 to 6 end up on and bits 7 to 13 off.
            newBitArray(i) = i < 7
        Next i

        Dim value As String

        ' check the value of all the bits using the gets property
        For i = 0 To 13
            If (newBitArray(i)) Then
                value = "On"
            Else
                value = "Off"
            End If
            Console.WriteLine("Bit {0} is {1}", i, value)
        Next i

        ' keep the console window open in debug mode
        Console.Write("Press Enter to close window...")
        Console.Read()

    End Sub
End Class
