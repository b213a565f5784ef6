''' <summary>
''' Decodes a hex-encoded string back to text using a key-driven permutation table. GetSeed turns
''' the key into a starting number, and RollNumber multiplies it with signed 32-bit wraparound.
''' sp_Decrypt uses that sequence to shuffle a 256-entry table, then XORs each later hex byte of the
''' input with successive table entries, starting at the position named by the first hex byte.
''' Decrypt is the entry point that supplies the module's key, and the text comes back through the
''' ByRef RAW argument.
''' </summary>
Module modDecrypt

    Private Const OFFSET_4 As Double = 4294967296 '2 to pow 32
    Private Const MAXINT_4 As Double = 2147483647
    Private Const MININT_4 As Double = -2147483648
    Private Const OFFSET_2 As Integer = 65536
    Private Const MAXINT_2 As Short = 32767
    Private Const ROTORSZ As Short = 256
    Private Const MASK As Short = 255

    Private Const EncryptionKey As Integer = 95695855

    ''' <summary>
    ''' Argument order is reversed relative to sp_Decrypt: encoded text comes first here and the
    ''' output second.
    ''' </summary>
    Public Function Decrypt(ByVal HashedValue As String, ByRef RAWValue As String) As Integer
        Decrypt = sp_Decrypt(RAWValue, HashedValue, EncryptionKey)
    End Function

    Public Function sp_Decrypt(ByRef RAW As String, ByRef ENC As String, ByRef Key As Integer) As Integer
        Dim sTmp As String
        Dim iChecksum As Short
        Dim T As Integer
        Dim I As Integer
        Dim K As Integer
        Dim idx As Double
        Dim idx2 As Double
        Dim idx3 As Double
        Dim Seed As Double
        ' Entries are numeric strings that are converted back to numbers implicitly when swapped
        ' and when XORed.
        Dim rotor(0 To 256) As String
        Dim t1 As Double

        Dim Rnd(0 To 12) As String

        Rnd(0) = "R"
        Rnd(1) = "U"
        Rnd(2) = "G"
        Rnd(3) = "N"
        Rnd(4) = "C"
        Rnd(5) = "M"
        Rnd(6) = "#"
        Rnd(7) = "$"
        Rnd(8) = "A"
        Rnd(9) = "O"
        Rnd(10) = "D"
        Rnd(11) = "S"
        Rnd(12) = vbNullChar
        Seed = GetSeed(Key)

        ' Positions 0-127 start with their own index and positions 128-255 with index minus 128,
        ' so each value 0-127 appears twice.
        For I = 0 To 255
            If I > 127 Then
                rotor(I) = CStr(I - 128)
            Else
                rotor(I) = CStr(I)
            End If
        Next

        ' Shuffles from the top down: each pass masks the rolled seed to its low 8 bits, reduces
        ' that modulo the remaining span, and swaps that entry with position 255 - I; at I = 0 the
        ' span is 256, at I = 255 only index 0 remains.
        For I = 0 To 255
            ' Multiplies the seed by 5 with wraparound and adds a character code from Rnd, cycling
            ' through its 13 entries.
            Seed = RollNumber(Seed, 5) + Asc(Rnd(I Mod 13))
            ' VB Mod keeps the dividend's sign, so adding 2^32 makes a negative remainder positive
            ' before And64 masks it.
            idx3 = OFFSET_4 + Seed Mod 65521
            idx2 = 255 - I
            idx = And64(idx3, MASK) Mod (idx2 + 1)
            t1 = rotor(idx2)
            rotor(idx2) = rotor(idx)
            rotor(idx) = t1
        Next
        ' The first hex pair is the starting offset into the shuffled table, not payload.
        iChecksum = CInt("&H" & Left(ENC, 2))

        sTmp = ""
        ' Each remaining hex pair yields one character; T starts at 0, so pair n uses
        ' rotor(iChecksum + n), and "0A1B2C" decodes to two characters.
        For I = 1 To (Len(ENC) / 2) - 1
            K = CInt("&H" & Mid(ENC, I * 2 + 1, 2))
            sTmp = sTmp & Chr(K Xor rotor(iChecksum + T))
            T = T + 1
        Next

        RAW = sTmp
        sp_Decrypt = 1
    End Function

    Private Function GetSeed(ByRef Key As Integer) As Integer
        Dim S As String
        Dim I As Short
        Dim R As Double
        S = "RUGNCM#$AODS"
        R = Key + 123
        For I = 1 To 12
            R = RollNumber(R, Asc(Mid(S, I, 1))) + (I - 1)
        Next
        GetSeed = R
    End Function

    ''' <summary>
    ''' Computes vIn times vTimes by repeated addition, folding into the signed 32-bit range after
    ''' each step; vTimes of 1 or less returns vIn. For vIn 2^30 and vTimes 3: 2^31 wraps to -2^31,
    ''' then adding 2^30 gives -2^30.
    ''' </summary>
    Private Function RollNumber(ByRef vIn As Double, ByRef vTimes As Integer) As Double
        Dim I As Integer
        Dim Rslt As Double
        Rslt = vIn
        For I = 1 To vTimes - 1
            Rslt = Rslt + vIn
            If Rslt > MAXINT_4 Then Rslt = Rslt - OFFSET_4
            If Rslt < MININT_4 Then Rslt = Rslt + OFFSET_4
        Next
        RollNumber = Rslt
    End Function

    ''' <summary>
    ''' Keeps a running total of character codes at or below 128 by subtracting 256 when it would
    ''' pass 128, then adds 31 until it is non-negative.
    ''' </summary>
    Private Function GetChecksum(ByRef RAW As String) As Integer
        Dim I As Integer
        Dim sum As Integer
        For I = 1 To Len(RAW)
            If sum + Asc(Mid(RAW, I, 1)) > 128 Then
                sum = sum + Asc(Mid(RAW, I, 1)) - 256
            Else
                sum = sum + Asc(Mid(RAW, I, 1))
            End If
        Next
        If sum > 128 Then
            While sum < 256
                sum = sum + 31
            End While
            sum = sum - 256
        End If
        While sum < 0
            sum = sum + 31
        End While
        GetChecksum = sum
    End Function
    ''' <summary>
    ''' Splits each operand at 2^31 into high and low Integer parts so the bitwise operation can
    ''' handle values beyond Integer range, then recombines them; And64 works the same way.
    ''' </summary>
    Private Function XOr64(ByRef x As Double, ByRef y As Double) As Double
        Dim xh As Integer
        Dim xl As Integer
        Dim yh As Integer
        Dim yl As Integer
        Dim rh As Integer
        Dim rl As Integer
        xh = Fix(x / 2147483648.0)
        xl = x - 2147483648.0 * xh
        yh = Fix(y / 2147483648.0)
        yl = y - 2147483648.0 * yh
        rh = xh Xor yh
        rl = xl Xor yl
        XOr64 = 2147483648.0 * CDbl(rh) + rl
    End Function

    ''' <summary>
    ''' With y = 255 the high part is 0, so the result is the low eight bits of x.
    ''' </summary>
    Private Function And64(ByRef x As Double, ByRef y As Double) As Double
        Dim xh As Integer
        Dim xl As Integer
        Dim yh As Integer
        Dim yl As Integer
        Dim rh As Integer
        Dim rl As Integer
        xh = Fix(x / 2147483648.0)
        xl = x - 2147483648.0 * xh
        yh = Fix(y / 2147483648.0)
        yl = y - 2147483648.0 * yh
        rh = xh And yh
        rl = xl And yl
        And64 = 2147483648.0 * CDbl(rh) + rl
    End Function

End Module
