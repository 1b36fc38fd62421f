''' <summary>Screen helpers: child screens inside fPrincipal, modal screens, clearing and reading screens.</summary>
Public Module mForms

    ''' <summary>Mouse position kept by the title MouseMove handlers to drag a window (label: bz/ca, panel: cb/cc).</summary>
    Public bz, ca, cb, cc As Integer

    Public Class cForms

        ''' <summary>Shows the screen docked in fPrincipal's body panel, in front of the others.</summary>
        Public Shared Sub openChildForm(ByVal varForm As Form)
            If varForm Is Nothing Then Exit Sub
            Dim vBody As Control = fPrincipal.pnlBody
            If varForm.Parent IsNot vBody Then
                If varForm.Visible Then varForm.Hide()
                varForm.TopLevel = False
                varForm.FormBorderStyle = FormBorderStyle.None
                varForm.Dock = DockStyle.Fill
                vBody.Controls.Add(varForm)
            End If
            varForm.Show()
            varForm.BringToFront()
            varForm.Activate()
            ' A screen docked in a panel is not a top-level window and gets no Activated event of its own;
            ' the screens load their data there, so it is raised here.
            If Not varForm.TopLevel AndAlso varForm.Visible Then GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(varForm, New Object() {EventArgs.Empty})
            varForm.Focus()
        End Sub

        ''' <summary>Shows the screen as a modal window, centred on fPrincipal (varPosicao -1) or on the screen.</summary>
        Public Shared Sub OpenModal(ByVal varForm As Form, Optional ByVal varPosicao As Integer = -1)
            If varForm Is Nothing Then Exit Sub
            If varForm.Visible Then varForm.Hide()
            If Not varForm.TopLevel Then
                If varForm.Parent IsNot Nothing Then varForm.Parent.Controls.Remove(varForm)
                varForm.Dock = DockStyle.None
                varForm.TopLevel = True
                ' Mono shows a form when it is made TopLevel (ShowDialog needs it hidden) and keeps its docked
                ' window handle, which no longer has a parent on screen: a new top-level handle is made.
                varForm.Visible = False
                If varForm.IsHandleCreated Then GetType(Control).GetMethod("RecreateHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(varForm, Nothing)
            End If
            Dim vDono As Form = Nothing
            If varPosicao = -1 AndAlso Application.OpenForms.OfType(Of fPrincipal).Any Then
                vDono = Application.OpenForms.OfType(Of fPrincipal).First
                varForm.StartPosition = FormStartPosition.CenterParent
            Else
                varForm.StartPosition = FormStartPosition.CenterScreen
            End If
            If vDono Is Nothing Then varForm.ShowDialog() Else varForm.ShowDialog(vDono)
        End Sub

        ''' <summary>Empties every text field of the screen.</summary>
        Public Shared Sub Clear(ByVal varForm As Control)
            If varForm Is Nothing Then Exit Sub
            For Each vControle As Control In varForm.Controls
                If TypeOf vControle Is TextBoxBase OrElse TypeOf vControle Is PN_Text Then
                    vControle.Text = ""
                End If
                If vControle.HasChildren Then Clear(vControle)
            Next
        End Sub

        ''' <summary>The screen's fields as JSON: each text box, label, combo box and check box by its name.</summary>
        Public Shared Function Form2JSon(ByVal varForm As Control) As cJSon
            Dim vJSon As New cJSon
            Form2JSonAdd(varForm, vJSon)
            Return vJSon
        End Function

        Private Shared Sub Form2JSonAdd(ByVal varPai As Control, ByVal vJSon As cJSon)
            For Each vControle As Control In varPai.Controls
                If vControle.Name <> "" Then
                    If TypeOf vControle Is CheckBox Then
                        vJSon.AddJSon(vControle.Name, CType(vControle, CheckBox).Checked)
                    ElseIf TypeOf vControle Is TextBoxBase OrElse TypeOf vControle Is Label OrElse TypeOf vControle Is ComboBox _
                        OrElse TypeOf vControle Is PN_Text OrElse TypeOf vControle Is DateTimePicker Then
                        vJSon.AddJSon(vControle.Name, vControle.Text)
                    End If
                End If
                If vControle.HasChildren AndAlso Not TypeOf vControle Is PN_Text Then Form2JSonAdd(vControle, vJSon)
            Next
        End Sub

        ''' <summary>
        ''' The grid's rows as a table: one text column per grid column (by its name), values as shown.
        ''' varLinha -1 takes every row, otherwise only that row.
        ''' </summary>
        Public Shared Function GridviewToDataTable(ByVal varGrid As DataGridView, ByVal varLinha As Integer) As DataTable
            Dim vTabela As New DataTable(varGrid.Name)
            For Each vColuna As DataGridViewColumn In varGrid.Columns
                vTabela.Columns.Add(vColuna.Name, GetType(String))
            Next
            For Each vLinha As DataGridViewRow In varGrid.Rows
                If vLinha.IsNewRow Then Continue For
                If varLinha <> -1 AndAlso vLinha.Index <> varLinha Then Continue For
                Dim vRow As DataRow = vTabela.NewRow
                For Each vColuna As DataGridViewColumn In varGrid.Columns
                    Dim vValor As Object = vLinha.Cells(vColuna.Index).FormattedValue
                    vRow(vColuna.Name) = If(vValor Is Nothing, "", vValor.ToString)
                Next
                vTabela.Rows.Add(vRow)
            Next
            Return vTabela
        End Function

    End Class

End Module
