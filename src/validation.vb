' Validates text box and combo box input, turning the control red and moving focus to it when
' input is rejected, or white when it is accepted. Text made only of digits passes the number
' checks, so empty text and a minus sign fail. The ranged check pulls out-of-range values to the
' nearest bound instead of rejecting them. The combo check accepts only text that equals one of
' the control's items.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module validation
    Public Function isLong(ByRef tbxData As TextBox) As Boolean
        'judge whether the input in the editTextBox is long type
        If Not System.Text.RegularExpressions.Regex.IsMatch(tbxData.Text, "^\d+$") Then
            tbxData.BackColor = Color.Red
            isLong = False
            tbxData.Focus()
        Else
            tbxData.BackColor = Color.White
            isLong = True
        End If
    End Function

    ''' <summary>
    ''' An accepted value below minValue or above maxValue is replaced in the box by that bound and
    ''' still returns True; with range 1 to 99, text 150 becomes 99.
    ''' </summary>
    Public Function isLong(ByRef tbxData As TextBox, ByVal minValue As Long, ByVal maxValue As Long) As Boolean
        'judge whether the input in the editTextBox is long type
        If Not System.Text.RegularExpressions.Regex.IsMatch(tbxData.Text, "^\d+$") Then
            tbxData.BackColor = Color.Red
            tbxData.Focus()
            isLong = False
        Else
            Dim dataNow As Long
            ' Digits past a Long's range are clamped like any other value above maxValue.
            Try
                dataNow = CLng(tbxData.Text)
            Catch ex As OverflowException
                dataNow = Long.MaxValue
            End Try
            If dataNow < minValue Then
                tbxData.Text = CStr(minValue)
            ElseIf dataNow > maxValue Then
                tbxData.Text = CStr(maxValue)
            End If
            tbxData.BackColor = Color.White
            isLong = True
        End If
    End Function

    Public Function chkDataInCmb(ByRef cmb As ComboBox)
        Dim haveFind As Boolean
        Dim counter As Integer

        haveFind = False
        ' Every item is compared, with no early exit once a match is found.
        For counter = 0 To cmb.Items.Count - 1
            If cmb.Items.Item(counter) = cmb.Text Then
                haveFind = True
            End If
        Next

        If haveFind = False Then
            cmb.BackColor = Color.Red
            cmb.Focus()
        Else
            cmb.BackColor = Color.White
        End If
        Return haveFind
    End Function
End Module
