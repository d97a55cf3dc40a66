Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

Public Class Form1Tests
    ''' <summary>
    ''' Includes both public and non-public instance members, so one lookup finds the form's
    ''' properties and the protected On* methods of its controls.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ' Calls a non-public member of the form or its parts, as Windows Forms does for user input.
    Private Shared Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t = target.GetType()
        ' Walks up the base types until one declares the name; for example, OnKeyPress is found on
        ' an ancestor of TextBox rather than on TextBox itself. The name must exist somewhere in
        ' the chain.
        Do Until t.GetMember(name, Hidden).Length > 0
            t = t.BaseType
        Loop
        ' A property wins over a method of the same name, and args are ignored for it. A method is
        ' looked up by name alone, so the name should not be overloaded on the type where it is
        ' found.
        Dim p = t.GetProperty(name, Hidden)
        If p IsNot Nothing Then Return p.GetValue(target)
        Return t.GetMethod(name, Hidden).Invoke(target, args)
    End Function

    Private Shared Function Shown() As Form1
        Dim f As New Form1()
        f.Show()
        ' Pumps pending messages so the form's load and show handlers have run before any
        ' assertion.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Box(f As Form1, name As String) As TextBox
        Return f.Controls(name)
    End Function

    ' Focuses the box, then sends each key through its KeyPress handler and inserts the keys it lets through.
    Private Shared Sub Type(box As TextBox, keys As String)
        box.Focus()
        Application.DoEvents()
        For Each c In keys
            Dim e As New KeyPressEventArgs(c)
            Invoke(box, "OnKeyPress", e)
            ' Keys the handler marks as Handled are dropped; the rest replace the selection at the
            ' caret and raise TextChanged, as real typing would.
            If Not e.Handled Then box.SelectedText = c
        Next
    End Sub

    Private Shared Function Texts(f As Form1) As String
        ' Joins decimal, hex and binary with pipes, so "||" means all three are empty.
        Return Box(f, "decValue").Text & "|" & Box(f, "hexValue").Text & "|" & Box(f, "binValue").Text
    End Function

    <Fact>
    Public Sub StartLoadsIconsAndSetsTheHint()
        ' Mono's ToolTip.Show replaces the form's hint when the pointer is over the form, so keep it away.
        Cursor.Position = New Drawing.Point(0, 0)
        Using f = Shown()
            Assert.NotNull(f.Icon)
            Assert.NotNull(Invoke(f, "SysTray").Icon)
            Assert.Equal("Double click here to toggle always on top", Invoke(f, "Hint1").GetToolTip(f))
        End Using
    End Sub

    <Fact>
    Public Sub DecConvertsAsTypedAndDropsOtherKeys()
        Using f = Shown()
            ' The x is dropped, leaving "255", which is FF in hex and 11111111 in binary.
            Type(Box(f, "decValue"), "2x55")
            Assert.Equal("255|FF|11111111", Texts(f))
        End Using
    End Sub

    <Fact>
    Public Sub HexIsUppercasedAndConvertsAsTyped()
        Using f = Shown()
            ' The g is dropped and the a is uppercased, leaving "A1", which is 161 in decimal.
            Type(Box(f, "hexValue"), "ag1")
            Assert.Equal("161|A1|10100001", Texts(f))
        End Using
    End Sub

    <Fact>
    Public Sub BinConvertsAsTypedAndDropsOtherKeys()
        Using f = Shown()
            ' The 2 is dropped, leaving "101", which is 5.
            Type(Box(f, "binValue"), "1021")
            Assert.Equal("5|5|101", Texts(f))
        End Using
    End Sub

    <Fact>
    Public Sub EmptyingTheFocusedBoxEmptiesAll()
        Using f = Shown()
            Type(Box(f, "decValue"), "12")
            Box(f, "decValue").Text = ""
            Assert.Equal("||", Texts(f))
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickTogglesAlwaysOnTop()
        Using f = Shown()
            Invoke(f, "OnDoubleClick", EventArgs.Empty)
            Assert.True(f.TopMost)
            Invoke(f, "OnDoubleClick", EventArgs.Empty)
            Assert.False(f.TopMost)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingHidesAndTheTrayShowsOrCloses()
        Using f = Shown()
            Dim tray = Invoke(f, "SysTray")
            ' A close caused by Windows shutting down must go through uncancelled.
            Dim shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
            Invoke(f, "OnFormClosing", shutdown)
            Assert.False(shutdown.Cancel)
            ' An ordinary close only hides the form and leaves it alive.
            f.Close()
            Assert.False(f.Visible)
            Assert.False(f.IsDisposed)
            ' A left double-click on the tray icon shows the form again, and a right double-click
            ' closes it for good.
            Invoke(tray, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.True(f.Visible)
            Invoke(tray, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Right, 2, 0, 0, 0))
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PublicCallsConvertInOtherBases()
        Using f As New Form1()
            Assert.Equal("255", f.baseN2dec("FF", 16))
            Assert.Equal("FF", f.dec2baseN(255, 16))
        End Using
    End Sub

    <Fact>
    Public Sub BoxWithoutFocusDoesNotConvert()
        Using f = Shown()
            ' Only moves focus to the hex box, so the later change to the decimal box is not
            ' converted.
            Type(Box(f, "hexValue"), "")
            Box(f, "decValue").Text = "7"
            Assert.Equal("7||", Texts(f))
        End Using
    End Sub

    <Fact>
    Public Sub FailedConversionKeepsTheOtherBoxes()
        Using f = Shown()
            Type(Box(f, "decValue"), "9")
            ' "9a" is not decimal, so the other boxes keep the values converted from "9".
            Box(f, "decValue").Text = "9a"
            Assert.Equal("9a|9|1001", Texts(f))
        End Using
    End Sub
End Class
