Public Class FormReg
    ''' <summary>
    ''' Read by the caller after the form closes. Each menu button and LinkLabel7 set it just before
    ''' Me.Close(). It starts at 0, so a close that passes through none of those handlers reports 0.
    ''' </summary>
    Public Fun_Index As Integer = 0    '0取消，1计算边长后布置种子，2选择多段线点位布置种子，3标注种信息，4计算面积后标注，5汇总方量
    Public _RightFlag As Integer
#Region "定义"
    ''' <summary>
    ''' The cursor's distance from the form's top-left corner, in screen coordinates.
    ''' FormReg_MouseDown records it and FormReg_MouseMove subtracts it, so the form moves with the
    ''' cursor instead of snapping its corner to it.
    ''' </summary>
    Private offset As Point
    ''' <summary>
    ''' Field initializers run in declaration order, so jm must stay above every field that calls
    ''' jm.Encrypt. Moved below them, it would still be Nothing when they call it.
    ''' </summary>
    Dim jm = New AppRole.Jiami
    ''' <summary>
    ''' logname and pwd are encrypted once, when the form is built. They are used in the three
    ''' vendor URLs and are also handed to AppRole.UC_Set in UC_Set1_Load_1.
    ''' </summary>
    Dim logname As String = jm.Encrypt(AppRole.Login.lname, "ENCRYPTION_KEY") '定义登录的用户名
    Dim pwd As String = jm.Encrypt(AppRole.Login.lpwd, "ENCRYPTION_KEY")             '定义登录的密码

    ''' <summary>
    ''' Pid is read only when the form is constructed, so a later change to AppRole.RoleConfig.Pid
    ''' does not reach urlPL, urlYQ or UC_Set.
    ''' </summary>
    Dim pid As String = AppRole.RoleConfig.Pid
    ''' <summary>
    ''' Each vendor URL carries the encrypted login name and password, plus a return path that is
    ''' itself encrypted. Only the return path differs from one URL to the next.
    ''' </summary>
    Dim urlPL As String = "http://www.vendor.example/does.aspx?mode=" + logname + "&key=" + pwd + "&returnurl=" + jm.Encrypt("Application/AppStore.aspx?pid=" + pid + "#comment", "ENCRYPTION_KEY") '评论地址
    Dim urlSX As String = "http://www.vendor.example/does.aspx?mode=" + logname + "&key=" + pwd + "&returnurl=" + jm.Encrypt("Mail/FanKui.aspx", "ENCRYPTION_KEY")   '私信地址
    Dim urlYQ As String = "http://www.vendor.example/does.aspx?mode=" + logname + "&key=" + pwd + "&returnurl=" + jm.Encrypt("Mail/Invite.aspx?pid=" + pid, "ENCRYPTION_KEY") '邀请好友地址
    ''' <summary>
    ''' urlJL, urlSina and urlQQ are fixed strings that include no login data.
    ''' </summary>
    Dim urlJL As String = "http://chatserver.comm100.cn/ChatWindow.aspx?siteId=YOUR_SITE_ID&planId=YOUR_PLAN_ID&partnerId=-1&visitType=1&byHref=1"
    Dim urlSina As String = "http://weibo.com/examplevendor"
    Dim urlQQ As String = "http://t.qq.com/examplevendor"
    ''' <summary>
    ''' The form takes its size from BackgroundImage, so the designer must assign an image or Load
    ''' fails on a null reference. Btn3 to Btn5 are then enabled and given their normal images.
    ''' </summary>
    Private Sub FormReg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = Me.BackgroundImage.Width
        Me.Height = Me.BackgroundImage.Height

        Btn3.Enabled = True
        Btn3.BackgroundImage = My.Resources.yuanlin_btn03
        Btn4.Enabled = True
        Btn4.BackgroundImage = My.Resources.yuanlin_btn04
        Btn5.Enabled = True
        Btn5.BackgroundImage = My.Resources.yuanlin_btn05
    End Sub


