<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own default Form1 behind the licence gate: raises its controls' events as a
''' player would, and answers the modal windows the code opens.
''' </summary>
Friend Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>
    ''' The default Form1 as Form1_Load leaves it once the licence is accepted (the test sets the
    ''' gate itself), with a new game: history, streaks and progressions cleared, designer settings.
    ''' </summary>
    Friend Function BehindTheGate() As Form1
        Dim f As Form1 = My.MyProject.Forms.Form1
        f.IsLicenceValide = True
        If f.cbxChoixMontante.DataSource Is Nothing Then f.cbxChoixMontante.DataSource = [Enum].GetValues(GetType(TypeMontante))
        f.cbxChoixMontante.SelectedIndex = 0
        f.RadioButtonSeries.Checked = True
        f.chkCouleurs.Checked = True
        f.chkParites.Checked = True
        f.chkRange.Checked = True
        f.SeuilCouleurs = 3
        f.SeuilParites = 5
        f.SeuilRange = 4
        RouletteRules.ActuelsEcartsSeries.Clear()
        RouletteRules.ActuelsEcartsAlternance.Clear()
        Raise(f.btnReset, "OnClick", EventArgs.Empty)
        Return f
    End Function

    ''' <summary>Calls a control's protected OnX method, which raises the event to its handlers.</summary>
    Friend Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, Hidden, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>A click on the table picture at these fractions of its client area.</summary>
    Friend Sub ClickTable(f As Form1, x As Double, y As Double)
        Dim size = f.PicTapis.ClientSize
        Raise(f.PicTapis, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(x * size.Width), CInt(y * size.Height), 0))
    End Sub

    ''' <summary>
    ''' Runs the action, pumping messages until it has shown at least the expected number of message
    ''' boxes; closes each one and returns their texts. An open-file dialog is answered with fileName.
    ''' </summary>
    Friend Function MessagesOf(action As Action, Optional expected As Integer = 1, Optional fileName As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If open.GetType().Name = "MessageBoxForm" Then
                            texts.Add(CStr(open.GetType().GetField("msgbox_text", Hidden).GetValue(open)))
                            open.Close()
                        ElseIf open.GetType().Name = "DialogForm" AndAlso fileName IsNot Nothing Then
                            Dim dialog = open.GetType().GetField("owner", Hidden).GetValue(open)
                            CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = fileName
                            CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                            fileName = Nothing
                        End If
                    Next
                End Sub
            timer.Start()
            action()
            Dim deadline = DateTime.Now.AddSeconds(20)
            While texts.Count < expected AndAlso DateTime.Now < deadline
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End Using
        Return texts
    End Function
End Module
