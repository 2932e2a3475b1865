''' <summary>
''' Saves and restores the main window's bounds and state and the text of its input fields in a
''' plain text file named after the assembly, next to the executable. Save_INI writes padded "name=
''' value" lines through TabString and flattens multiline text; Load_INI reads each line, splits it
''' with ExtractParamName and assigns the value by name. Load_INI then calls LimitFormPosition,
''' which needs GetMaxScreenBounds to fill the shared SB rectangle before EnsureFormVisible reads
''' it. Numbers are written with the en-US culture in GCI so the file reads the same under any
''' locale.
''' </summary>
Module Module_SaveLoad

    ' used to ensure EN-US standard for INI
    Friend GCI As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfo("en-US")

    ' switch used to protect event calls during funciton
    Friend EventsAreEnabled As Boolean


    Friend Function AppTitleAndVersion(Optional ByVal Title As String = "") As String
        ' An empty title falls back to the assembly name, with underscores shown as spaces.
        If Title = "" Then Title = Replace(My.Application.Info.AssemblyName, "_", " ")
        Dim b() As String = Split(My.Application.Info.Version.ToString, ".")
        Return Title & " - V" & b(0) & "." & b(1)
    End Function


    ' =================================================================================
    '   KEEP FORM IN WINDOW Usage: LimitFormPosition(Me)  at the end of form resizing
    ' =================================================================================
    Friend Sub LimitFormPosition(ByVal f As Form)
        ' Only a normal window is moved or resized; maximized and minimized forms are left as they
        ' are.
        If f.WindowState <> FormWindowState.Normal Then Exit Sub
        GetMaxScreenBounds()
        EnsureFormVisible(f)
    End Sub
    ''' <summary>
    ''' Bounding box of all screens' working areas, rebuilt on each LimitFormPosition call; it can
    ''' include gaps between monitors.
    ''' </summary>
    Private SB As Rectangle
    Private Sub GetMaxScreenBounds()
        ' Rectangle.Empty sits at (0,0), so the union always contains the origin.
        SB = Rectangle.Empty
        For Each s As Screen In Screen.AllScreens
            SB = Rectangle.Union(SB, s.WorkingArea)
        Next
    End Sub
    Private Sub EnsureFormVisible(ByVal frm As Form)
        With frm
            ' Size is first clipped to the combined area, then given a floor of 32 by 24 pixels.
            .Width = Math.Min(.Width, SB.Width)
            .Height = Math.Min(.Height, SB.Height)
            .Width = Math.Max(.Width, 32)
            .Height = Math.Max(.Height, 24)
            ' Keeps at least 50 pixels of width and 100 of height inside the right and bottom
            ' edges.
            .Left = Math.Min(.Left, SB.Right - 50)
            .Top = Math.Min(.Top, SB.Bottom - 100)
            ' Keeps at least 150 pixels inside the left edge; with SB.Left 0 and width 400, Left
            ' can go no lower than -250.
            .Left = Math.Max(.Left, SB.Left + 150 - .Width)
            ' Allows the top to sit at most 10 pixels above the area, so the title bar stays
            ' reachable.
            .Top = Math.Max(.Top, SB.Top - 10)
        End With
    End Sub

    ''' <summary>
    ''' When maximized or minimized, the normal-state bounds are returned, so the saved size is the
    ''' one restored later.
    ''' </summary>
    Friend Function GetFormRectangle(ByVal frm As Form) As Rectangle
        If frm.WindowState = FormWindowState.Normal Then
            Return frm.Bounds
        Else
            Return frm.RestoreBounds
        End If
    End Function


    ' =================================================================================================
    ' = FORMAT LINES FOR PARAMS
    ' = TabString(name, value) to align values
    ' = Val_Double(Line) Val_Int(Line) to get values converted to double or int
    ' = ExtractParamName(Line) to extract the name from the line
    ' =================================================================================================
    Private Function TabString(ByVal Name As String, Optional ByVal Value As Double = Double.NaN, Optional ByVal fmt As String = "") As String
        ' Pads so values start after column 22; "FROM" (4 characters) gets 18 spaces after the
        ' "=".
        Dim i As Integer = Math.Max(0, 22 - Name.Length)
        ' With the NaN default the name is written alone, with no "=".
        If Double.IsNaN(Value) Then
            Return Name
        Else
            ' GCI makes the decimal separator a period whatever the system culture.
            Return Name & "=" & StrDup(i, " ") & Value.ToString(fmt, GCI)
        End If
    End Function
    Private Function TabString(ByVal Name As String, ByVal Value As Boolean) As String
        Dim i As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(i, " ") & Value.ToString
    End Function
    Private Function TabString(ByVal Name As String, ByVal Value As String) As String
        Dim i As Integer = Math.Max(0, 22 - Name.Length)
        Return Name & "=" & StrDup(i, " ") & Value
    End Function

    ' =================================================================================
    '   VALUE   for INI
    ' =================================================================================
    Private Function Val_Double(ByVal l As String) As Double
        ' Val stops at the first character it cannot read and expects a period, so commas become
        ' periods: "1,5" gives 1.5.
        Return Val(l.Replace(",", "."))
    End Function
    Private Function Val_Int(ByVal l As String) As Integer
        ' CInt rounds to nearest with ties to even, so "2.5" gives 2.
        Return CInt(Val(l))
    End Function
    Private Function ExtractParamName(ByRef s As String) As String
        ' The line is passed ByRef and left holding only the trimmed value: "FROM=  0.5" returns
        ' "FROM" and leaves "0.5". A line without "=" is all name and leaves an empty value.
        Dim j As Integer = InStr(s, "=")
        If j > 0 Then
            ExtractParamName = Trim(Left(s, j - 1))
            s = Trim(Mid(s, j + 1))
        Else
            ExtractParamName = Trim(s)
            s = ""
        End If
    End Function


    ' =======================================================================================================
    '   ASSEMBLY NAME
    ' =======================================================================================================
    Private Function AssemblyName() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
    End Function


    ' =======================================================================================================
    '   SAVE INI
    ' =======================================================================================================
    Friend Sub Save_INI()
        ' Must match the path built in Load_INI.
        Dim fileTXT As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
        Dim outTXT As IO.StreamWriter = Nothing
        Try
            ' CreateText replaces any existing file.
            outTXT = IO.File.CreateText(fileTXT)

            outTXT.WriteLine(" Form Params")
            outTXT.WriteLine("===========================================")
            Dim r As Drawing.Rectangle = GetFormRectangle(Form1)
            outTXT.WriteLine(TabString("Form1_Top", r.Top))
            outTXT.WriteLine(TabString("Form1_Left", r.Left))
            outTXT.WriteLine(TabString("Form1_Width", r.Width))
            outTXT.WriteLine(TabString("Form1_Height", r.Height))
            ' The window state goes through the Double overload as its integer value.
            outTXT.WriteLine(TabString("Form1_WindowState", CInt(Form1.WindowState)))

            outTXT.WriteLine(" Program Params")
            outTXT.WriteLine("===========================================")

            ' Multiline text is flattened so each value fits on one line.
            outTXT.WriteLine(TabString("Interpolations", MultilineToString(Form1.txt_Interpolations.Text)))
            outTXT.WriteLine(TabString("Data", MultilineToString(Form1.txt_Data.Text)))
            outTXT.WriteLine(TabString("Coeffs", MultilineToString(Form1.txt_Coeffs.Text)))
            outTXT.WriteLine(TabString("FROM", Form1.txt_FROM.Text))
            outTXT.WriteLine(TabString("TO", Form1.txt_TO.Text))
            outTXT.WriteLine(TabString("STEP", Form1.txt_STEP.Text))
            outTXT.WriteLine(TabString("DEGREE", Form1.txt_Degree.Text))


        Catch
        End Try
        ' Close sits in its own Try so the file is closed even after a write error; if CreateText
        ' failed, outTXT is Nothing and that error is swallowed too.
        Try
            outTXT.Close()
        Catch
        End Try
    End Sub


    ' =======================================================================================================
    '   LOAD INI
    ' =======================================================================================================
    Friend Sub Load_INI()
        ' A bad line skips that statement only, a file that cannot be opened is not read, and the
        ' window is still limited at the end.
        On Error Resume Next

        Dim INIfile As String = Application.StartupPath & "\" & AssemblyName() & "_INI.txt"
        If My.Computer.FileSystem.FileExists(INIfile) Then
            Dim inTXT As IO.StreamReader = IO.File.OpenText(INIfile)
            While inTXT IsNot Nothing AndAlso inTXT.EndOfStream = False
                Dim l As String = inTXT.ReadLine

                ' Names with no match, including the section headers and separator lines, are
                ' skipped.
                Select Case ExtractParamName(l)

                    Case "Form1_Top" : Form1.Top = CInt(Val(l))
                    Case "Form1_Left" : Form1.Left = CInt(Val(l))
                    Case "Form1_Width" : Form1.Width = CInt(Val(l))
                    Case "Form1_Height" : Form1.Height = CInt(Val(l))
                    ' The window state follows the bounds lines in the file, so it is applied
                    ' after the size and position.
                    Case "Form1_WindowState" : Form1.WindowState = CType(CInt(Val(l)), FormWindowState)

                    Case "Interpolations" : Form1.txt_Interpolations.Text = StringToMultiline(l)
                    Case "Data" : Form1.txt_Data.Text = StringToMultiline(l)
                    Case "Coeffs" : Form1.txt_Coeffs.Text = StringToMultiline(l)
                    Case "FROM" : Form1.txt_FROM.Text = l
                    Case "TO" : Form1.txt_TO.Text = l
                    Case "STEP" : Form1.txt_STEP.Text = l
                    Case "DEGREE" : Form1.txt_Degree.Text = l

                End Select
            End While
            ' If the file cannot be opened, inTXT stays Nothing, this Close fails and the error is
            ' skipped.
            inTXT.Close()
        End If

        ' Clamping only acts on a window whose restored state is Normal.
        LimitFormPosition(Form1)
    End Sub


    ' =================================================================================================
    ' = MULTILINES
    ' =================================================================================================
    Private Function MultilineToString(ByVal s As String) As String
        ' Line breaks, CR LF or the bare LF that Enter types under Mono, become %M so each value
        ' stays on one line, because loading reads line by line. A literal %M typed by the user
        ' comes back as a line break.
        Return s.Replace(Chr(13) & Chr(10), "%M").Replace(Chr(10), "%M")
    End Function
    ''' <summary>
    ''' Reverses MultilineToString, always producing CR LF line breaks.
    ''' </summary>
    Private Function StringToMultiline(ByVal s As String) As String
        Return s.Replace("%M", Chr(13) & Chr(10))
    End Function


End Module
