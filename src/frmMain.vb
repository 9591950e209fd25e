' Parses hex text into bytes and shows them as bits through a BitReader. The hex can be a plain
' run of digits or a dump with an offset column and a trailing text column. Selecting bits in the
' output box moves the reader to that bit offset and shows the span as a decimal, hex and text
' value. Find scans every bit offset for a number of a given width or for a byte sequence. The
' reader in bRead is shared by all of these, and cmdFind.Tag holds the offset where the next
' search resumes.
Imports System.Numerics

Public Class frmMain
    ''' <summary>
    ''' Stays Nothing while the input text fails to parse, and the selection and search code returns
    ''' early in that case.
    ''' </summary>
    Dim bRead As BitReader = Nothing

#Region "Form"
    ''' <summary>
    ''' Each edit rebuilds the reader from scratch, so any earlier selection or search offset refers
    ''' to the old bytes.
    ''' </summary>
    Private Sub txtInput_TextChanged(sender As Object, e As EventArgs) Handles txtInput.TextChanged
        Dim bInput As Byte() = GetBytesFromHexString(txtInput.Text)
        If bInput Is Nothing Then
            bRead = Nothing
            txtOutput.Text = Nothing
        Else
            bRead = New BitReader(bInput)
            txtOutput.Text = bRead.ToString
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when any step throws, for example when odd-length digits make Substring run
    ''' past the end; an empty string gives an empty array instead.
    ''' </summary>
    Private Function GetBytesFromHexString(FromText As String) As Byte()
        Try
            Dim FromHex As String = String.Empty
            ' A first space after index 3 marks a dump line with an offset column, such as
            ' "00000000 41 42 ..."; in "41 42" the space sits at index 2, so that text takes the
            ' plain path.
            If FromText.Trim.IndexOf(" ") > 3 Then
                ' Lines end in CR, LF or CR LF; the empty piece between CR and LF has no space.
                For Each sH As String In FromText.Split(CChar(vbCr), CChar(vbLf))
                    Dim sHex As String = sH.TrimStart
                    Dim pos As Integer = sHex.IndexOf(" ")
                    If pos > 0 Then
                        sHex = sHex.Substring(pos + 1).TrimStart
                        ' Starting the backward search 17 characters from the end skips a
                        ' 16-character text column and finds the space before it; a line without
                        ' such a space gives -1, Substring throws, and the whole parse returns
                        ' Nothing.
                        Dim xPos As Integer = sHex.TrimEnd.LastIndexOf(" ", sHex.TrimEnd.Length - 17)
                        sHex = sHex.Substring(0, xPos).Trim.Replace(" ", Nothing)
                        FromHex &= sHex
                    End If
                Next
            Else
                FromHex = FromText.Replace(" ", Nothing).Replace(vbCr, Nothing).Replace(vbLf, Nothing)
            End If

            ' Two hex digits make one byte, so "4142" gives a two-byte array holding &H41 and
            ' &H42.
            Dim dBytes As Byte() = New Byte(CInt(FromHex.Length / 2 - 1)) {}
            For i As Integer = 0 To FromHex.Length - 1 Step 2
                dBytes(Math.Floor(i / 2)) = CByte(Val("&H" & FromHex.Substring(i, 2)))
            Next
            Return dBytes
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Cleans hex the same way as GetBytesFromHexString but returns text of bits, or the exception
    ''' message on failure.
    ''' </summary>
    Private Function GetBitstream(FromHex As String) As String
        Try
            Dim sHexClean As String = String.Empty
            If FromHex.IndexOf(" ") > 3 Then
                For Each sH As String In FromHex.Split(CChar(vbCrLf))
                    Dim sHex As String = sH.TrimStart
                    Dim pos As Integer = sHex.IndexOf(" ")
                    sHex = sHex.Substring(pos + 1).TrimStart
                    Dim xPos As Integer = sHex.TrimEnd.LastIndexOf(" ", sHex.TrimEnd.Length - 17)
                    sHex = sHex.Substring(0, xPos).Trim.Replace(" ", Nothing)
                    Debug.Print(sHex)
                    sHexClean &= sHex
                Next
            Else
                sHexClean = FromHex.Replace(" ", Nothing).Replace(vbCr, Nothing).Replace(vbLf, Nothing)
            End If

            Dim Bitstream As String = String.Empty
            For i As Integer = 0 To sHexClean.Length - 1 Step 2
                Dim sRead As String = Convert.ToString(CByte(Val("&H" & sHexClean.Substring(i, 2))), 2)
                ' Each byte is padded to 8 digits and reversed, so its least significant bit comes
                ' first: &H01 gives "10000000".
                Bitstream &= StrReverse(StrDup(8 - sRead.Length, "0") & sRead) & " "
            Next
            Return Bitstream
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
#End Region

