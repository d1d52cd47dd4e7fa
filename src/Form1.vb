''' <summary>
''' Holds one aperture per input line of four or more characters in four parallel arrays that
''' share an index: shape, width, height and D-code.
''' </summary>
Public Class Form1
    Public shape() As String
    Public dimX() As Double
    Public dimY() As Double
    Public dcode() As Integer
    Public source, Destination As String
    Public arraysize As Integer
    Public nib As String

    ''' <summary>
    ''' Reads the chosen file line by line into the arrays, then asks where to save and writes the
    ''' report.
    ''' </summary>
    Private Sub txtSourceFile_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSourceFile.MouseClick

        txtSourceFile.Text = ""
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        txtSourceFile.Text = OpenFileDialog1.FileName

        FileOpen(1, txtSourceFile.Text, OpenMode.Input)

        Dim i As Integer = 0
        Erase shape, dimX, dimY, dcode

        Try
            While Not EOF(1)
                nib = Trim(LineInput(1))
                If Len(nib) < 4 Then Continue While ' too short to hold a D-code

                If Mid(nib, 1, 1) = UCase("D") Then ' Circle data
                    ReDim Preserve shape(i)
                    ReDim Preserve dimX(i)
                    ReDim Preserve dimY(i)
                    ReDim Preserve dcode(i)

                    shape(i) = "LINE"
                    dimX(i) = Val(Trim(Mid(nib, 5, 4)))
                    dimY(i) = 0

                    Dim d As String

                    ' The D-code is read from the line's end and never includes the last character. If
                    ' the fourth character from the end is "D", two digits follow it; otherwise three
                    ' are taken.
                    If Mid(nib, Len(nib) - 3, 1) = "D" Then ' double digit mod
                        d = Mid(nib, Len(nib) - 2, 2)
                    Else
                        d = Mid(nib, Len(nib) - 3, 3)
                    End If

                    dcode(i) = Val(d)
                Else
                    ' R lines skip this block and are filled in the RECT block below.
                    If Mid(nib, 1, 1) = UCase("R") Then
                        'ignore its rotate data
                    Else
                        ReDim Preserve shape(i)
                        ReDim Preserve dimX(i)
                        ReDim Preserve dimY(i)
                        ReDim Preserve dcode(i)

                        If UCase(Mid(nib, 1, 1)) = "C" Then shape(i) = "RND"
                        If UCase(Mid(nib, 1, 1)) = "S" Then shape(i) = "SQR"
                        dimX(i) = Val(Trim(Mid(nib, 7, 4)))
                        dimY(i) = 0

                        Dim d As String

                        If Mid(nib, Len(nib) - 3, 1) = "D" Then ' double digit mod
                            d = Mid(nib, Len(nib) - 2, 2)
                        Else
                            d = Mid(nib, Len(nib) - 3, 3)
                        End If

                        dcode(i) = Val(d)
                    End If

                    If Mid(nib, 1, 1) = UCase("R") Then
                        ReDim Preserve shape(i)
                        ReDim Preserve dimX(i)
                        ReDim Preserve dimY(i)
                        ReDim Preserve dcode(i)

                        shape(i) = "RECT"
                        dimX(i) = Val(Trim(Mid(nib, 5, 6)))
                        dimY(i) = Val(Trim(Mid(nib, 11, 4)))

                        Dim d As String

                        If Mid(nib, Len(nib) - 3, 1) = "D" Then ' double digit mod
                            d = Mid(nib, Len(nib) - 2, 2)
                        Else
                            d = Mid(nib, Len(nib) - 3, 3)
                        End If

                        dcode(i) = Val(d)
                    End If
                End If

                ' Incremented for every line kept, so each array index matches the line's position
                ' among the kept lines.
                i = i + 1
            End While
        Finally
            FileClose(1)
        End Try

        ' Fewer than two entries, or a second kept line that set no shape, is rejected.
        If shape Is Nothing OrElse UBound(shape) < 1 OrElse shape(1) = "" Then
            MsgBox("Invalid file type")
        Else
            arraysize = i - 1

            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Destination = SaveFileDialog1.FileName

            FileOpen(1, Destination, OpenMode.Output)

            Print(1, TAB(1), "")
            Print(1, TAB(1), "Photo-Plotter Apertures Report")
            Print(1, TAB(1), "==============================")
            Print(1, TAB(1), "Position  Width  Hgt/ID  Shape")
            Print(1, TAB(1), "==============================")

            For i = 0 To arraysize

                If shape(i) = "RECT" Then
                    ' Fixed columns are 1, 11, 21 and 27. Non-RECT rows print "0" as the height.
                    Print(1, TAB(1), dcode(i), TAB(11), dimX(i), TAB(21), dimY(i), TAB(27), shape(i))
                Else
                    Print(1, TAB(1), dcode(i), TAB(11), dimX(i), TAB(21), "0", TAB(27), shape(i))
                End If

            Next i

            Print(1, TAB(1), "")

            FileClose(1)
        End If

    End Sub
End Class
