Option Explicit On

Module Utility
    Public Function MyFormat(ByVal number As Double, ByVal totalChars As Integer, ByVal decimals As Integer) As String
        'formats a number to totalChars signs with exactly decimals places after the decimal point
        'we add spaces so, that the given number of signs will be filled
        'if the number does not fit into totalChars, we return spaces followed by a question mark

        Dim roundTo As Double
        Dim positionPoint As Object, extraDeci, counter, lenS As Integer
        Dim newNumberS As String

        If decimals < 0 Then decimals = 0
        If totalChars < 1 Then totalChars = 1

        ' Rounds half away from zero at the requested decimals: -1.25 with 1 decimal becomes -12.5
        ' - 0.5 = -13, so -1.3.
        roundTo = 10 ^ decimals
        roundTo = roundTo * number
        If roundTo >= 0 Then roundTo = roundTo + 0.5 Else roundTo = roundTo - 0.5
        roundTo = Fix(roundTo)
        roundTo = roundTo / (10 ^ decimals)

        newNumberS = roundTo.ToString(System.Globalization.CultureInfo.InvariantCulture)
        lenS = Len(newNumberS)
        positionPoint = InStr(newNumberS, ".")
        extraDeci = 0
        ' lenS - positionPoint counts the digits after the point, and missing zeros are appended,
        ' so 2.5 with 2 decimals becomes "2.50".
        If decimals > 0 Then
            If positionPoint = 0 Then
                extraDeci = decimals
                lenS = lenS + 1
                newNumberS = newNumberS + "."
            ElseIf lenS - positionPoint < decimals Then
                extraDeci = CInt(decimals - (lenS - positionPoint))
            End If
        End If

        If extraDeci > 0 Then
            lenS = lenS + extraDeci
            For counter = 1 To extraDeci
                newNumberS = newNumberS + "0"
            Next
        End If

        ' The result is right-aligned, and a value wider than totalChars shows only a trailing
        ' "?".
        If lenS > totalChars Then
            If totalChars = 1 Then
                MyFormat = "?"
            Else : MyFormat = Space(totalChars - 1) & "?"
            End If
        ElseIf lenS = totalChars Then
            MyFormat = newNumberS
        Else : MyFormat = Space(totalChars - lenS) & newNumberS
        End If
    End Function

End Module
