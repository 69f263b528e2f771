Imports System.Text.RegularExpressions

Public Class UCIPAddress

    ''' <summary>
    ''' Holds the typed address with spaces removed; KeyUp refreshes it from the box and
    ''' CheckValidIP tests it, but setting IPAddress does not change the box text.
    ''' </summary>
    Dim _IPAddress As String = ""

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fixed mask of four three-character groups, so each group starts four characters after
        ' the previous one (0, 4, 8, 12) and the text always splits into four parts.
        MaskEdBox1.Mask = "###\.###\.###\.###"
        MaskEdBox1.PromptChar = " "

    End Sub

    Private Sub MaskEdBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MaskEdBox1.KeyPress

        Dim nKey As Integer

        nKey = Asc(e.KeyChar)
        Dim vArr() As String
        Dim ii As Integer
        Dim cPosn As Integer
        ' Key code 46 is the dot. The box already has fixed dots, so the key is used to jump to
        ' the next group and not typed.
        If nKey = 46 Then
            vArr = Split(MaskEdBox1.Text, ".")
            Dim ss As String
            For ii = 0 To UBound(vArr)
                If IsNumeric(vArr(ii)) Then
                    ' The caret lands after the last numeric group. For example, typing 192 and
                    ' then a dot gives one numeric part, so the caret moves to 4.
                    cPosn += 4
                End If
                If Len(Trim(vArr(ii))) < 3 Then
                    ' Each group is left-padded to three characters so the rebuilt text still fits
                    ' the mask positions.
                    vArr(ii) = Space(3 - Len(Trim(vArr(ii)))) & Trim(vArr(ii))
                End If
            Next
            ss = vArr(0) & "." & vArr(1) & "." & vArr(2) & "." & vArr(3)
            MaskEdBox1.Text = ss
            MaskEdBox1.SelectionStart = cPosn
            e.Handled = True
        End If

    End Sub

    Private Sub MaskEdBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskEdBox1.KeyUp

        Dim vArr() As String
        Dim ii As Integer
        Dim ss As String

        vArr = Split(MaskEdBox1.Text, ".")

        ' A group is checked when the part after it is empty, and on the last pass. On the last
        ' pass the third group is checked first and then the fourth.
        For ii = 1 To UBound(vArr)
            If vArr(ii) = "" Or ii = UBound(vArr) Then
                If Val(Trim(vArr(ii - 1))) > 255 Or (ii = UBound(vArr) And Val(Trim(vArr(ii))) > 255) Then
                    MsgBox("Invalid value")
                    ' When the tested part is in range, the fourth part is the bad one, so the index
                    ' moves on so that part is cleared and the caret goes to its start.
                    If Val(Trim(vArr(ii - 1))) <= 255 Then
                        ii = ii + 1
                    End If
                    vArr(ii - 1) = ""
                    ss = vArr(0) & "." & vArr(1) & "." & vArr(2) & "." & vArr(3)
                    MaskEdBox1.Text = ss
                    MaskEdBox1.SelectionStart = (ii - 1) * 4
                    Exit For
                End If
            End If
        Next

        ' Spaces left from the prompt or padding are stripped, so 10. 20.  1.  5 becomes
        ' 10.20.1.5.
        _IPAddress = Replace(MaskEdBox1.Text, " ", "")


    End Sub

    Public Property IPAddress() As String
        Get
            Return _IPAddress
        End Get
        Set(ByVal value As String)
            _IPAddress = value
        End Set
    End Property

    Public ReadOnly Property IsValidIP() As Boolean
        Get
            Return CheckValidIP()
        End Get
    End Property

    Private Function CheckValidIP() As Boolean

        'https://en.wikipedia.org/wiki/Regular_expression#POSIX_extended

        If _IPAddress <> "" Then ' if nothing passed in then this test is ignored
            Dim strPattern As String = "^((0|1[0-9]{0,2}|2[0-9]{0,1}|2[0-4][0-9]|25[0-5]|[3-9][0-9]{0,1})\.){3}(0|1[0-9]{0,2}|2[0-9]{0,1}|2[0-4][0-9]|25[0-5]|[3-9][0-9]{0,1})$"
            Dim r As Regex = New Regex(strPattern)
            Dim blnValid As Boolean = False
            If _IPAddress = "" Then
                blnValid = False
            Else
                blnValid = r.IsMatch(_IPAddress, 0)
            End If
            ' An empty address skips this branch, so the function returns the Boolean default,
            ' False.
            CheckValidIP = blnValid
        Else
        End If



    End Function

    ''' <summary>
    ''' Each of these properties passes straight through to the inner masked box.
    ''' </summary>
    Public Property TextBoxFont() As System.Drawing.Font
        Get
            Return MaskEdBox1.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MaskEdBox1.Font = value
        End Set
    End Property

    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return MaskEdBox1.TextAlign
        End Get
        Set(ByVal value As System.Windows.Forms.HorizontalAlignment)
            MaskEdBox1.TextAlign = value
        End Set
    End Property

    Public Property TextBoxReadOnly() As Boolean
        Get
            Return MaskEdBox1.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            MaskEdBox1.ReadOnly = value
        End Set
    End Property

    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return MaskEdBox1.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            MaskEdBox1.BorderStyle = value
        End Set
    End Property

End Class
