' Shows a dialog that unlocks only when the user types the verification code it displays. On load
' it builds a four-character code from letters and digits, stores it in the code field, and draws
' it as a noisy picture in PictureBox1. The OK handler checks the entry against that field and
' closes with OK on a match, while Cancel closes with Cancel.
Namespace drareno
Public Class unlock
    Private Const Msg As String = "提示"
    Dim code As String
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Both sides are upper-cased, so "aB3x" matches "AB3X".
        If TextBoxCode.Text.ToUpper() = code.ToUpper() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' On a mismatch the dialog stays open and keeps the same code.
            MsgBox("验证码不正确，请仔细检查验证码是否正确！", MsgBoxStyle.Information, Msg)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
  
    '   ''''''''''''''''''''''''''''''用方法生成验证码'''''''''''''''''''''''''''''''''''
    '    Method generateVCode 验证码
    '    Params CodeLength 长度
    '    Return 验证码String
    '   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function generateVCode(ByVal CodeLength As Integer) As String


        ' Splitting on commas yields 62 one-character entries: 26 upper-case letters, 26
        ' lower-case letters and 10 digits.
        Dim vSourceArray As String = "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z,a,b,c,d,e,f,g,h,i,j,k,l,m,n,o,p,q,r,s,t,u,v,w,x,y,z,0,1,2,3,4,5,6,7,8,9"
        Dim arr As String() = vSourceArray.Split(","c)
        Dim vCode As String = ""
        Dim lastIndex As Integer = -1
        Dim r As New Random
        Dim i As Integer = 0
        While i < CodeLength

            ' From the second character on, a new generator is seeded from the clock's tick count,
            ' reduced to fit an Integer.
            If lastIndex <> -1 Then
                Dim dt As DateTime = DateTime.Now
                Dim num As Integer = CInt(dt.Ticks Mod 2147483647L)
                r = New Random(num)
            End If

            ' Next(arr.Length) gives 0 to arr's last index.
            Dim index As Integer = r.Next(arr.Length)

            If index > arr.Length - 1 Then
                index = arr.Length - 1
            End If

            ' Rerolls a repeat of the previous character. With vCode "Ab" and i = 2, drawing "b"
            ' again drops i to 1 and vCode to "A". Appending "b" then restores i to 2, so the loop
            ' draws that position again.
            If lastIndex = index Then
                i -= 1
                vCode = Strings.Left(vCode, i)
            End If
            lastIndex = index
            vCode += arr(index)
            i += 1
        End While


        Return vCode

    End Function
    Private Sub CreateImage(ByVal checkCode As String)

        ' ''''''''''''''''''''''''''''''根据验证码动态生成图片'''''''''''''''''''''''''''''''''''
        '   '    Method creatImage   动态生成
        '   ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim imgWidth As Integer = Convert.ToInt32((checkCode.Length * 15))
        ' Each character gets 15 pixels of width at a fixed 25-pixel height, so four characters
        ' give a 60 by 25 bitmap.
        Dim theImage As New Bitmap(imgWidth, 25)

        Dim Grp As Graphics = Graphics.FromImage(theImage)

        Dim textFont As New Font("Arial", &HC, FontStyle.Bold)

        Dim myBrush As Brush = New SolidBrush(Color.White)

        Grp.Clear(Color.Green)
        Grp.DrawString(checkCode, textFont, myBrush, 3, 3)



        Dim ran As New Random()
        Dim i As Integer
        ' Scatters 61 randomly coloured pixels as noise.
        For i = 0 To 60
            Dim num1 As Integer = ran.Next(theImage.Width)
            Dim num2 As Integer = ran.Next(theImage.Height)
            theImage.SetPixel(num1, num2, Color.FromArgb(ran.[Next]()))

        Next i


        ' The stream is left open because an Image read from a stream needs it for its lifetime,
        ' which lets theImage be disposed below.
        Dim ms As New System.IO.MemoryStream
        theImage.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)

        Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ms, True)

        Me.PictureBox1.Image = img


        Grp.Dispose()
        textFont.Dispose()
        myBrush.Dispose()
        theImage.Dispose()
    End Sub

    Private Sub unlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        code = generateVCode(4)
        CreateImage(code)

    End Sub
End Class
End Namespace
