''' <summary>
''' Base form that remembers each window's state between runs and, when P_Win is set, its location
''' and size, using VB registry settings under MyName and MySection &amp; N_Ver, keyed by the form's
''' Name. Load reads what FormClosing wrote, so the two handlers must keep the same keys and codes.
''' Forms inside an MDI parent skip the state part but still take part in the bounds part.
''' </summary>
Public Class Parent

    Public IsChange As Boolean = False

    Private Sub Parent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim formName As String
        ' A form hosted in an MDI parent is tagged "MDI" so that its window state is neither
        ' restored nor saved.
        If Not Me.MdiParent Is Nothing Then
            formName = "MDI"
        Else
            formName = Me.Name
        End If

        If formName <> "MDI" Then
            Dim setting As String = GetSetting(MyName, MySection & N_Ver, formName, "")
            If setting <> "" Then
                ' Codes match those written in FormClosing. Any other value, such as the empty
                ' string saved for an unlisted state, leaves the designed state.
                Select Case setting
                    Case "0"
                        Me.WindowState = FormWindowState.Maximized
                    Case "1"
                        Me.WindowState = FormWindowState.Minimized
                    Case "2"
                        Me.WindowState = FormWindowState.Normal
                End Select
            End If
        End If

        If P_Win Then
            Dim myKey As String = Me.Name
            ' These dialog forms keep their designed position and size, although FormClosing still
            ' saves bounds for them.
            If Not myKey = "frmSeleDialog" And _
               Not myKey = "frmMsg" And _
               Not myKey = "frmPeriod" And _
               Not myKey = "frmSeekValue" And _
               Not myKey = "frmPict" And _
               Not myKey = "frmP" Then
                ' This runs after the state restore, so a form restored maximized or minimized
                ' keeps that layout instead of fixed bounds.
                If Not Me.WindowState = FormWindowState.Maximized And _
                   Not Me.WindowState = FormWindowState.Minimized Then

                    Dim lx, ly As Integer

                    lx = getSet(MyName, MySection & N_Ver, myKey & "LX")
                    ly = getSet(MyName, MySection & N_Ver, myKey & "LY")
                    ' Location and size each apply only when both of their values are
                    ' non-negative.
                    If lx >= 0 And ly >= 0 Then
                        Me.Location = New Point(lx, ly)
                    End If

                    Dim sw, sh As Integer

                    sw = getSet(MyName, MySection & N_Ver, myKey & "SW")
                    sh = getSet(MyName, MySection & N_Ver, myKey & "SH")
                    If sw >= 0 And sh >= 0 Then
                        Me.Size = New Size(sw, sh)
                    End If

                End If
            End If
        End If

    End Sub

    Private Sub Parent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim formName As String
        If Not Me.MdiParent Is Nothing Then
            formName = "MDI"
        Else
            formName = Me.Name
        End If

        If formName <> "MDI" Then
            Dim save As String
            Select Case Me.WindowState
                Case FormWindowState.Maximized
                    save = "0"
                Case FormWindowState.Minimized
                    save = "1"
                Case FormWindowState.Normal
                    save = "2"
                Case Else
                    save = ""
            End Select
            SaveSetting(MyName, MySection & N_Ver, formName, save)
        End If

        If P_Win Then
            ' Bounds are saved only in the normal state, so closing while maximized keeps the last
            ' normal bounds for the next load.
            If Not Me.WindowState = FormWindowState.Maximized And _
               Not Me.WindowState = FormWindowState.Minimized Then
                Dim myKey As String = Me.Name
                SaveSetting(MyName, MySection & N_Ver, myKey & "LX", Me.Location.X.ToString)
                SaveSetting(MyName, MySection & N_Ver, myKey & "LY", Me.Location.Y.ToString)
                SaveSetting(MyName, MySection & N_Ver, myKey & "SW", Me.Size.Width.ToString)
                SaveSetting(MyName, MySection & N_Ver, myKey & "SH", Me.Size.Height.ToString)
            End If
        End If

    End Sub

End Class
