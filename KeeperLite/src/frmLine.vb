' Shows a small fixed-size progress window while a background worker builds an Excel report, then
' closes itself when the work ends. A timer cycles the title-bar icon through the image list every
' 1.5 seconds. The worker handlers have no Handles clause, so they run only once they are attached
' to a BackgroundWorker. Progress reports drive the bar, and an error keeps the window open with
' its message.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLine
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container owns Timer1 and iml1, so disposing it also stops the icon animation.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLine))
        Me.pgr = New System.Windows.Forms.ProgressBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.iml1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'pgr
        '
        Me.pgr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgr.Location = New System.Drawing.Point(0, 0)
        Me.pgr.Name = "pgr"
        Me.pgr.Size = New System.Drawing.Size(472, 27)
        Me.pgr.TabIndex = 0
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1500
        '
        'iml1
        '
        Me.iml1.ImageStream = CType(resources.GetObject("iml1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml1.TransparentColor = System.Drawing.Color.Transparent
        Me.iml1.Images.SetKeyName(0, "TIMER01.ICO")
        Me.iml1.Images.SetKeyName(1, "TIMER02.ico")
        Me.iml1.Images.SetKeyName(2, "TIMER03.ico")
        Me.iml1.Images.SetKeyName(3, "TIMER04.ico")
        Me.iml1.Images.SetKeyName(4, "TIMER05.ico")
        '
        'frmLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(472, 27)
        Me.Controls.Add(Me.pgr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLine"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Подождите, идёт подготовка данных"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pgr As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents iml1 As System.Windows.Forms.ImageList

    Dim Worker1 As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Starts at 0, so the first tick shows image 1; with five images the sequence is 1, 2, 3, 4,
    ''' 0, and then it repeats.
    ''' </summary>
    Private CurrentPicture As Integer = 0

    Private PrevIcon As IntPtr = IntPtr.Zero

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

    ''' <summary>
    ''' Message texts, replaced with English in init_comp; ps10 and ps12 go before and after a
    ''' template name.
    ''' </summary>
    Dim ps8 As String = "Excel не найден."
    Dim ps9 As String = "При заполнении полей произошла ошибка."
    Dim ps10 As String = "Шаблон "
    Dim ps11 As String = "Поля базы данных не найдены."
    Dim ps12 As String = " не найден."

    Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()

    End Sub

    Private Sub init_comp()
        ' Only language "2" switches the title and messages to English; any other value keeps the
        ' Russian defaults.
        If Lang = "2" Then
            Me.Text = "Wait, there is a data processing"
            If Lang = "2" Then
                ps8 = "Microsoft Excel is not found."
                ps9 = "At filling fields there was an error.."
                ps10 = "Template "
                ps12 = " is not found."
                ps11 = "Fields of database is not found."
            End If
        End If

        '---запускаем таймер----
        Me.Timer1.Start()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim hIcon As IntPtr
        '---берёт картинку из коллекции и прорисовывает ее---
        If CurrentPicture < iml1.Images.Count - 1 Then
            CurrentPicture = (CurrentPicture + 1)
        Else
            CurrentPicture = 0
        End If
        ' GetHicon creates an unmanaged icon handle that outlives the disposed bitmap and must be
        ' freed by hand.
        Using Img As Image = iml1.Images.Item(CurrentPicture), MyBitmap As New Bitmap(Img)
            hIcon = MyBitmap.GetHicon
        End Using
        Dim TempIcon As Icon = Icon.FromHandle(hIcon)
        Me.Icon = TempIcon
        ' The previous handle is freed only after the new icon is assigned, so the form never
        ' refers to a destroyed handle.
        If PrevIcon <> IntPtr.Zero AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(PrevIcon)
        PrevIcon = hIcon
        '--------------------------------------------------------
    End Sub

    Public Sub Worker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        ' Type 0 picks a routine by whether N_Table1 is empty. Types 1, 3 and 4 each have their
        ' own routine, and any other type does nothing. A wrong argument type fails the cast and
        ' arrives in e.Error.
        If GlPar.TypeReport = 0 Then
            If GlPar.N_Table1 = "" Then
                Do_At_Excel(CType(e.Argument, At_ExcelPar), worker, e)
            End If
            If GlPar.N_Table1 <> "" Then
                Do_At_Excel2(CType(e.Argument, At_ExcelPar), worker, e)
            End If
        End If
        If GlPar.TypeReport = 1 Then
            Do_At_Excel1(CType(e.Argument, At_ExcelPar), worker, e)
        End If
        If GlPar.TypeReport = 3 Then
            Do_At_Excel3(CType(e.Argument, At_ExcelPar), worker, e)
        End If
        If GlPar.TypeReport = 4 Then
            Do_At_Excel4(CType(e.Argument, At_ExcelPar), worker, e)
        End If

    End Sub
    Public Sub Worker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' On error the form stays open behind the message; cancellation and success both close it.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        ElseIf e.Cancelled Then
            Me.Close()
        Else
            Me.Close()
        End If

    End Sub

    Private Sub Worker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' The bar keeps its default 0 to 100 range, so a reported percentage outside it throws.
        pgr.Value = e.ProgressPercentage
    End Sub

End Class
