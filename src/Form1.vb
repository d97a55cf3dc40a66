''' <summary>
''' Keeps three text boxes in sync as decimal, hexadecimal and binary views of one number. Typing in
''' any box converts its text and writes it into the other two; each TextChanged handler acts only
''' while its own box has focus, so the writes it makes into the other boxes don't set off their
''' handlers in turn. KeyPress handlers limit typed characters to digits of each base. Closing the
''' window only hides it unless WantToClose was set from the tray icon.
''' </summary>
Public Class Form1

    Private WantToClose As Boolean = False

    ''' <summary>
    ''' Clears all three boxes when the edited box becomes empty; it always returns True.
    ''' </summary>
    Public Function emptyAll() As Boolean
        decValue.Text = ""
        hexValue.Text = ""
        binValue.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Reads the reversed text so position i carries weight inBase^i, and letters count from A=10.
    ''' For example, "101" in base 2 reverses to "101" and sums 1·1 + 0·2 + 1·4 = 5.
    ''' </summary>
    Public Function baseN2dec(ByVal value, ByVal inBase) As String
        Dim i, digits, digit, baseNdec

        digits = StrReverse(UCase(value))

        For i = 0 To Len(digits) - 1
            digit = Mid(digits, i + 1, 1)

            If Not IsNumeric(digit) Then
                baseNdec = baseNdec + (((Asc(digit) - 65) + 10) * (inBase ^ i))
            Else
                baseNdec = baseNdec + ((inBase ^ i) * CInt(digit))
            End If
        Next

        baseN2dec = CStr(baseNdec)
    End Function

    ''' <summary>
    ''' Builds the digits by repeated division, appending each remainder and reversing at the end.
    ''' For example, 6 in base 2 gives remainders 0, 1, 1, so "011" reverses to "110". The loop runs
    ''' at least once, so 0 yields "0".
    ''' </summary>
    Public Function dec2baseN(ByVal value, ByVal outBase) As String
        Dim baseNValue, remainder, baseNText

        baseNValue = value
        Do
            remainder = baseNValue Mod outBase
            baseNValue = Int(baseNValue / outBase)
            ' Remainders of 10 and up become uppercase letters, e.g. 11 becomes "B".
            If remainder >= 10 Then remainder = Chr(65 + (remainder - 10))
            baseNText = baseNText & remainder
        Loop Until baseNValue = 0

        dec2baseN = StrReverse(baseNText)
    End Function

    Private Sub decValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles decValue.KeyPress
        ' Only typed characters are filtered here, so spaces from pasted text are stripped later
        ' in TextChanged.
        If Not "1234567890".Contains(Char.ToUpper(e.KeyChar)) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub decValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles decValue.TextChanged
        If decValue.ContainsFocus Then ' for when the changes are not made by user
            If Len(decValue.Text) >= 1 Then
                Try
                    hexValue.Text = Hex(Replace(decValue.Text, " ", ""))
                    binValue.Text = dec2baseN(decValue.Text, 2)
                Catch ex As Exception
                    Console.WriteLine(ex.ToString())
                End Try
            Else
                emptyAll()
            End If
        End If
    End Sub

    Private Sub hexValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hexValue.KeyPress
        If Not "1234567890ABCDEF".Contains(Char.ToUpper(e.KeyChar)) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub hexValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hexValue.TextChanged
        If hexValue.ContainsFocus Then    ' for when the changes are not made by user
            If Len(hexValue.Text) >= 1 Then
                Try
                    decValue.Text = CInt("&H" & Replace(hexValue.Text, " ", ""))
                    binValue.Text = dec2baseN(decValue.Text, 2)
                Catch ex As Exception
                    Console.WriteLine(ex.ToString())
                End Try
            Else
                emptyAll()
            End If
        End If
        ' Assigning Text moves the caret, so its position is saved and restored around the
        ' uppercase rewrite.
        Dim caret As Integer = hexValue.SelectionStart
        hexValue.Text = hexValue.Text.ToUpper()
        hexValue.SelectionStart = caret
    End Sub

    Private Sub binValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles binValue.TextChanged
        If binValue.ContainsFocus Then    ' for when the changes are not made by user
            If Len(binValue.Text) >= 1 Then
                Try
                    decValue.Text = baseN2dec(Replace(binValue.Text, " ", ""), 2)
                    ' The hex value comes from dec2baseN, which already emits uppercase letters.
                    hexValue.Text = dec2baseN(decValue.Text, 16)
                Catch ex As Exception
                    Console.WriteLine(ex.ToString())
                End Try
            Else
                emptyAll()
            End If
        End If
    End Sub

    Private Sub binValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles binValue.KeyPress
        If Not "01".Contains(Char.ToUpper(e.KeyChar)) AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the form toggles whether it stays above other windows.
    ''' </summary>
    Private Sub Form1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        If TopMost = True Then
            TopMost = False
        Else
            TopMost = True
        End If
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing only hides the window; the form really closes only after WantToClose is set from
        ' the tray icon, or when Windows logs off or shuts down.
        If WantToClose = False AndAlso e.CloseReason <> Windows.Forms.CloseReason.WindowsShutDown Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Init the hint
        Me.Hint1.SetToolTip(Me, "Double click here to toggle always on top")
        ' Shows the hint right away at load; the tooltip set above only appears on hover.
        Me.Hint1.Show("Double Click Me", Me)
    End Sub

    Private Sub SysTray_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SysTray.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Show()
        Else
            ' Any button other than left sets WantToClose, so FormClosing lets the close go
            ' through.
            WantToClose = True
            Me.Close()
        End If
    End Sub

End Class
