' Shows a tip window that slides in from the right edge of the screen's working area, stays while
' the mouse is over it, then slides back out and hides. ShowForm sets the text and starts
' timerSlip in state 1. When the form is fully in view, the slip tick switches to state 2 and
' starts timerStay. Once the cursor leaves the form, timerStay calls StayForm, which sets state 3
' and restarts timerSlip to slide the form out to state 0. Instanse hands out one shared form, so
' every caller shares these position and state fields.
Imports System.Runtime.InteropServices

Namespace Welmero.AppUnion
Public Class TipsForm
    ''' <summary>
    ''' 根据指定的dll文件的函数来设置窗体的状态：最大化、最小化、隐藏
    ''' </summary>
    ''' <param name="p0"></param>
    ''' <param name="p1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ShowWindow(ByVal p0 As System.IntPtr, ByVal p1 As Integer) As Boolean
        ' user32's ShowWindow as the form calls it (4: show without activating). Mono has no
        ' user32: the form shows itself, and ShowWithoutActivation keeps the user's window active.
        Dim frm As Form = TryCast(Control.FromHandle(p0), Form)
        ' Returns False when the handle does not belong to a Form, and the form is left unchanged.
        If frm Is Nothing Then
            Return False
        End If
        frm.Visible = True
        Return True
    End Function

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private RC As Rectangle
    Private m_nTop As Integer
    Private m_nState As Integer
    Private m_nLeft As Integer
    Private m_nStep As Integer = 1
    ''' <summary>
    ''' Created lazily by Instanse and never replaced afterwards.
    ''' </summary>
    Private Shared _Instanse As TipsForm = Nothing
    Private Shared ReadOnly _lock As Object = New Object()

    ''' <summary>
    ''' 窗体初始化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        '防止锁定
        PkgInstaller.Common.ApplicationRunState.AddForm()
        InitializeComponent() '引用的是Designer的设计控件
        '设置图标
        PictureBox1.Image = My.Resources.welmero.ToBitmap()
    End Sub
    ''' <summary>
    ''' 窗体实列
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Instanse() As TipsForm
        ' The outer test skips the lock once the form exists. The inner test stops two threads
        ' that both passed the outer test from each building a form.
        If _Instanse Is Nothing Then
            SyncLock _lock
                If _Instanse Is Nothing Then
                    _Instanse = New TipsForm()
                End If
            End SyncLock
        End If
        Return _Instanse
    End Function
    ''' <summary>
    ''' 提示窗体显示方式,strInfo提示窗体的栏目
    ''' </summary>
    ''' <param name="strInfo"></param>
    ''' <remarks></remarks>
    Private Delegate Sub ShowFormCallback(ByVal strInfo As String)
    Public Sub ShowForm(ByVal strInfo As String)
        ' A call from another thread is queued onto the form's UI thread with BeginInvoke and
        ' returns at once. ShowForm then runs again there and takes the Else branch.
        If Me.InvokeRequired Then
            Dim myDelegate As New ShowFormCallback(AddressOf ShowForm)
            Dim args() As Object = {strInfo}
            Me.BeginInvoke(myDelegate, args)
        Else
            Me.lblContent.Text = strInfo
            '更新用户可操作工作区大小
            RC = System.Windows.Forms.Screen.GetWorkingArea(RC)
            m_nState = 1
            Me.timerSlip.Enabled = True
            Me.TopMost = True
            ShowWindow(Me.Handle, 4)
        End If
    End Sub

    ''' <summary>
    ''' 设置行动路线
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer_SlipForm_Tick(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles timerSlip.Tick
        If m_nState = 1 Then  '向左移动，完全进入工作区后停留
            ' Each tick moves the left edge m_nStep pixels left from RC.Width. With RC.Width 1920
            ' and Width 300, sliding stops once Left reaches 1620, after about 300 ticks.
            Me.SetBounds(RC.Width - m_nLeft, RC.Height - 200, Me.Width, Me.Height)
            m_nLeft += m_nStep
            If Me.Left <= RC.Width - Me.Width Then
                Me.timerSlip.Enabled = False
                m_nState = 2
                Me.timerStay.Enabled = True
                ' Reset so the slide-out starts from the resting position.
                m_nLeft = 1
            End If
        ElseIf m_nState = 3 Then
            ' The slide-out mirrors the slide-in: the left edge moves right from RC.Width - Width
            ' until it reaches RC.Width.
            Me.SetBounds(RC.Width - Me.Width + m_nLeft, RC.Height - 200, Me.Width, Me.Height) '右边框，上边框，width，height
            m_nLeft += m_nStep
            If Me.Left >= RC.Width Then
                '完全消失
                Me.timerSlip.Enabled = False
                Me.Hide()
                m_nState = 0
                m_nLeft = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' 控制停留时间
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer_StayForm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerStay.Tick
        Dim rcMouse As Rectangle

        rcMouse = Me.Bounds
        ' Hovering keeps the form shown. The cursor is checked again on every timerStay tick.
        If Not rcMouse.Contains(System.Windows.Forms.Cursor.Position) Then
            StayForm()
        End If
    End Sub

    ''' <summary>
    ''' 控制窗体出现与消失
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StayForm()
        ' timerStay is stopped first so it cannot call StayForm again during the slide-out.
        Me.timerStay.Enabled = False
        m_nState = 1
        m_nLeft = 1
        m_nTop = Me.Top
        m_nState = 3
        Me.timerSlip.Enabled = True
    End Sub
End Class
End Namespace