#Region "txtOutput"
    Private Sub txtOutput_KeyUp(sender As Object, e As KeyEventArgs) Handles txtOutput.KeyUp
        ' Clearing the tag makes the next Find start again from bit 0.
        cmdFind.Tag = Nothing
        GetSelection()
    End Sub

    Private Sub txtOutput_MouseUp(sender As Object, e As MouseEventArgs) Handles txtOutput.MouseUp
        cmdFind.Tag = Nothing
        GetSelection()
    End Sub

    Private Sub GetSelection()
        If bRead Is Nothing Then Return
        ' Subtracting the separating spaces turns a character index into a bit index, so each
        ' remaining character stands for one bit.
        Dim Pos As Integer = txtOutput.SelectionStart - txtOutput.Text.Substring(0, txtOutput.SelectionStart).Count(Function(o) o = " "c)
        ' SelectedText, not SelectionLength, which Mono counts two higher for each line wrap.
        Dim Len As Integer = txtOutput.SelectedText.Length - txtOutput.SelectedText.Count(Function(o) o = " "c)
        bRead.Position = Pos
        ' Up to 64 bits fit in a ULong; longer spans are read as bytes, and 70 bits give 8 whole
        ' bytes plus a ninth byte holding the last 6 bits.
        If Len <= 64 Then
            DisplayValue(bRead.ReadNumber(Len), CInt(Math.Ceiling(Len / 8)))
        ElseIf Len Mod 8 > 0 Then
            Dim bVal As Byte() = bRead.ReadBytes(CInt(Math.Floor(Len / 8)))
            ' Grows the array by one slot for the leftover bits.
            ReDim Preserve bVal(bVal.Length)
            bVal(bVal.Length - 1) = CByte(bRead.ReadNumber(Len Mod 8))
            DisplayValue(bVal)
        Else
            DisplayValue(bRead.ReadBytes(CInt(Math.Floor(Len / 8))))
        End If
    End Sub

    ''' <summary>
    ''' Pads the hex to two digits per byte, so 5 over 2 bytes shows as "0005".
    ''' </summary>
    Private Sub DisplayValue(uVal As ULong, len As Integer)
        Dim sDec As String = CStr(uVal)
        Dim sHex As String = Hex(uVal)
        If sHex.Length < len * 2 Then sHex = StrDup(len * 2 - sHex.Length, "0") & sHex
        Dim sStr As String = String.Empty
        For i As Integer = 0 To len - 1
            ' Each lower byte is prepended, so the most significant byte ends up first: &H4142
            ' gives "AB".
            sStr = Chr(uVal >> (i * 8) And &HFF) & sStr
        Next
        txtSelDec.Text = "Dec: " & sDec
        txtSelHex.Text = "Hex: " & sHex
        txtSelStr.Text = "Str: " & SanitaryString(sStr)
    End Sub

    Private Sub DisplayValue(bVal As Byte())
        Dim sDec As String = ByteArrayToBigInt(bVal).ToString("R")
        Dim sHex As String = BitConverter.ToString(bVal).Replace("-", Nothing)
        Dim sStr As String = System.Text.Encoding.GetEncoding("latin1").GetString(bVal)
        txtSelDec.Text = "Dec: " & sDec
        txtSelHex.Text = "Hex: " & sHex
        txtSelStr.Text = "Str: " & SanitaryString(sStr)
    End Sub

    ''' <summary>
    ''' Keeps letters, digits, punctuation, symbols and the plain space, and replaces every other
    ''' character with ".", including tabs and control codes.
    ''' </summary>
    Private Function SanitaryString(inStr As String) As String
        SanitaryString = String.Empty
        For Each c As Char In inStr
            If Char.IsLetterOrDigit(c) Or Char.IsPunctuation(c) Or Char.IsSymbol(c) Or Char.ToString(c) = " " Then
                SanitaryString &= c
            Else
                SanitaryString &= "."
            End If
        Next
    End Function

    Private Function ByteArrayToBigInt(ByVal b As Byte()) As BigInteger
        ' BigInteger reads little-endian two's complement, so the bytes, most significant first,
        ' are reversed, and a zero byte after them keeps the top bit from reading as a sign.
        ' ReDim Preserve makes a new array, so the caller's array keeps its length and order.
        ReDim Preserve b(UBound(b) + 1)
        ' With {&H01, &HFF} the array becomes {&HFF, &H01, 0}, which reads as 511.
        Array.Reverse(b, 0, UBound(b))
        Return New BigInteger(b)
    End Function

    ''' <summary>
    ''' The first digit is the most significant bit, and ToByteArray returns the least significant
    ''' byte first, so "101" gives 5 as {5}.
    ''' </summary>
    Private Function BinaryToByteArray(BinVal As String) As Byte()
        Dim bigVal As BigInteger = 0
        For i As Integer = 0 To BinVal.Length - 1
            If BinVal.Substring(i, 1) = "1" Then bigVal = bigVal Or 1 << (BinVal.Length - i - 1)
        Next
        Return bigVal.ToByteArray
    End Function

#End Region

#Region "lblRR"
    Private Sub lblRR_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblRR.LinkClicked
        Try
            Process.Start("http://www.developer.example")
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono on Linux hands a web address to no browser; xdg-open opens it there.
            Process.Start("xdg-open", "http://www.developer.example")
        End Try
    End Sub
#End Region

#Region "txtSearchLen"
    Private Sub chkLength_CheckedChanged(sender As Object, e As EventArgs) Handles chkLength.CheckedChanged
        txtSearchLen.Enabled = chkLength.Checked
    End Sub
#End Region

#Region "cmdFind"

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Select Case cmbSearchType.Text
            Case "Dec"
                ' A decimal search value and its length are whole numbers from 0 up.
                Dim uSearch, uLen As ULong
                If Not ULong.TryParse(txtSearch.Text, uSearch) Then
                    Beep()
                    txtSearch.Focus()
                    Exit Sub
                End If
                ' A decimal number sets no width of its own, so the length box must be checked and
                ' filled.
                If Not chkLength.Checked Then
                    MsgBox("Incomplete")
                    Exit Sub
                End If
                If String.IsNullOrEmpty(txtSearchLen.Text) OrElse Not ULong.TryParse(txtSearchLen.Text, uLen) Then
                    MsgBox("Please enter a valid length.", MsgBoxStyle.Exclamation)
                    txtSearchLen.Focus()
                    Exit Sub
                End If
                If Val(txtSearchLen.Text) > 64 Then
                    MsgBox("Decimal values over 64-bit not yet supported! Please use another format.")
                    Exit Sub
                End If
                FindNumber(uSearch, uLen)
            Case "Hex"
                ' isHex allows no spaces, so the search text always takes the plain path in
                ' GetBytesFromHexString.
                If Not isHex(txtSearch.Text) Then
                    Beep()
                    txtSearch.Focus()
                    Exit Sub
                End If
                Dim bSearch As Byte() = GetBytesFromHexString(txtSearch.Text)
                If bSearch Is Nothing Then
                    Beep()
                    txtSearch.Focus()
                    Exit Sub
                End If
                FindBytes(bSearch)
            Case "Bin"
                ' The digits are the bit pattern, so leading zeros count towards its length.
                If txtSearch.Text.Length = 0 Or txtSearch.Text.Length > 64 Or txtSearch.Text Like "*[!01]*" Then
                    Beep()
                    txtSearch.Focus()
                    Exit Sub
                End If
                ' "0101" searches for the value 5 over 4 bits.
                FindNumber(Convert.ToUInt64(txtSearch.Text, 2), CULng(txtSearch.Text.Length))
            Case "Str"
                ' Latin-1 maps each character to one byte, as DisplayValue reads them back.
                FindBytes(System.Text.Encoding.GetEncoding("latin1").GetBytes(txtSearch.Text))
        End Select
    End Sub

    Private Sub FindNumber(uSearch As ULong, uLen As ULong)
        ' Each try reads uLen bits from the window start and compares them as a number.
        FindBits(uLen, CStr(uSearch), Function() bRead.ReadNumber(uLen) = uSearch)
    End Sub

    ' Hex and Str search whole bytes and Bin its digit count, which is why the length box is
    ' enabled for Dec only.
    Private Sub FindBytes(bSearch As Byte())
        Dim bLen As ULong = bSearch.Length * 8
        FindBits(bLen, BitConverter.ToString(bSearch).Replace("-"c, " "c), Function() bRead.ReadBytes(bSearch.Length).SequenceEqual(bSearch))
    End Sub

    ' Tries each window of bLen bits, one bit after another, up to the one that ends on the last bit.
    Private Sub FindBits(bLen As ULong, sSearch As String, isMatch As Func(Of Boolean))
        ' An empty search, or a length of 0, has no bits to select.
        If bRead Is Nothing OrElse bLen = 0 Then Exit Sub
        Dim nStart As Integer = 0
        If cmdFind.Tag IsNot Nothing Then nStart = CInt(cmdFind.Tag)
        Dim bFound As Boolean = False
        ' For a 16-bit reader and an 8-bit search, windows start at bits 0 through 8.
        Do While nStart <= bRead.Length - bLen
            bRead.Position = nStart
            If isMatch() Then
                ' The match read moved the reader bLen bits past the start, so subtracting bLen
                ' gives the start back.
                Dim newPos As ULong = CULng(bRead.Position - bLen)
                ' Resuming one bit after the match start lets overlapping matches be found.
                cmdFind.Tag = newPos + 1
                ' One space follows each 8 bits, so bit 10 sits at character 11; a span of 8 bits
                ' from bit 10 crosses one byte boundary and selects 9 characters.
                txtOutput.SelectionStart = CInt(newPos + Math.Floor(newPos / 8))
                txtOutput.SelectionLength = CInt(bLen + (Math.Floor((newPos + (bLen - 1)) / 8) - Math.Floor(newPos / 8)))
                txtOutput.ScrollToCaret()
                ' Refreshes the value boxes from the new selection without clearing the tag.
                GetSelection()
                bFound = True
                Exit Do
            End If
            nStart += 1
        Loop
        ' The tag is left as it was, so further clicks repeat this message until the output box is
        ' clicked or typed in.
        If Not bFound Then MsgBox("No further instances of """ & sSearch & """ [" & bLen & " bits] found!", MsgBoxStyle.Exclamation)
    End Sub

    Private Function isHex(inStr As String) As Boolean
        For Each c As Char In inStr
            ' Letters pass only when their uppercase code is below &H47, which keeps A to F in
            ' either case.
            If Char.IsNumber(c) Or (Char.IsLetter(c) And Asc(Char.ToUpper(c)) < &H47) Then Continue For
            Return False
        Next
        Return True
    End Function

#End Region

    Private Sub cmbSearchType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSearchType.SelectedIndexChanged
        ' This handler and chkLength_CheckedChanged both set Enabled, so whichever fires last
        ' decides it.
        txtSearchLen.Enabled = (cmbSearchType.Text = "Dec")
    End Sub

End Class
