Public Class Form1
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = AppTitleAndVersion("")
        Load_INI()
    End Sub
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Save_INI()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ReadDataXY()
        ComputeCoeffs()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Interpolate()
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ReadDataXY()
        ComputeCoeffs()
        ShowCurveWithGoogle()
    End Sub

    ' Ctrl-A select all text 
    Private Sub TextBoxes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Data.KeyDown, txt_Coeffs.KeyDown, txt_Interpolations.KeyDown
        If e.KeyCode = Keys.A AndAlso e.Control Then
            DirectCast(sender, TextBox).SelectAll()
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Function ReadDouble(txt As TextBox) As Double
        Dim s As String = txt.Text
        s = s.Trim.Replace(",", ".")
        Return Val(s)
    End Function

    Private Function ReadInt(txt As TextBox) As Integer
        Dim s As String = txt.Text
        s = s.Trim.Replace(",", ".")
        ' CInt rounds half to even, so "2.5" gives 2 and "3.7" gives 4.
        Return CInt(Val(s))
    End Function

    ' replace ....................................................
    Friend Function ReplaceMultipleSpacesAndTabAndTrim(s As String) As String
        If s = "" Then Return s
        s = s.Replace(vbTab, " ")
        While s.Contains("  ")
            s = s.Replace("  ", " ")
        End While
        Return s.Trim
    End Function

    ' SPERIMENTAL DATA ---------------------------------------------------------------------------------------------

    Dim DataX() As Double
    Dim DataY() As Double

    Private Sub ReadDataXY()
        ' Emptying the arrays drops the points from any earlier read, and growth starts from
        ' length 0.
        ReDim DataX(-1)
        ReDim DataY(-1)
        Dim line As String
        Dim wrd() As String
        For i As Integer = 0 To txt_Data.Lines.Length - 1
            line = txt_Data.Lines(i)
            line = ReplaceMultipleSpacesAndTabAndTrim(line)
            ' Runs of spaces are already collapsed, so a line with two numbers splits into exactly
            ' two words.
            wrd = line.Split(" "c)
            ' Lines without exactly two fields are skipped. Val reads each field up to its first
            ' character that is not part of a number.
            If wrd.Length = 2 Then
                ReDim Preserve DataX(DataX.Length)
                ReDim Preserve DataY(DataY.Length)
                DataX(DataX.Length - 1) = Val(wrd(0))
                DataY(DataY.Length - 1) = Val(wrd(1))
            End If
        Next
    End Sub


    ' COEFFS  ---------------------------------------------------------------------------------------------
    Dim Coeffs() As Double = New Double() {}
    Private Sub ComputeCoeffs()
        Dim degree As Integer = ReadInt(txt_Degree)
        ' The cap of 9 matches the ten terms Polinomial evaluates. Out-of-range input leaves the
        ' previous Coeffs and text unchanged.
        If degree < 0 Or degree > 9 Then
            Return
        End If
        ' Coeffs(i) multiplies x^i. With the default points (0,346), (5,252), (10,6) at degree 2,
        ' the fit is exact: 346, -3.6, -3.04.
        Coeffs = FindPolynomialLeastSquaresFit(DataX, DataY, degree)
        txt_Coeffs.Text = ""
        For i As Integer = 0 To Coeffs.Length - 1
            txt_Coeffs.Text &= Coeffs(i).ToString("+000.000000;-000.000000", Module_SaveLoad.GCI) & vbCrLf
        Next
    End Sub
    ' ------------------------------------------------------------------------
    ' This function takes two double arrays as arguments, and returns the coefficients
    ' of a polynomial of the specified degree.
    '
    ' [x and y are two parallel arrays. x represents the values along the X axis, and
    '  y represents the values along the Y axis. degree represents the degree of polynomial
    '  to return]
    ' ------------------------------------------------------------------------
    Function FindPolynomialLeastSquaresFit(ByVal X() As Double, ByVal Y() As Double, ByVal degree As Integer) As Double()
        Dim a(-1) As Double
        ' If X & Y arrays aren't parallel, return an empty array
        If X.Length <> Y.Length Then Return a
        ' polynomial coefficient matrix with 1st dimension [degree+1] and 2nd dimension [degree+1+1]
        Dim matrix(degree, degree + 1) As Double
        Dim i, j, k As Integer
        ' step through each row
        For i = 0 To degree
            matrix(i, degree + 1) = 0
            ' last column must be filled with sums over all points of X[k]^i * Y[k] 
            For k = 0 To X.Length - 1
                ' Both sides of the normal equations are negated, which cancels out, so the solved
                ' coefficients keep their true signs.
                matrix(i, degree + 1) -= (X(k) ^ i) * Y(k)
            Next k
            ' step through each column. 
            For j = 0 To degree
                matrix(i, j) = 0
                ' matrix position must be filled with sums over all points of X[k]^(i+j) 
                For k = 0 To X.Length - 1
                    ' Entry (i, j) is the sum of x^(i+j), so the matrix is symmetric, with column
                    ' degree + 1 holding the right-hand side.
                    matrix(i, j) -= X(k) ^ (j + i)
                Next k
            Next j
        Next i
        ' matrix should now have the values necessary to solve the coefficients of polynomial
        Return GaussianElimination(matrix)
    End Function
    ' gaussian elimination algorithm
    Private Function GaussianElimination(ByVal matrix(,) As Double) As Double()
        Dim rowUBound As Integer = matrix.GetUpperBound(0)
        Dim colUBound As Integer = matrix.GetUpperBound(1)
        Dim row, col As Integer
        Dim k, holder As Double
        ' loop through rows
        For row = 0 To rowUBound
            ' if the pivot item = 0, look for a row below it 
            ' with a non zero item in the same column and swap them
            If matrix(row, row) = 0 Then
                For col = row + 1 To rowUBound
                    If matrix(col, row) <> 0 Then
                        ' row swap
                        For i As Integer = row To colUBound
                            holder = matrix(row, i)
                            matrix(row, i) = matrix(col, i)
                            matrix(col, i) = holder
                        Next i
                        Exit For
                    End If
                Next col
            End If
            holder = matrix(row, row)
            ' This happens when no row below has a non-zero entry in this column, for example when
            ' there are fewer distinct X values than degree + 1, and then no coefficients are returned.
            If holder = 0 Then
                MessageBox.Show("There is no unique solution for these points.", "Message from LanraNia", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return New Double() {}
            End If
            ' normalize the row by its pivot item
            For col = row To colUBound
                matrix(row, col) /= holder
            Next col
            ' Entries above and below the pivot are cleared, so no back substitution is needed and
            ' the last column ends up holding the solution.
            For j As Integer = 0 To rowUBound
                ' when j & row are equal, the item cannot be processed by definition of gaussian elimination.
                If j <> row Then
                    ' The multiplier is taken before the loop because matrix(j, row) is itself
                    ' overwritten when i reaches row.
                    k = matrix(j, row)
                    For i As Integer = 0 To colUBound
                        matrix(j, i) -= matrix(row, i) * k
                    Next i
                End If
            Next j
        Next row
        ' return array of coefficients
        Dim solution(rowUBound) As Double
        For i As Integer = 0 To rowUBound
            solution(i) = matrix(i, colUBound)
        Next i
        Return solution
    End Function

    Private Function Polinomial(ByVal X As Double, ByVal cf() As Double) As Double
        Dim c0, c1, c2, c3, c4, c5, c6, c7, c8, c9 As Double
        If cf.Length >= 1 Then c0 = cf(0)
        If cf.Length >= 2 Then c1 = cf(1)
        If cf.Length >= 3 Then c2 = cf(2)
        If cf.Length >= 4 Then c3 = cf(3)
        If cf.Length >= 5 Then c4 = cf(4)
        If cf.Length >= 6 Then c5 = cf(5)
        If cf.Length >= 7 Then c6 = cf(6)
        If cf.Length >= 8 Then c7 = cf(7)
        If cf.Length >= 9 Then c8 = cf(8)
        If cf.Length >= 10 Then c9 = cf(9)
        ' Coefficients beyond the tenth are ignored, and an empty array yields 0.
        Return c0 + c1 * X + c2 * X ^ 2 + c3 * X ^ 3 + c4 * X ^ 4 + c5 * X ^ 5 + c6 * X ^ 6 + c7 * X ^ 7 + c8 * X ^ 8 + c9 * X ^ 9
    End Function

    ' INTERPOLATE  ---------------------------------------------------------------------------------------------
    Private Sub Interpolate()
        txt_Interpolations.Text = ""
        Dim v0 As Double = ReadDouble(txt_FROM)
        Dim v1 As Double = ReadDouble(txt_TO)
        Dim vStep As Double = ReadDouble(txt_STEP)
        ' Values come from repeated addition, so the last one may land just past v1 and be
        ' dropped. A negative step counts down from v0 to v1; a zero step never gets there and
        ' gives no rows.
        If vStep = 0 Then Return
        For v As Double = v0 To v1 Step vStep
            Dim yv As Double = Polinomial(v, Coeffs)
            txt_Interpolations.Text &= v.ToString("0.0", Module_SaveLoad.GCI).PadRight(8) & yv.ToString("0.0", Module_SaveLoad.GCI) & vbCrLf
        Next
        txt_Interpolations.Text &= vbCrLf
    End Sub
    ' SHOW CURVE WITH GOOGLE  ---------------------------------------------------------------------------------------------
    Private Sub ShowCurveWithGoogle()
        Dim eq As String = "y = "
        ' Coeffs is empty until a compute finds a solution, and then there is no equation.
        If Coeffs.Length = 0 Then Return
        eq &= Coeffs(0).ToString("0.######;-0.######", Module_SaveLoad.GCI) & " "
        For i As Integer = 1 To Coeffs.Length - 1
            ' The sign is always written, so the terms join into one expression, for example "346
            ' -3.6 * x^1".
            eq &= Coeffs(i).ToString("+0.######;-0.######", Module_SaveLoad.GCI) & " * x^" & i.ToString & " "
        Next
        ' The whole equation is quoted so that its spaces do not split it into several arguments.
        Process.Start("Chrome.exe", """? " & eq & """")
    End Sub

End Class
