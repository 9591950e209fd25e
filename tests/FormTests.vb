' Drives frmMain as a user does. No test may reach a MsgBox: under Xvfb it waits for ever.
Public Class FormTests

    Private Shared Function Open(input As String) As frmMain
        Dim f As New frmMain
        f.Show()
        f.txtInput.Text = input
        Return f
    End Function

    ''' <summary>
    ''' Calls a private handler by name through reflection with a Nothing sender, so a misspelt name
    ''' fails the test.
    ''' </summary>
    Private Shared Sub Raise(f As frmMain, handler As String, e As EventArgs)
        GetType(frmMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {Nothing, e})
    End Sub

    ''' <summary>
    ''' Setting the selection in code raises no key event, so a Right-arrow KeyUp is raised to make
    ''' the form fill the txtSel boxes.
    ''' </summary>
    Private Shared Sub SelectText(f As frmMain, start As Integer, length As Integer)
        f.txtOutput.SelectionStart = start
        f.txtOutput.SelectionLength = length
        Raise(f, "txtOutput_KeyUp", New KeyEventArgs(Keys.Right))
    End Sub

    Private Shared Sub Find(f As frmMain, searchType As String, search As String, Optional length As String = "")
        f.cmbSearchType.Text = searchType
        f.txtSearch.Text = search
        f.txtSearchLen.Text = length
        f.cmdFind.PerformClick()
    End Sub

    Private Shared Sub AssertSelected(f As frmMain, start As Integer, length As Integer, hexShown As String)
        Assert.Equal(start, f.txtOutput.SelectionStart)
        Assert.Equal(length, f.txtOutput.SelectionLength)
        Assert.Equal("Hex: " & hexShown, f.txtSelHex.Text)
    End Sub

    <Fact>
    Public Sub ShowsTheBitsOfHexInput()
        Using f = Open("41 42 43 44")
            ' Each byte's bits are shown in reverse order, each byte followed by a space: 41 is
            ' 01000001 and shows as 10000010.
            Assert.Equal("10000010 01000010 11000010 00100010 ", f.txtOutput.Text)
            f.txtInput.Text = "ABC"
            ' Three digits do not make whole bytes, so the output is emptied.
            Assert.Equal("", f.txtOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheHexColumnOfAPacketLog()
        Dim line1 As String = "0000  41 42 43 44 45 46 47 48 49 4a 4b 4c 4d 4e 4f 50   ABCDEFGHIJKLMNOP"
        Dim line2 As String = "0010  51 52 53 54 55 56 57 58 59 5a 61 62 63 64 65 66   QRSTUVWXYZabcdef"
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdef")
        Using f = Open(line1)
            ' Only the hex column is read, with the offset and ASCII columns ignored, and the
            ' output must match BitReader.ToString.
            Assert.Equal(New BitReader(bytes.Take(16).ToArray).ToString, f.txtOutput.Text)
            f.txtInput.Text = line1 & vbCrLf & line2
            Assert.Equal(New BitReader(bytes).ToString, f.txtOutput.Text)
            ' Bare LF line endings must give the same bytes as CRLF.
            f.txtInput.Text = line1 & vbLf & line2
            Assert.Equal(New BitReader(bytes).ToString, f.txtOutput.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheSelectedBits()
        Using f = Open("41 42 43 C8 00 01")
            ' 35 characters cover four bytes: 32 bits plus three spaces. 1094861768 is 414243C8,
            ' and byte C8 shows as È.
            SelectText(f, 0, 35)
            Assert.Equal("Dec: 1094861768", f.txtSelDec.Text)
            Assert.Equal("Hex: 414243C8", f.txtSelHex.Text)
            Assert.Equal("Str: ABCÈ", f.txtSelStr.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsASelectionAcrossALineWrapOfTheOutput()
        Using f = Open("41 42 43 44 45 46 47 48 49 4A 4B")
            Find(f, "Hex", "4647")
            Assert.Equal("Hex: 4647", f.txtSelHex.Text)
            Assert.Equal("Str: FG", f.txtSelStr.Text)
            ' 80 characters are nine bytes, 72 bits plus 8 spaces, so Dec must hold a value wider
            ' than 64 bits.
            SelectText(f, 0, 80)
            Assert.Equal("Hex: 414243444546474849", f.txtSelHex.Text)
            Assert.Equal("Dec: 1203813099885386221641", f.txtSelDec.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FindsADecimalValueOfTheGivenLength()
        Using f = Open("41 42 43 44")
            ' Search text that is not an unsigned whole number selects nothing and leaves the
            ' focus on txtSearch.
            For Each notUnsigned As String In {"abc", "-65", "6.5"}
                Find(f, "Dec", notUnsigned, "8")
                Assert.True(f.txtSearch.Focused)
                Assert.Equal(0, f.txtOutput.SelectionLength)
            Next
            ' 65 in 8 bits is byte 41, so the match is byte 0 with no space selected.
            Find(f, "Dec", "65", "8")
            AssertSelected(f, 0, 8, "41")
        End Using
    End Sub

    <Fact>
    Public Sub FindsHexBytes()
        Using f = Open("41 42 43 44")
            For Each notHex As String In {"XY", ""}
                Find(f, "Hex", notHex)
                Assert.Equal(0, f.txtOutput.SelectionLength)
            Next
            Find(f, "Hex", "4142")
            ' Two bytes give 17 characters: 16 bits plus the space between them.
            AssertSelected(f, 0, 17, "4142")
        End Using
    End Sub

    <Fact>
    Public Sub FindTriesEveryBitUpToTheLast()
        ' A one-byte input has a single possible start, and that start must still be tried.
        Using f = Open("AB")
            Find(f, "Hex", "AB")
            AssertSelected(f, 0, 8, "AB")
        End Using
        Using f = Open("A0 0B")
            Find(f, "Hex", "AB")
            ' This match crosses the byte boundary, so 8 bits take 9 characters. Clicking Find
            ' again resumes after it and finds the next match one bit later.
            AssertSelected(f, 4, 9, "AB")
            f.cmdFind.PerformClick()
            AssertSelected(f, 5, 9, "AB")
        End Using
    End Sub

    <Fact>
    Public Sub FindsText()
        Using f = Open("41 42 43 44")
            Find(f, "Str", "BC")
            ' Byte 1 begins at character 9, after the eight bits and space of byte 0.
            AssertSelected(f, 9, 17, "4243")
            Assert.Equal("Str: BC", f.txtSelStr.Text)
            f.txtInput.Text = "41 42 43 C8 00 01"
            Find(f, "Str", "CÈ")
            AssertSelected(f, 18, 17, "43C8")
        End Using
    End Sub

    <Fact>
    Public Sub FindsABitPattern()
        Using f = Open("41 42 43 44")
            Find(f, "Bin", "01000011")
            ' Bin search takes its length from the pattern, so the length box is turned off.
            Assert.False(f.txtSearchLen.Enabled)
            AssertSelected(f, 10, 9, "43")
            ' A pattern with a digit other than 0 or 1 finds nothing, so the previous selection
            ' stays.
            Find(f, "Bin", "0102")
            AssertSelected(f, 10, 9, "43")
        End Using
    End Sub

    <Fact>
    Public Sub LinkHandsTheAddressOnWithoutEndingTheProgram()
        ' On Linux the click falls back to xdg-open; stubs/ holds a stand-in that prints the address.
        Dim stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
        ' Putting stubs first on PATH makes the stub xdg-open run in place of the system one.
        Environment.SetEnvironmentVariable("PATH", stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Using f = Open("")
            Raise(f, "lblRR_LinkClicked", New LinkLabelLinkClickedEventArgs(f.lblRR.Links(0)))
        End Using
    End Sub

End Class
