Imports System.IO
Imports Microsoft.VisualBasic.Strings

''' <summary>
''' Builds a registration file from the current user's name (encoded by Encrypt), the OS label, the
''' culture and the time zone, and checks keys with authKey.
''' </summary>
Public Class frmRegistration

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Try
            Dim saveFolder As String
            ' The file goes in the Licensing subfolder when it exists, otherwise straight in the
            ' deployment folder.
            If Directory.Exists(frmMain.deploymentFolder & "\Licensing") Then
                saveFolder = frmMain.deploymentFolder & "\Licensing"
            Else
                saveFolder = frmMain.deploymentFolder
            End If
            SaveFileDialog.InitialDirectory = saveFolder
            SaveFileDialog.FileName = "app_ser.ser"
            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim fs As StreamWriter
                ' The four lines are written in a fixed order (encoded user, OS label, culture
                ' name, time-zone standard name), so anything reading the file depends on that
                ' order.
                fs = File.CreateText(SaveFileDialog.FileName)
                fs.WriteLine(UsernameTextBox.Text)
                fs.WriteLine(TextBox1.Text)
                fs.WriteLine(TextBox2.Text)
                fs.WriteLine(TimeZone.CurrentTimeZone.StandardName)
                fs.Close()
                ' Opens Explorer at the folder that was actually chosen, which may differ from the
                ' suggested one.
                System.Diagnostics.Process.Start("explorer.exe", IO.Path.GetDirectoryName(Me.SaveFileDialog.FileName))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Submit Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns "UN" for any platform or version that no branch matches, including Win32S and WinCE,
    ''' whose cases are left empty.
    ''' </summary>
    Public Shared Function GenerateOperatingSystem() As String
        Dim os As OperatingSystem = Environment.OSVersion
        Dim Ver As Integer
        GenerateOperatingSystem = "UN"
        Select Case os.Platform
            Case PlatformID.Win32S
            Case PlatformID.Win32Windows
                Ver = os.Version.Minor
                If Ver = 0 Then
                    GenerateOperatingSystem = "Windows 95"
                ElseIf Ver = 10 Then
                    GenerateOperatingSystem = "Windows 98"
                ElseIf Ver = 90 Then
                    GenerateOperatingSystem = "Windows ME"
                End If
            Case PlatformID.Win32NT
                ' Subtracting 3 turns major versions 3 and 4 into NT, 5 into the 2K/XP/2K3 branch
                ' and 6 into the Vista/7 branch; major 7 or higher keeps "UN".
                Select Case os.Version.Major - 3
                    Case 0, 1 : GenerateOperatingSystem = "Windows NT"
                    Case 2
                        If os.Version.Minor = 0 Then
                            GenerateOperatingSystem = "Windows 2K"
                        ElseIf os.Version.Minor = 1 Then
                            GenerateOperatingSystem = "Windows XP"
                        ElseIf os.Version.Minor = 2 Then
                            GenerateOperatingSystem = "Windows 2K3"
                        End If
                    Case 3
                        ' Any other 6.x minor gets a generic label, so 6.2 yields "Windows 2".
                        GenerateOperatingSystem = "Windows " & CStr(os.Version.Minor)
                        If os.Version.Minor = 0 Then GenerateOperatingSystem = "Windows Vista"
                        If os.Version.Minor = 1 Then GenerateOperatingSystem = "Windows 7"
                End Select
            Case PlatformID.WinCE
        End Select
    End Function

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub frmRegistration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Restores the main form, which Load dims while this form is open.
        frmMain.Opacity = 100
    End Sub

    Private Sub frmRegistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            frmMain.Opacity = 0.1
            Dim objCurrent As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
            ' The user name shown and saved is the encoded form, not the raw account name.
            Me.UsernameTextBox.Text = Encrypt(objCurrent.Name)
            Me.TextBox1.Text = GenerateOperatingSystem()
            Me.TextBox2.Text = System.Globalization.CultureInfo.CurrentCulture.DisplayName.ToString()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Load Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Output is a two-character length prefix, then up to 23 shifted characters, split into groups
    ''' of five by " - "; for example "AB" gives "46BD" followed by random digits.
    ''' </summary>
    Function Encrypt(ByVal value As String) As String
        Try
            Dim temp As String = ""
            Dim pos As Integer = 2
            Dim c As Integer = 0
            Dim add As Integer = 2
            Dim letter As String
            Dim ascii As Integer
            value = UCase(value)
            ' The prefix is the length's decimal digits shifted up by 4, with a "0" added first
            ' for single-digit lengths; only the first two digits are used, so a length of 123
            ' encodes as "12".
            If Len(value) < 10 Then
                ascii = AscW(CStr(0))
                ascii += 2 ^ add
                temp &= ChrW(ascii)
                letter = Mid(CStr(Len(value)), 1, 1)
                ascii = AscW(letter)
                ascii += 2 ^ add
                temp &= ChrW(ascii)
            Else
                For i = 1 To 2
                    letter = Mid(CStr(Len(value)), i, 1)
                    ascii = AscW(letter)
                    ascii += 2 ^ add
                    temp &= ChrW(ascii)
                Next
            End If
            add = 0
            value = UCase(value)
            Dim num As Integer
            ' Caps the body at 23 characters so that the 2 prefix characters plus the body fill
            ' five groups of five.
            If Len(value) > 23 Then
                num = 23
            Else
                num = Len(value)
            End If
            For i = 1 To num
                letter = Mid(value, i, 1)
                ascii = AscW(letter)
                ' Each character is shifted by 1, 2, 4, 8 in turn, repeating every four
                ' characters.
                ascii += 2 ^ add
                temp &= ChrW(ascii)
                add += 1
                If add > 3 Then add = 0
                ' pos starts at 2 because the prefix fills the first two places of the first
                ' group; c limits the separators to four.
                pos += 1
                If pos = 5 Then
                    If c < 4 Then
                        temp &= " - "
                        pos = 0
                        c += 1
                    End If
                End If
            Next
            ' Short inputs are padded with unshifted random digits 1 to 9, adding 23 minus num
            ' characters.
            If num < 22 Then
                For i = num To 22
                    If pos = 5 Then
                        If c < 4 Then
                            temp &= " - "
                            pos = 0
                            c += 1
                        End If
                    End If
                    ascii = AscW(CStr(Int((9 * Rnd()) + 1)))
                    temp &= ChrW(ascii)
                    pos += 1
                Next
            End If
            Return temp
        Catch ex As Exception
            Return "Error"
        End Try

    End Function
    ''' <summary>
    ''' Reverses Encrypt's shifts, but the text stays uppercase and the random padding is not read.
    ''' </summary>
    Function Decrypt(ByVal value As String) As String
        Try
            Dim temp As String = ""
            Dim pos As Integer = 0
            Dim add As Integer = 2
            Dim letter As String
            Dim ascii As Integer
            For i = 1 To 2
                letter = Mid(value, i, 1)
                ascii = AscW(letter)
                ascii -= 2 ^ add
                temp &= ChrW(ascii)
                pos += 1
            Next
            ' The two decoded prefix characters are converted implicitly from text to a number; a
            ' non-numeric prefix throws and returns "Error".
            Dim getVal As Integer = temp
            temp = ""
            add = 0
            Dim last As Integer
            If getVal > 23 Then
                last = 29
            Else
                ' Counts the body characters plus three for each separator: for length 5, last is
                ' 2 + 5 + 1 + 2 = 10.
                last = 2 + getVal + roundDown((getVal + 2) / 5) + roundDown((getVal + 2) / 5) * 2
            End If
            For i = 3 To last
                ' pos below 5 reads a character; positions 5 to 7 skip the three separator
                ' characters, then pos resets to 0.
                If pos < 5 Then
                    letter = Mid(value, i, 1)
                    ascii = AscW(letter)
                    ascii -= 2 ^ add
                    temp &= ChrW(ascii)
                    add += 1
                    If add > 3 Then add = 0
                    pos += 1
                Else
                    pos += 1
                    If pos = 8 Then pos = 0
                End If
            Next
            Return temp
        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    Function roundDown(ByVal dblValue As Double) As Double
        Return Math.Floor(dblValue)
    End Function

    ''' <summary>
    ''' Cuts the number's text just after the first period, so 3.7 becomes "3." and converts back to
    ''' 3; on error it shows a message and returns 0.
    ''' </summary>
    Function roundDown2(ByVal dblValue As Double) As Double
        On Error GoTo ErrorHandler
        Dim Ret As Long, strVal As String
        strVal = InStr(1, dblValue, ".", vbTextCompare)
        Ret = strVal
        If Ret > 0 Then roundDown2 = Mid(dblValue, 1, Ret) Else roundDown2 = dblValue
        Exit Function
ErrorHandler:
        MsgBox(Err.Description, vbInformation, "Round Down")
    End Function

    ''' <summary>
    ''' Returns False on any error, including a key with fewer than five " - " groups, because
    ''' SetValue on index 4 then throws.
    ''' </summary>
    Function authKey(ByVal key, ByVal appName) As Boolean
        Dim getAppID As Long, getKey As Long
        authKey = False
        On Error GoTo ErrorHandler
        key = UCase(key)
        appName = UCase(appName)
        Dim i As Integer
        ' The app ID is the sum of the character codes of the uppercased name.
        For i = 1 To Len(appName) - 0
            getAppID += Val(AscW(Mid(appName, i, 1)))
        Next
        Dim getKeystr() As String
        getKeystr = Split(key, " - ")
        ' Blanks the fifth group before checksumming, because that group holds the value being
        ' checked.
        getKeystr.SetValue("", 4)
        Dim setKeystr As String
        setKeystr = Join(getKeystr, " - ")
        For i = 1 To Len(setKeystr) - 0
            ' Within the app name's length, each key character's sign comes from the name
            ' character at the same position; after that, even positions subtract and odd
            ' positions add.
            If i < Len(appName) Then
                If Not getPlusMinus(Mid(appName, i, 1)) Then
                    getKey += Val(AscW(Mid(setKeystr, i, 1)))
                Else
                    getKey -= Val(AscW(Mid(setKeystr, i, 1)))
                End If
            Else
                If Int(i / 2) = (i / 2) Then getKey -= Val(AscW(Mid(setKeystr, i, 1))) Else getKey += Val(AscW(Mid(setKeystr, i, 1)))
            End If
        Next
        If getKey < 0 Then getKey = -getKey
        getKeystr = Split(key, " - ")
        If getKey = Val(getKeystr(4)) / getAppID Then authKey = True Else authKey = False
        ' The returned result comes from this comparison: the product is followed by a fixed
        ' suffix and its first five characters must equal the fifth group, so a product of 123
        ' must match "123JS".
        If Mid(getAppID * getKey & "JSDEU", 1, 5) = getKeystr(4) Then
            authKey = True
        Else
            Return False
        End If
        Exit Function
ErrorHandler:
        Exit Function
    End Function
    Private Function getPlusMinus(ByVal chrr As String) As Boolean
        chrr = UCase(chrr)
        ' Returns True for codes below 77, which covers A to L and also digits, spaces and
        ' punctuation; an empty string throws.
        Return (AscW(chrr) - 65) < 12
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Any failure to open the folder is ignored without a message.
            System.Diagnostics.Process.Start("explorer.exe", frmMain.deploymentFolder & "\Licensing")
        Catch ex As Exception
        End Try
    End Sub
End Class
