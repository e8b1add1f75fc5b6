Imports ValneNia.Encryption
Public Class activation
Public Shared DemoDays As Long
Public Shared DemoKey1, DemoKey2, AuthorizeFile As String

    ''' <summary>
    ''' Returns True (demo mode) unless an unlock file holds two non-empty lines and a code derived
    ''' from the first line and the drive serial matches the start of the second line; on success it
    ''' exits with False.
    ''' </summary>
    Public Shared Function CheckIfDemo() As Boolean
        Dim i As Integer, sd As String, UserKey1 As String = "", UserKey2 As String = "", tp As String, FileN As String, s As String, sf As Object, drv As Object
        Dim t1 As String, c2 As String, vd As Boolean = True, x As Integer, et As Long, tf() As String
        Dim DNums(4) As Long, CNums(3) As Long, C1(4) As String, s2(3) As String, LicKey(26) As String, Driv As String
        '########################################################################################################
        LicKey (0) = "67654-46435-76678-23545-74245"
        ReDim tf(0)
        Tf (0) = LicKey (0)
        ' The unlock file is the Windows directory plus AuthorizeFile plus ".unl", so
        ' AuthorizeFile must be set before this is called.
        If IO.File.Exists(GetWindowsDir() & AuthorizeFile & ".unl") = True Then
            FileN = GetWindowsDir() & AuthorizeFile & ".unl"
            Dim fp As IO.StreamReader = IO.File.OpenText(FileN)
            tp = fp.ReadLine
            If tp Is Nothing = False Then UserKey1 = tp
            tp = fp.ReadLine
            If tp Is Nothing = False Then UserKey2 = tp
            fp.Close()
            ' A missing first or second line jumps straight to the return with vd still True.
            If UserKey1 = "" Then GoTo 100
            If UserKey2 = "" Then GoTo 100
            ' Dashes are removed from the second line so it can be compared character by character
            ' with the generated digits.
            UserKey2 = Replace(UserKey2, "-", "")
            Dim UserCode As String = UserKey2
            '-- retrieve the HD Serial Number into t1
            t1 = ""
            ' t1 is empty at this point, so the serial of the drive holding the startup folder is
            ' always read through the COM FileSystemObject; Math.Abs drops a negative sign.
            If Len(t1) = 0 Then
                sf = CreateObject("Scripting.FileSystemObject")
                drv = sf.GetDrive(sf.GetDriveName(Application.StartupPath))
                t1 = Math.Abs(drv.SerialNumber)
            End If
            '--
            sd = ""
            ' Reverses the serial's digits, then cuts or right-pads with zeros to exactly 16
            ' characters; for example "1234" becomes "4321" followed by twelve zeros.
            For i = 1 To Len(t1)
                sd = Mid(t1, i, 1) & sd
            Next
            If Len(sd) > 16 Then sd = Left(sd, 16)
            If Len(sd) < 16 Then
                For i = 1 To 16 - Len(sd)
                    sd = sd & "0"
                Next
            End If
            '-- check the license key with all admin keys
            If sd = "" Then GoTo 100
            For et = 0 To UBound(tf)
                c2 = ""
                s = UserKey1
                ' Drops the dashes at positions 6, 12, 18 and 24 of the key, leaving 25
                ' characters.
                Driv = Mid(tf(et), 1, 5) & Mid(tf(et), 7, 5) & Mid(tf(et), 13, 5) & Mid(tf(et), 19, 5) & Mid(tf(et), 25, 5)
                For x = 1 To 25
                    ' Adds matching digits of the key and the first line and keeps only the last
                    ' digit, so 7 plus 5 gives 2; non-digit characters count as 0 through Val.
                    c2 = c2 & Microsoft.VisualBasic.Right(Trim(Str(Val(Mid(Driv, x, 1)) + Val(Mid(s, x, 1)))), 1)
                Next x
                s = c2
                C1 (0) = Mid(s, 1, 5)
                C1 (1) = Mid(s, 6, 5)
                C1 (2) = Mid(s, 11, 5)
                C1 (3) = Mid(s, 16, 5)
                C1 (4) = Mid(s, 21, 5)
                s2 (0) = Mid(sd, 1, 4)
                s2 (1) = Mid(sd, 5, 4)
                s2 (2) = Mid(sd, 9, 4)
                s2 (3) = Mid(sd, 13, 4)
                For x = 0 To 4
                    DNums (x) = 0
                Next x
                For x = 0 To 3
                    CNums (x) = 0
                Next x
                For i = 0 To 4
                    ' DNums starts at the group's first digit and is then multiplied by all five
                    ' digits, so the first digit is counted twice and any zero makes the product
                    ' 0.
                    DNums (i) = Val(Mid(C1 (i), 1, 1))
                    For x = 1 To 5
                        DNums (i) = DNums (i) * Val(Mid(C1 (i), x, 1))
                    Next x
                Next i
                For i = 0 To 3
                    For x = 1 To 4
                        ' Each CNums entry is the sum of four serial digits, from 0 to 36.
                        CNums (i) = CNums (i) + Val(Mid(s2 (i), x, 1))
                    Next x
                Next i
                ' The sums and products are joined in a fixed interleaved order, and the result is
                ' cut to 20 characters.
                tp = Trim(Str(CNums (2)))
                tp = tp & Trim(Str(DNums (0)))
                tp = tp & Trim(Str(DNums (3)))
                tp = tp & Trim(Str(CNums (3)))
                tp = tp & Trim(Str(DNums (1)))
                tp = tp & Trim(Str(CNums (1)))
                tp = tp & Trim(Str(DNums (2)))
                tp = tp & Trim(Str(CNums (0)))
                tp = tp & Trim(Str(DNums (4)))
                If Len(tp) > 20 Then tp = Left(tp, 20)
                ' Only the first Len(tp) characters of UserCode are compared, so any extra
                ' characters after them are ignored.
                If tp = Left(UserCode, Len(tp)) Then
                    vd = False
                    Exit For
                End If
            Next
        End If
        '########################################################################################################
100:    Return vd
    End Function
    Private Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    ''' <summary>
    ''' Builds the path from the SystemRoot environment variable and adds a trailing backslash when
    ''' it is missing.
    ''' </summary>
    Private Shared Function GetWindowsDir() As String
        Dim x As Integer, i As String
        i = ""
        For x = 1 To 145
            i = i & vbNullChar
        Next
        i = Environment.GetEnvironmentVariable("SystemRoot") : x = Len(i)
        i = Left(i, x)
        If Microsoft.VisualBasic.Right(i, 1) <> "\" Then
            GetWindowsDir = i & "\"
        Else
            GetWindowsDir = i
        End If
    End Function
End Class
