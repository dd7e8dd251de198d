Option Strict Off
Option Explicit On
Module MakeKey

    Public KeyABC As String = "23456789ABCDEFGHJKLMNPQRSTUVWXYZ"
    Public InputABC As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz "
    Public versionLetters As String = "MPFC" 'version (needed to know which features to show)

    Public OutputMatrix() As String = _
        {"ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz ", _
        "<KEY_ROW_1>", _
        "<KEY_ROW_2>", _
        "<KEY_ROW_3>", _
        "<KEY_ROW_4>", _
        "<KEY_ROW_5>", _
        "<KEY_ROW_6>", _
        "<KEY_ROW_7>", _
        "<KEY_ROW_8>", _
        "<KEY_ROW_9>", _
        "<KEY_ROW_10>"}

    Public Permutation() As Integer = _
        {21, 23, 31, 7, 27, 4, 2, 22, 6, 13, 11, 24, 30, 29, 26, 9, 8, 17, 14, 28, 5, 16, 3, 20, 19, 1, 10, 18, 15, 25, 12, 0}


    Private Sub inject2key(ByRef key As String, ByVal char2push As String, ByVal place As Integer)
        'replace "place" char in incoming key by first char in "char2push" and return it
        'in key--thus key should be as long as permutation

        If key Is Nothing Or char2push Is Nothing Then Exit Sub
        If place < 1 Or place > Len(key) Then Exit Sub

        If Len(key) < 2 Or Len(char2push) < 1 Then Exit Sub
        Dim keylen As Integer
        keylen = Len(key)
        Select Case place
            Case 1
                key = Mid(char2push, 1, 1) & Mid(key, 2)
            Case Len(key)
                key = Mid(key, 1, keylen - 1) & Mid(char2push, 1, 1)
            Case Else
                key = Mid(key, 1, place - 1) & Mid(char2push, 1, 1) & Mid(key, place + 1)
        End Select

    End Sub

    Private Function placeOfCharInInputABC(ByVal theChar As String) As Integer
        '1-based place in InputABC for char

        If theChar Is Nothing Then Return -2
        If Len(theChar) < 1 Then Return -1
        For k As Integer = 1 To 26 + 26 + 1 'length of InputABC
            If Mid(InputABC, k, 1) = Mid(theChar, 1, 1) Then
                Return k    '1-based place
            End If
        Next k
        Return 0 'not found (should never happen)

    End Function

    Public Function isKeyOK(ByVal name As String, ByVal key As String) As Boolean
        'NOTE: key must be trimmed already
        Dim realKey As String, vLetter As String
        vLetter = getVersionLetter(key)
        If vLetter = "" Then Return False
        realKey = MakeAKey(name, vLetter)
        If realKey <> key Then Return False
        Return True

    End Function

    Public Function MakeAKey(ByVal Name As String, ByVal versionLetter As String) As String
        'return Key given versionLetter and Name
        Dim Karacter As Integer
        Dim i As Integer, j As Integer
        Dim NcharFound(52) As Integer
        Dim Key As String

        Key = ""
        For i = 0 To 52
            NcharFound(i) = 0
        Next i

        Key = Space(32)
        inject2key(Key, versionLetter, Permutation(0) + 1)

        j = 1
        For i = 1 To 31
            If j > Len(Name) Then
                j = 1
            End If
            Karacter = placeOfCharInInputABC(Mid(Name, j, 1))
            If (Karacter > 0) Then
                NcharFound(Karacter - 1) = NcharFound(Karacter - 1) + 1

                If (NcharFound(Karacter - 1) > 10) Then
                    NcharFound(Karacter - 1) = 1
                End If
                inject2key(Key, Mid(OutputMatrix(NcharFound(Karacter - 1)), Karacter, 1), Permutation(i) + 1)

            End If
            j = j + 1
        Next i
        MakeAKey = Key

    End Function

    Public Function getVersionLetter(ByVal Key As String) As String
        'extract version letter from key
        'ALSO used to test for length and format of the key
        If Key Is Nothing Then Return ""
        If Len(Key) <> 32 Then Return ""

        Dim vl As String

        vl = Mid(Key, Permutation(0) + 1, 1)
        If InStr(versionLetters, vl) = 0 Then
            'is not in list!
            Return ""
        Else
            Return vl
        End If

    End Function
End Module
