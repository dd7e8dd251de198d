Option Explicit On

Module Utility
    Public Function MyFormat(ByVal number As Double, ByVal totalChars As Integer, ByVal decimals As Integer) As String
        'formats a number to totalChars signs with exactly decimals places after the decimal point
        'we add spaces so, that the given number of signs will be filled
        'if the number does not fit into totalChars, we return spaces followed by a question mark

        Dim test As Double
        Dim neco As Object, neco1, counter, neco2 As Integer
        Dim neco3 As String

        If decimals < 0 Then decimals = 0
        If totalChars < 1 Then totalChars = 1

        ' Rounds half away from zero at the requested decimals: -1.25 with 1 decimal becomes -12.5
        ' - 0.5 = -13, so -1.3.
        test = 10 ^ decimals
        test = test * number
        If test >= 0 Then test = test + 0.5 Else test = test - 0.5
        test = Fix(test)
        test = test / (10 ^ decimals)

        neco3 = test.ToString(System.Globalization.CultureInfo.InvariantCulture)
        neco2 = Len(neco3)
        neco = InStr(neco3, ".")
        neco1 = 0
        ' neco2 - neco counts the digits after the point, and missing zeros are appended, so 2.5
        ' with 2 decimals becomes "2.50".
        If decimals > 0 Then
            If neco = 0 Then
                neco1 = decimals
                neco2 = neco2 + 1
                neco3 = neco3 + "."
            ElseIf neco2 - neco < decimals Then
                neco1 = CInt(decimals - (neco2 - neco))
            End If
        End If

        If neco1 > 0 Then
            neco2 = neco2 + neco1
            For counter = 1 To neco1
                neco3 = neco3 + "0"
            Next
        End If

        ' The result is right-aligned, and a value wider than totalChars shows only a trailing
        ' "?".
        If neco2 > totalChars Then
            If totalChars = 1 Then
                MyFormat = "?"
            Else : MyFormat = Space(totalChars - 1) & "?"
            End If
        ElseIf neco2 = totalChars Then
            MyFormat = neco3
        Else : MyFormat = Space(totalChars - neco2) & neco3
        End If
    End Function

End Module
