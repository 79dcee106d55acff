''' <summary>
''' Lets the user pick a drive, directory and file, building the full path in TxtArquivo and
''' refreshing the file list through sr_Diversos after each drive or directory change. When cmdFinal
''' is clicked, the module-level option in Declara.Opcao or Opcao1(ELop) decides the next step: pass
''' the path to Frm400x and switch to it, or import PIS movements and return to Frm200. Cancelling
''' also returns to Frm200, and both paths hide the form rather than closing it.
''' </summary>
Public Class FrmFile

    Private Sub cmdPesquisa_Click(sender As Object, e As EventArgs) Handles cmdPesquisa.Click

        sr_Diversos.FrmFile_Pesquisa_Arquivos()

    End Sub

    Private Sub ListDrive_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListDrive.SelectedIndexChanged

        TxtArquivo.Text = ListDrive.Text
        ' The drive text becomes the current path and goes to LOAD_FrmFILE before the file search
        ' runs again.
        SR_LOAD.LOAD_FrmFILE(TxtArquivo.Text)
        sr_Diversos.FrmFile_Pesquisa_Arquivos()

    End Sub

    Private Sub ListDir_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListDir.SelectedIndexChanged

        ' The path ends with a backslash so that ListFiles can append a file name; e.g. drive
        ' "C:\" and directory "Dados" give "C:\Dados\".
        TxtArquivo.Text = ListDrive.Text + ListDir.Text + "\"
        SR_LOAD.LOAD_FrmFILE(TxtArquivo.Text)
        sr_Diversos.FrmFile_Pesquisa_Arquivos()

    End Sub

    Private Sub ListFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListFiles.SelectedIndexChanged

        ' Picking a file only updates the path; nothing happens until cmdFinal is clicked.
        TxtArquivo.Text = ListDrive.Text + ListDir.Text + "\" + ListFiles.Text


    End Sub

    Private Sub cmdFinal_Click(sender As Object, e As EventArgs) Handles cmdFinal.Click

        If Declara.Opcao = "MOV_IMP_IMP" Or
                Declara.Opcao = "MOV_IMPESP_MADISREFEITORIO" Or
                Declara.Opcao = "MOV_IMPESP_ESCALA_MP" Or
        Declara.Opcao = "MOV_IMPESP_COMISSAO" Then

            Declara.Frm400x.lbl405b.Text = TxtArquivo.Text
            Declara.Frm400x.Show()
            Declara.Frm400x.Focus()
            Declara.FrmFilex.Hide()

        End If

        If Declara.Opcao = "MOV_IMP_PIS" Then
            ' Reads lot 201009 into xTabMOV; any row found blocks a new PIS import until that lot
            ' is deleted.
            SR_Leitura.Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 201009, "", -1, "acesso")
            If xTabMOV.Rows.Count > 0 Then
                FrmFilex.Hide()
                MsgBox("Já existe um Movimento Importado como Lote 201009" & vbLf & vbLf & "Para fazer uma nova importação é preciso Apagar este lote" & vbLf & "(Menu 3-I-2)", MsgBoxStyle.Information, "Mensagem 10335: IMPORTAÇÃO DO PIS")
            Else
                z1 = 1
                SR_Gravacao.Gravacao_TabMOV_Importado_PIS()
                FrmFilex.Hide()
                SR_LOAD.Load_Frm200()
            End If
        End If

        If Opcao1(ELop) = "FRM400=LINHA05" Then

            Declara.Frm400x.lbl405b.Text = TxtArquivo.Text
            Declara.Frm400x.Show()
            Declara.Frm400x.Focus()
            Declara.FrmFilex.Hide()

        End If

        ' Set after every branch; Timer1 resets Declara.Resposta to 0 whenever it holds 10290.
        Resposta = 10290

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim A_ANTES, ANO_TOT, x1 As String
        A_ANTES = ""
        ANO_TOT = ""
        x1 = ""

        If Declara.Resposta = 10290 Then
            Declara.Resposta = 0
        End If

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click

        ' Returns to Frm200 without using the chosen path.
        SR_LOAD.Load_Frm200()
        Declara.FrmFilex.Hide()

    End Sub

    Private Sub FrmFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The caption comes from mParaForm(11), so it must be filled before the form loads.
        Declara.FrmFilex.Text = mParaForm(11)

    End Sub

End Class
