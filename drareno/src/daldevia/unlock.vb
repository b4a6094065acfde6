' Shows a dialog that asks the user to retype a random code drawn as an image. On load, a
' 4-character code is generated and rendered into the picture box. OK closes the dialog with an OK
' result only if the typed text matches that code.
Namespace daldevia
Public Class unlock
    Dim code As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The comparison ignores case, so "ab3k" matches "AB3K"; on a mismatch the dialog stays
        ' open after the message.
        If TextBoxCode.Text.ToUpper = code.ToUpper Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("输入有误，连续打印功能已经被关闭！", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Function generateVCode(ByVal CodeLength As Integer) As String
        ' Split yields 56 single-character entries: 25 uppercase letters, the digits 3 to 9, and
        ' 24 lowercase letters.
        Dim charList As String = "A,B,C,D,E,F,G,H,I,J,K,L,M,N,P,Q,R,S,T,U,V,W,X,Y,Z,3,4,5,6,7,8,9,a,b,c,d,e,f,g,h,i,j,k,m,n,p,q,r,s,t,u,v,w,x,y,z"
        Dim CodeArray As String() = charList.Split(",".ToCharArray)
        Dim VNum As String = ""
        Dim tempIndex As Integer = -1
        Dim rand As New Random()
        Dim x, y As Integer
        Dim temp As Integer = 0
        While (temp < CodeLength)
            ' From the second character on, the generator is reseeded from the current clock
            ' ticks. Taking Mod 2147483647 keeps the seed within Integer range.
            If tempIndex <> -1 Then
                Dim aa As DateTime = DateTime.Now
                y = aa.Ticks Mod 2147483647
                rand = New Random(y)
            End If

            ' Gives 0 to CodeArray's last index, clamped to that index.
            x = rand.Next(CodeArray.Length)
            If x > CodeArray.Length - 1 Then
                x = CodeArray.Length - 1
            End If
            ' When the same index comes up twice in a row, temp and VNum are cut back by one
            ' before appending. The loop still ends with exactly CodeLength characters.
            If (tempIndex = x) Then
                temp -= 1
                VNum = Microsoft.VisualBasic.Left(VNum, temp)
            End If
            tempIndex = x
            VNum += CodeArray(x)
            temp += 1

        End While




        Return VNum
    End Function

    Private Sub CreateImage(ByVal checkCode As String)
        ' Each character gets 15 pixels of width, so a 4-character code gives a 60 by 25 bitmap.
        Dim width As Integer = Convert.ToInt32(checkCode.Length * 15)
        Dim image As New Bitmap(width, 25)
        Dim g As Graphics = Graphics.FromImage(image)
        Dim font As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim brush As Brush = New SolidBrush(Color.White)

        g.Clear(Color.Green)
        g.DrawString(checkCode, font, brush, 3, 3)

        Dim r As Random = New Random()
        Dim x, y As Integer
        Dim pixel As Integer = 0
        ' Because the test is <= 60, exactly 61 random pixels get random colours.
        While (pixel <= 60)
            x = r.Next(image.Width)
            y = r.Next(image.Height)
            image.SetPixel(x, y, Color.FromArgb(r.Next()))
            pixel += 1
        End While

        ' The JPEG round trip gives the picture box its own image, which stays valid after the
        ' bitmap is disposed below.
        Dim ms As New System.IO.MemoryStream()
        image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim img As Image = Image.FromStream(ms, True)
        Me.PictureBox1.Image = img
        g.Dispose()
        font.Dispose()
        brush.Dispose()
        image.Dispose()


    End Sub

    Private Sub unlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        code = generateVCode(4)
        CreateImage(code)
    End Sub
End Class
End Namespace