#End Region
#Region "鼠标移动"
    ''' <summary>
    ''' This also handles Label1, so dragging the label moves the form too. Example: a press at
    ''' screen point (500,300) on a form at (400,250) gives offset (100,50). Dragging the cursor to
    ''' (520,310) then puts the form at (420,260).
    ''' </summary>
    Private Sub FormReg_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Label1.MouseMove
        If e.Button = MouseButtons.Left Then
            Location = New Point(MousePosition.X - offset.X, MousePosition.Y - offset.Y)
        End If
    End Sub
#End Region

    Private Sub FormReg_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Label1.MouseDown
        ' The offset is taken from the form, whether the label or the form was pressed.
        Me.offset = New Point(MousePosition.X - Me.Left, MousePosition.Y - Me.Top)
    End Sub

#Region "菜单事件"
    ''' <summary>
    ''' Every menu button works the same way: it stores its code in Fun_Index and closes the form.
    ''' The code values are listed in the comment on Fun_Index.
    ''' </summary>
    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click
        Fun_Index = 1
        Me.Close()
    End Sub

    Private Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.Click
        Fun_Index = 2
        Me.Close()
    End Sub


    ''' <summary>
    ''' Btn3, Btn4 and Btn5 are enabled in FormReg_Load, so these three handlers can run as soon as
    ''' the form is shown.
    ''' </summary>
    Private Sub Btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3.Click
        Fun_Index = 3
        Me.Close()
    End Sub

    Private Sub Btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn4.Click
        Fun_Index = 4
        Me.Close()
    End Sub

    Private Sub Btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn5.Click
        Fun_Index = 5
        Me.Close()
    End Sub
#End Region
#Region "LinkLabel控制"
    ''' <summary>
    ''' Each hover and leave pair swaps the hover icon and blue link colour with the normal icon and
    ''' slate-grey colour. The pairs for the four links differ only in their images.
    ''' </summary>
    Private Sub LinkLabel1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseHover
        LinkLabel1.Image = My.Resources.icon01_hov
        LinkLabel1.LinkColor = Color.Blue
    End Sub
    Private Sub LinkLabel1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseLeave
        LinkLabel1.Image = My.Resources.icon01
        LinkLabel1.LinkColor = Color.LightSlateGray
    End Sub
    Private Sub LinkLabel2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.MouseHover
        LinkLabel2.Image = My.Resources.icon02_hov
        LinkLabel2.LinkColor = Color.Blue
    End Sub
    Private Sub LinkLabel2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.MouseLeave
        LinkLabel2.Image = My.Resources.icon02
        LinkLabel2.LinkColor = Color.LightSlateGray
    End Sub
    Private Sub LinkLabel3_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.MouseHover
        LinkLabel3.Image = My.Resources.icon03_hov
        LinkLabel3.LinkColor = Color.Blue
    End Sub
    Private Sub LinkLabel3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.MouseLeave
        LinkLabel3.Image = My.Resources.icon03
        LinkLabel3.LinkColor = Color.LightSlateGray
    End Sub
    Private Sub LinkLabel4_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.MouseHover
        LinkLabel4.Image = My.Resources.icon04_hov
        LinkLabel4.LinkColor = Color.Blue
    End Sub
    Private Sub LinkLabel4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.MouseLeave
        LinkLabel4.Image = My.Resources.icon04
        LinkLabel4.LinkColor = Color.LightSlateGray
    End Sub
    ''' <summary>
    ''' Clicks map to URLs as follows: LinkLabel1 opens urlPL, LinkLabel2 opens urlSX, LinkLabel3
    ''' opens urlJL and LinkLabel4 opens urlYQ. This is not the order in which the URLs are
    ''' declared. Process.Start hands each URL to the shell's default handler.
    ''' </summary>
    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        Process.Start(urlPL)
    End Sub
    Private Sub LinkLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.Click
        Process.Start(urlSX)
    End Sub
    Private Sub LinkLabel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.Click
        Process.Start(urlJL)
    End Sub
    Private Sub LinkLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.Click
        Process.Start(urlYQ)
    End Sub
