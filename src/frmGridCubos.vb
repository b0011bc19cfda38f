''' <summary>
''' Lets a user enter credentials, lists the cubes linked to them in a ListView through a web
''' service query, and opens the selected cube. The accept button, or Enter in the password box,
''' stores the credentials in the shared MyUser and MyPassword, then calls RellenarGrid, which
''' queries, fills the list and enables the open button. The open button, or a double-click, takes
''' the selected item's Tag id, fetches that cube's address and a server timestamp, and passes both
''' to frmInformes.AbrirCubo. It then records the opening. The open button stays disabled until
''' RellenarGrid has run, because RellenarGrid creates the WebDs that opening relies on.
''' </summary>
Public Class frmGridCubos

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        MyUser = TxtUser.Text
        MyPassword = txtPassword.Text
        ' And evaluates both sides, so both fields must be non-empty; otherwise the click does
        ' nothing.
        If MyUser <> "" And MyPassword <> "" Then
            RellenarGrid()
        End If
    End Sub

    Private Sub RellenarGrid()
        Try
            Dim ds As New DataSet
            Dim sq As String
            ' Single quotes are doubled so the credentials stay inside the SQL literals, for
            ' example O'Neil becomes O''Neil. Idcubo is fetched only to become each item's Tag.
            sq = "Select Nombre as Name,Descripcion as Description,FechaSubida as Date,c.Idcubo from cubos c, CubosUsuarios Cu where c.IdCubo=Cu.IdCubo and cu.IdUser='" _
                & Replace(MyUser, "'", "''") & "' and cu.Password='" & Replace(MyPassword, "'", "''") & _
                "' order by fechasubida desc"
            If ds.Tables.Count > 0 Then ds.Tables("Table").Clear()
            WebDs = New WebRef.Service
            ds = WebDs.MyReader(sq, True, "SERVICE_KEY_PLACEHOLDER", "Table", "Visualizer")
            ' An empty result still falls through to the list rebuild, so rows left from an
            ' earlier user are cleared.
            If ds.Tables("Table").Rows.Count = 0 Then
                MessageBox.Show("There are no 'cubes' available for that user.", "ZalriDor {OnLine}", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            With ListView
                .Items.Clear()
                .Columns.Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                ' Stopping at Count-2 leaves the last column, Idcubo, without a header; with the
                ' four selected columns, i runs 0 to 2, giving Name, Description and Date widths
                ' of 147, 321 and 77.
                For i As Integer = 0 To ds.Tables("Table").Columns.Count - 2
                    .Columns.Add(ds.Tables("Table").Columns(i).Caption)
                    If i = 0 Then .Columns(i).Width = 147
                    If i = 1 Then .Columns(i).Width = 321
                    If i = 2 Then .Columns(i).Width = 77
                Next

                With ds.Tables("Table")
                    For rows = 0 To .Rows.Count - 1
                        ' Column 0 becomes the item text, and column 3 (Idcubo) goes into Tag,
                        ' which BtnAbrir_Click splices into its queries.
                        Dim Lista As New ListViewItem(.Rows(rows).Item(0).ToString, 3)
                        Lista.Tag = .Rows(rows).Item(3).ToString
                        ' Columns 1 to Count-2, which are Description and Date here, become
                        ' subitems that line up with the headers.
                        For cols = 1 To .Columns.Count - 2
                            Lista.SubItems.Add(.Rows(rows).Item(cols).ToString)
                        Next
                        ListView.Items.Add(Lista)
                    Next
                End With
            End With
        Catch ex As Exception
            MessageBox.Show("Error connecting with PELRAVEL Server." & vbCrLf & "Please make sure the internet connection is available." & vbCrLf & vbCrLf & ex.Message, "ZalriDor {OnLine}", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        ' This runs after the Try even when it failed, so any attempt relabels the button and
        ' enables opening.
        BtnAceptar.Text = "Refresh"
        BtnAbrir.Enabled = True
    End Sub

    Private Sub frmGridCubos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Opacity = 1
    End Sub

    Private Sub frmGridCubos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Show()
        Me.Opacity = 0.95
        ' Opening stays disabled until RellenarGrid has created WebDs.
        BtnAbrir.Enabled = False
        TxtUser.Focus()
    End Sub

    Private Sub BtnAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAbrir.Click
        ' Exactly one item must be selected, because item 0's Tag is read below.
        If ListView.SelectedItems.Count <> 1 Then
            MsgBox("You must select a 'cube' to open.", MsgBoxStyle.Information, "ZalriDor {OnLine}")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        TstripLbExecute.Text = "Downloading and opening cube from Internet... {please, wait}"
        TstripLbExecute.Visible = True

        Try
            ' DoEvents lets the status label repaint before the blocking web calls.
            Application.DoEvents()
            Dim ds As New DataSet
            Dim sq As String
            ' The server's getdate() supplies the timestamp that is passed to AbrirCubo along with
            ' direccion.
            sq = "Select getdate() as fecha,direccion from cubos where idcubo=" & ListView.SelectedItems(0).Tag
            ds = WebDs.MyReader(sq, True, "SERVICE_KEY_PLACEHOLDER", "Table", "Visualizer")
            If ds.Tables("Table").Rows.Count > 0 Then
                Try
                    frmInformes.AbrirCubo(ds.Tables("Table").Rows(0).Item("direccion"), ds.Tables("Table").Rows(0).Item("fecha"))
                    ' The opening is logged only if AbrirCubo returns without throwing; a failure
                    ' in either step shows the opening error, not the download error.
                    sq = "insert into cubosabiertos values('" & Replace(MyUser, "'", "''") & "','','" & Replace(MyUnico, "'", "''") & "',getdate()," & ListView.SelectedItems(0).Tag & ")"
                    WebDs.MyReader(sq, False, "SERVICE_KEY_PLACEHOLDER", "Table", "Visualizer")
                Catch ex As Exception
                    MsgBox("Error opening file." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ZalriDor {OnLine}")
                End Try
            End If
        Catch ex As Exception
            MsgBox("Error downloading file." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ZalriDor {OnLine}")
        End Try
        ' The cursor and label are reset on every path past the selection check.
        Cursor.Current = Cursors.Default
        TstripLbExecute.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub txtPassword_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        ' Pressing Enter in the password box acts like clicking accept.
        If e.KeyCode = Keys.Return Then BtnAceptar_Click(sender, e)
    End Sub

    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView.DoubleClick
        ' A double-click reuses the open handler, including its single-selection check.
        BtnAbrir_Click(sender, e)
    End Sub

End Class