#End Region
    ''' <summary>
    ''' The two picture boxes open the fixed social-media URLs, which carry no login data.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Process.Start(urlSina)
    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        Process.Start(urlQQ)
    End Sub
    Private Sub LinkLabel6_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel6.MouseHover
        LinkLabel6.Image = My.Resources.question_hov
    End Sub

    Private Sub LinkLabel6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel6.MouseLeave
        LinkLabel6.Image = My.Resources.question
    End Sub

    ''' <summary>
    ''' The manual is looked for in the folder of the executing assembly, not the current directory.
    ''' Any exception, such as a missing file or no program to open it, is shown in a message box
    ''' rather than escaping the handler.
    ''' </summary>
    Private Sub LinkLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel6.Click

        Dim path As String
        Try
            path = System.Reflection.Assembly.GetExecutingAssembly().Location
            path = IO.Path.GetDirectoryName(path)
            Diagnostics.Process.Start(path & "\园林设计工具用户手册V2.1.1.pdf")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "提示")
        End Try
    End Sub

    ''' <summary>
    ''' Only minimizes the form. Fun_Index is unchanged and the form stays open.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PictureBox1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseHover
        PictureBox1.Image = My.Resources.small_hov
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Image = My.Resources.small
    End Sub


    ''' <summary>
    ''' Each hover calls ToolTip1.Show again, and the text appears next to the button passed to it.
    ''' </summary>
    Private Sub Btn1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.MouseHover
        ToolTip1.Show("在指定的长度和宽度范围内随机布置种子的块图素", Btn1)
    End Sub

    Private Sub Btn2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.MouseHover
        ToolTip1.Show("选择多段线在等分点上布置种子的块图素", Btn2)
    End Sub
    Private Sub Btn3_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3.MouseHover
        ToolTip1.Show("在连接种子块图素的多段线末端标注种子信息", Btn3)
    End Sub
    Private Sub Btn4_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn4.MouseHover
        ToolTip1.Show("选择的填充区域或者填充的闭合边界进行苗区标注", Btn4)
    End Sub
    Private Sub Btn5_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn5.MouseHover
        ToolTip1.Show("需要执行苗区标注后，方可使用苗量统计", Btn5)
    End Sub

    Private Sub LinkLabel7_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.MouseHover
        LinkLabel7.Image = My.Resources.login_closed_hov
    End Sub
    Private Sub LinkLabel7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.MouseLeave
        LinkLabel7.Image = My.Resources.login_closed
    End Sub
    ''' <summary>
    ''' Closing through LinkLabel7 resets Fun_Index to 0, even if it had been changed earlier.
    ''' </summary>
    Private Sub LinkLabel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel7.Click
        Fun_Index = 0
        Me.Close()
    End Sub

#Region "更新函数"
    ''' <summary>
    ''' The product id, encrypted login and product details are written through AppRole.UC_Set
    ''' itself, not through the UC_Set1 instance. CheckForUpdate is then subscribed to UpdateEvent,
    ''' and FormReg_FormClosed removes that subscription.
    ''' </summary>
    Private Sub UC_Set1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UC_Set1.Load
        AppRole.UC_Set.IsSale = False
        AppRole.UC_Set.Pid = pid
        AppRole.UC_Set.Logname = logname
        AppRole.UC_Set.Password = pwd

        AddHandler AppRole.UC_Set.UpdateEvent, AddressOf CheckForUpdate

        ' ImgPath points at an image expected in the same folder as the executing assembly.
        Dim path As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)

        AppRole.UC_Set.Pname = "园林设计工具"
        AppRole.UC_Set.Version = "版本：2.1.1.20120409_Release"
        AppRole.UC_Set.ImgPath = path & "\shuzhong.gif"

    End Sub

    ''' <summary>
    ''' Runs only while subscribed, that is, after UC_Set1 has loaded and before the form has
    ''' closed. It hands the assembly folder, the version file name, the updater name and the prompt
    ''' text to CheckVersionForAppRoleUpdate. exepath keeps its leading backslash and xmlpath has
    ''' none; both are passed exactly as written.
    ''' </summary>
    Private Sub CheckForUpdate()
        Dim path As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim xmlpath As String = "BRAVETIXVersion.xml"
        Dim exepath As String = "\BRAVETIXAutoUpdate.exe"

        Dim titletext As String = "更新"
        Dim descriptiontext As String = "当前程序已经有新版本，更新前请将当前窗口中的文件进行保存。点击确定进行更新？"

        Global.Garden_BRAVETIX.Garden_BRAVETIX.CheckVersionFunc.CheckVersionForAppRoleUpdate(path, xmlpath, exepath, titletext, descriptiontext)

    End Sub

    ''' <summary>
    ''' RemoveHandler must name the same AddressOf target that AddHandler used. Without it, each
    ''' time the form is opened another handler is added, and a closed form would still answer
    ''' UpdateEvent.
    ''' </summary>
    Private Sub FormReg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        RemoveHandler AppRole.UC_Set.UpdateEvent, AddressOf CheckForUpdate
    End Sub
#End Region

End Class
