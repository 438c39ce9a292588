' Keeps a catalogue of items (films, DVDs, games, music, magazines, books, software) in an Access
' database, with a list panel for searching and an action panel for adding or editing. A search
' takes two steps: a handler reads the checked radio buttons, ListarRegistos builds a SELECT into
' the shared Sql field, and PesquisarBD runs whatever Sql holds and refills the list view. Sql,
' Conexao, Comando, RS, Acao and idRegisto are shared between handlers, so Acao must be set by
' btnAdicionar or the list double-click before btnAccao acts, and idRegisto picks the record for
' editing, the description, the cover fetch and the cover delete. Cover images live in a separate
' capas table keyed by id_imagem and are loaded on a background thread. The last folder used in
' the file dialogs is written to config.ini beside the executable and read back on load.
Imports System.Data.OleDb
Imports System.Threading

Namespace Catalog
Public Class frmCatalogo
    ''' <summary>
    ''' One connection object reused by every AbrirBD/FecharBD pair, so each AbrirBD must be matched
    ''' by a FecharBD before the next one, because opening an already open connection throws.
    ''' </summary>
    Dim Conexao As New OleDb.OleDbConnection
    ''' <summary>
    ''' Last query text: ListarRegistos writes it and PesquisarBD runs it, and other methods
    ''' overwrite it with their own statements. If ListarRegistos gets a list type it doesn't know,
    ''' Sql keeps its previous text.
    ''' </summary>
    Dim Sql As String
    ''' <summary>
    ''' "Adicionar" or "Editar". It decides whether btnAccao inserts or updates and whether the
    ''' email button may show. While it is still empty, btnAccao does nothing.
    ''' </summary>
    Dim Acao As String
    Dim RS As OleDbDataReader
    Dim Comando As OleDb.OleDbCommand
    ''' <summary>
    ''' Id of the lista row being viewed or edited, and also the capas.id_imagem key of its cover.
    ''' It is 0 after an add or a reset for a new item.
    ''' </summary>
    Dim idRegisto As Integer
    ''' <summary>
    ''' Folder the open and save dialogs start in. It comes from config.ini on load, or "C:" when
    ''' that file is absent.
    ''' </summary>
    Dim Path As String
    ''' <summary>
    ''' Database file name relative to the startup folder. It is set in Load, so no database call
    ''' can run before the form has loaded.
    ''' </summary>
    Dim ArquivoBD As String
    ''' <summary>
    ''' Holds the cover-loading thread from the latest double-click. A new double-click replaces the
    ''' reference without waiting for the old thread.
    ''' </summary>
    Dim ImgThread As Thread

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a '...' SQL literal, e.g. O'Brien
    ''' becomes O''Brien. With no return type declared, the result is an Object.
    ''' </summary>
    Function CorrigeEntradas(ByVal str As String)
        Dim res As Object
        res = Replace(str, "'", "''")
        Return res
    End Function
    Sub AbrirBD()

        ' Rebuilt on each open from the startup folder and ArquivoBD, using the Jet 4.0 OLE DB
        ' provider that reads .mdb files.
        Conexao.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & Application.StartupPath & "\" & ArquivoBD
        Conexao.Open()

    End Sub
    Sub FecharBD()

        Conexao.Close()

    End Sub
    ''' <summary>
    ''' Runs on ImgThread, so it opens its own connection instead of the shared Conexao, which the
    ''' caller closes right after starting the thread, keeps its query out of the shared Sql and
    ''' sets the controls on the form's thread. The cover row is found by capas.id_imagem =
    ''' idRegisto.
    ''' </summary>
    Sub GetImagem()

        Dim Conexao As New OleDbConnection
        Dim Comando As OleDbCommand
        Dim Sql As String

        Conexao.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data source=" & Application.StartupPath & "\" & ArquivoBD
        Conexao.Open()

        Sql = "Select imagem From capas where id_imagem=" & idRegisto
        Comando = New OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text

        Dim DR As OleDbDataReader
        DR = Comando.ExecuteReader()

        ' Read comes before HasRows. When no cover row matches, Read returns False and HasRows is
        ' False, so the placeholder image from the startup folder is shown instead.
        DR.Read()
        If DR.HasRows Then

            Dim bytes() As Byte
            bytes = DR("imagem")

            ' The stream is left open because an image made by Image.FromStream needs its stream
            ' for as long as the image is used.
            Dim ms As New System.IO.MemoryStream(bytes)
            ' Invoke waits until the form's thread has applied these changes. The print, save and
            ' delete buttons act on a stored cover, so they are enabled only in this branch.
            Invoke(Sub()
                       picImagem.Image = Image.FromStream(ms)

                       btnApagarImagem.Enabled = True
                       btnImprimir.Enabled = True
                       btnGuardarArquivo.Enabled = True
                   End Sub)

        Else
            Invoke(Sub()
                       picImagem.Image = Image.FromFile(Application.StartupPath & IO.Path.DirectorySeparatorChar & "no_picture.jpg", True)
                       btnApagarImagem.Enabled = False
                       btnImprimir.Enabled = False
                       btnGuardarArquivo.Enabled = False
                   End Sub)
        End If

        DR.Close()
        Conexao.Close()

    End Sub
    ''' <summary>
    ''' Runs the query in Sql and rebuilds the list view from scratch. Clear also removes the
    ''' columns, so the seven headers are added again in the same order as in Load. Column 0 holds
    ''' the id at width 0: it is hidden but read back through SubItems(0) by the delete, description
    ''' and double-click handlers. Cells are read by position 0 to 6, so the field order of Lista
    ''' must match these headers.
    ''' </summary>
    Sub PesquisarBD()

        Dim VezesPassadas As Integer = 0
        Dim Cor As Boolean

        AbrirBD()

        Comando = New OleDb.OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text
        RS = Comando.ExecuteReader()

        lblRegistos.Text = ""
        lvRegistos.Clear()

        lvRegistos.Columns.Add("id", 0, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Tipo", 54, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Titulo", 250, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Descrição", 190, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Emprestado", 68, HorizontalAlignment.Center)
        lvRegistos.Columns.Add("Nome", 99, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Data", 70, HorizontalAlignment.Left)

        Dim i As Integer = 0
        Dim Tipo As String

        While RS.Read

            Dim Teste As String
            Dim itm As ListViewItem

            ' The id in field 0 becomes the item's own text, which is the first cell.
            itm = lvRegistos.Items.Add(RS(0))

            ' Fields 1 to 6 become sub-items. A null becomes a single space so each row keeps
            ' seven cells, and the positions read back elsewhere stay aligned.
            For i = 1 To 6

                If IsDBNull(RS.GetValue(i)) Then

                    itm.SubItems.Add(" ")

                Else

                    If i = 1 Then

                        Teste = Trim(RS.GetValue(i))

                        ' Maps the stored type to its display label. Only "Música" changes,
                        ' becoming "Músicas", and any value not listed shows as "Software".
                        ' EliminarRegisto reverses this mapping, so the two must change together.
                        If Teste = "Filmes" Then
                            Tipo = "Filmes"

                        ElseIf Teste = "DVDs" Then
                            Tipo = "DVDs"

                        ElseIf Teste = "Jogos" Then
                            Tipo = "Jogos"

                        ElseIf Teste = "Música" Then
                            Tipo = "Músicas"

                        ElseIf Teste = "Revistas" Then
                            Tipo = "Revistas"

                        ElseIf Teste = "Livros" Then
                            Tipo = "Livros"

                        Else : Tipo = "Software"

                        End If

                        itm.SubItems.Add(Tipo)

                    ElseIf i = 3 Then

                        ' Line breaks in the description become " | " so that it fits on one row,
                        ' e.g. "a" CrLf "b" shows as "a | b".
                        itm.SubItems.Add(Replace(Trim(RS.GetValue(i)), vbCrLf, " | "))

                    Else

                        ' Field 4 (emprestado) shows "X" when it compares equal to "True" and is
                        ' blank otherwise. Fields 2, 5 and 6 are added as stored.
                        itm.SubItems.Add(IIf(i = 4, IIf(RS.GetValue(i) = "True", "X", ""), RS.GetValue(i)))

                    End If

                End If

            Next i

            ' This row count is overwritten, because the same variable is reused as the counter of
            ' the colouring loop below.
            VezesPassadas += 1

        End While

        Cor = True

        ' Rows alternate in colour: even indexes are AliceBlue and odd ones White.
        For VezesPassadas = 0 To lvRegistos.Items.Count - 1

            If Cor = True Then
                lvRegistos.Items.Item(VezesPassadas).BackColor = Color.AliceBlue
                Cor = False

            Else
                lvRegistos.Items.Item(VezesPassadas).BackColor = Color.White
                Cor = True

            End If

        Next VezesPassadas

        ' When the For loop ends, its counter equals Items.Count, so the label shows the number of
        ' rows. With no rows the loop body never runs and the counter stays 0.
        lblRegistos.Text = VezesPassadas & " items encontrados"

        FecharBD()

    End Sub

    Function ListarRegistos(ByVal TipoLista As String, ByVal TipoCD As String, ByVal Texto As String, ByVal Ordem As String)

        ' Only Texto has its quotes doubled. TipoCD and Ordem come from radio-button tags and are
        ' joined in as given.
        Texto = CorrigeEntradas(Texto)

        If TipoLista = "Todos" Then

            If TipoCD = "Todos" Then

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By titulo " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Order By titulo " & Ordem

                End If

            Else

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (Tipo='" & TipoCD & "') And (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By titulo " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Where (Tipo='" & TipoCD & "') Order By titulo " & Ordem

                End If

            End If

        ElseIf TipoLista = "Emprestados" Then

            If TipoCD = "Todos" Then

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (emprestado=True) And (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By data " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Where (emprestado=True) Order By data " & Ordem

                End If

            Else

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (emprestado=True And Tipo='" & TipoCD & "') And (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By data " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Where (emprestado=True And Tipo='" & TipoCD & "') Order By data " & Ordem

                End If

            End If

        ElseIf TipoLista = "Não Emprestado" Then

            If TipoCD = "Todos" Then

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (emprestado=False) And (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By titulo " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Where (emprestado=False) Order By titulo " & Ordem

                End If

            Else

                If Texto <> "" Then
                    Sql = "Select * From Lista Where (emprestado=False And Tipo='" & TipoCD & "') And (Titulo Like '%" & Texto & "%' Or Descricao Like '%" & Texto & "%' Or Nome_Pessoa Like '%" & Texto & "%' Or Data Like '%" & Texto & "%') Order By titulo " & Ordem

                ElseIf Texto = "" Then
                    Sql = "Select * From Lista Where (emprestado=False And Tipo='" & TipoCD & "') Order By titulo " & Ordem

                End If

            End If

        End If

    End Function
    ''' <summary>
    ''' Inserts a lista row. The text arguments arrive with their quotes already doubled by
    ''' btnAccao, and Estado is the bare word True or False. With a cover path, it takes the row
    ''' with the highest id as the new one and stores the file bytes in capas under that id, on the
    ''' same open connection. It then resets the action panel for another entry.
    ''' </summary>
    Function AdicionaRegisto(ByVal Tipo As String, ByVal Titulo As String, ByVal Estado As String, ByVal Nome_Pessoa As String, ByVal sData As String, ByVal Descricao As String, ByVal Email As String, ByVal CaminhoImagem As String)

        If CaminhoImagem <> "" Then

            Sql = "Insert Into lista(tipo, titulo, descricao, emprestado, nome_pessoa, data, email) values('" & Tipo & "', '" & Titulo & "', '" & Descricao & "', " & Estado & ", '" & Nome_Pessoa & "', '" & sData & "', '" & Email & "')"

            AbrirBD()

            Comando = New OleDbCommand(Sql, Conexao)
            Comando.CommandType = CommandType.Text
            Comando.ExecuteNonQuery()

            Sql = "Select Max(id) as MaxID From lista"

            Comando.CommandText = Sql

            ' Reuses the same command, so the reader must be closed before the next statement runs
            ' on this connection.
            Dim RS As OleDbDataReader = Comando.ExecuteReader()
            RS.Read()

            Dim Id As Integer = RS("MaxID")
            RS.Close()

            Dim fs As New System.IO.FileStream(CaminhoImagem, IO.FileMode.Open, IO.FileAccess.Read)
            Dim reader As New System.IO.BinaryReader(fs)

            Dim imagem(fs.Length) As Byte
            reader.Read(imagem, 0, fs.Length)
            fs.Close()

            ' The bytes go in as a parameter rather than as text. OleDb binds parameters by
            ' position, so the one parameter added fills the single @imagem placeholder.
            Sql = "Insert into capas (id_imagem, imagem) Values(" & Id & ", @imagem)"
            Comando.CommandText = Sql

            Comando.Parameters.Add("@imagem", SqlDbType.Image).Value = imagem
            Comando.ExecuteNonQuery()

            RS.Close()
            FecharBD()

        Else

            Sql = "Insert Into lista(tipo, titulo, descricao, emprestado, nome_pessoa, data, email) values('" & Tipo & "', '" & Titulo & "', '" & Descricao & "', " & Estado & ", '" & Nome_Pessoa & "', '" & sData & "', '" & Email & "')"

            AbrirBD()

            Comando = New OleDbCommand(Sql, Conexao)
            Comando.CommandType = CommandType.Text
            Comando.ExecuteNonQuery()
            FecharBD()

        End If

        MsgBox("Item ''" & Titulo & "'' incluído !")

        ' Resets the fields so another item can be entered. An idRegisto of 0 means no record is
        ' loaded.
        rbAccaoFilmes.Checked = True
        rbAccaoNEmprestado.Checked = True

        txtNome.Clear()
        dtData.Value = Now()

        txtTitulo.Clear()
        txtDescricao.Clear()
        txtImagemCapa.Clear()
        picImagem.Image = Nothing : picImagem.Refresh()
        idRegisto = 0

    End Function
    ''' <summary>
    ''' Updates the lista row whose id is IdReg; the text arguments already have their quotes
    ''' doubled. With a cover path, it reads the file, checks capas for id_imagem = IdReg, and
    ''' updates the existing cover or inserts a new one. The image buttons are then enabled because
    ''' a cover exists. Without a path, the stored cover is left as it is.
    ''' </summary>
    Function EditaRegisto(ByVal IdReg As String, ByVal Tipo As String, ByVal Estado As String, ByVal Titulo As String, ByVal Nome_Pessoa As String, ByVal sData As String, ByVal Descricao As String, ByVal Email As String, ByVal CaminhoImagem As String)

        If CaminhoImagem <> "" Then

            Sql = "Update lista Set tipo='" & Tipo & "', titulo='" & Titulo & "', descricao='" & Descricao & "', Emprestado=" & Estado & ", nome_pessoa='" & Nome_Pessoa & "', data='" & sData & "', email='" & Email & "' Where id=" & IdReg & ";"

            AbrirBD()

            Comando = New OleDbCommand(Sql, Conexao)
            Comando.CommandType = CommandType.Text
            Comando.ExecuteNonQuery()

            Dim fs As New System.IO.FileStream(CaminhoImagem, IO.FileMode.Open, IO.FileAccess.Read)
            Dim reader As New System.IO.BinaryReader(fs)

            Dim imagem(fs.Length) As Byte
            reader.Read(imagem, 0, fs.Length)

            fs.Close()
            Sql = "Select id from capas where id_imagem=" & IdReg
            Comando.CommandText = Sql

            RS = Comando.ExecuteReader()
            RS.Read()

            ' HasRows tells whether any capas row matched, which picks Update over Insert. Both
            ' statements use the @imagem placeholder filled below.
            If RS.HasRows Then : Sql = "Update capas Set imagem=@imagem Where id_imagem=" & IdReg
            Else : Sql = "Insert into capas (id_imagem, imagem) Values(" & IdReg & ", @imagem)"
            End If

            ' The reader must be closed before the same command runs the next statement on this
            ' connection.
            RS.Close()

            Comando.CommandText = Sql

            Comando.Parameters.Add("@imagem", SqlDbType.Image).Value = imagem
            Comando.ExecuteNonQuery()
            FecharBD()

            btnApagarImagem.Enabled = True
            btnImprimir.Enabled = True
            btnGuardarArquivo.Enabled = True

        Else

            Sql = "Update lista Set tipo='" & Tipo & "', titulo='" & Titulo & "', descricao='" & Descricao & "', Emprestado=" & Estado & ", nome_pessoa='" & Nome_Pessoa & "', data='" & sData & "', email='" & Email & "' Where id=" & IdReg & ";"

            AbrirBD()

            Comando = New OleDbCommand(Sql, Conexao)
            Comando.CommandType = CommandType.Text

            Comando.ExecuteNonQuery()
            FecharBD()

        End If

        MsgBox("Item ''" & Titulo & "'' atualizado !")

    End Function
    ''' <summary>
    ''' Tipo arrives as the list-view label, so it is mapped back to the stored value ("Músicas" to
    ''' "Música", anything else not listed to "Software"), reversing PesquisarBD. The row must match
    ''' id, tipo and titulo together. Titulo has its quotes doubled here because it comes straight
    ''' from the list view.
    ''' </summary>
    Function EliminarRegisto(ByVal Id As String, ByVal Tipo As String, ByVal Titulo As String)

        Dim Busca As String = Tipo

        If Busca = "Filmes" Then : Tipo = "Filmes"
        ElseIf Busca = "DVDs" Then : Tipo = "DVDs"
        ElseIf Busca = "Jogos" Then : Tipo = "Jogos"
        ElseIf Busca = "Músicas" Then : Tipo = "Música"
        ElseIf Busca = "Revistas" Then : Tipo = "Revistas"
        ElseIf Busca = "Livros" Then : Tipo = "Livros"
        Else : Tipo = "Software"

        End If
        AbrirBD()

        Sql = "Select * From Lista Where id=" & Id & " And tipo='" & Tipo & "' And titulo='" & CorrigeEntradas(Titulo) & "'"

        Comando = New OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text

        RS = Comando.ExecuteReader()
        RS.Read()

        ' An empty result shows the not-found message and deletes nothing.
        If RS.HasRows = False Then
            MsgBox("Item não encontrado !")
            FecharBD()
        Else

            ' An item on loan is never deleted. Otherwise the reader is closed first, so the
            ' Delete can run on the same connection.
            If RS("emprestado") = True Then
                MsgBox("Não é possível excluir o item ''" & Titulo & "'' pois ele esta emprestado !")
                FecharBD()
            Else
                RS.Close()
                Sql = "Delete * From lista Where id=" & Id & " And tipo='" & Tipo & "' And titulo='" & CorrigeEntradas(Titulo) & "'"

                Comando = New OleDb.OleDbCommand(Sql, Conexao)
                Comando.CommandType = CommandType.Text

                Comando.ExecuteNonQuery()
                FecharBD()
                MsgBox("Item ''" & Titulo & "'' deletado !")
            End If


        End If


    End Function
    ''' <summary>
    ''' Highlights each case-insensitive match of Texto in rtbDescricao in bold black Tahoma 12.
    ''' InStr is 1-based, so positions are shifted down by one for Select. Each later search starts
    ''' at SelectionStart + 2, one character past the start of the previous match, so overlapping
    ''' matches are found. Example: in "abab" with "ab", the first hit is 1 (select from 0), the
    ''' search from 2 finds 3 (select from 2), and the search from 4 finds nothing, which ends the
    ''' loop.
    ''' </summary>
    Sub ProcuraTexto(ByVal Texto As String)

        Dim TamanhoRtxt As Long = rtbDescricao.TextLength
        Dim VezesPassadas As Long = 0
        Dim Posicao As Integer
        Dim Posicao2 As Integer

        rtbDescricao.Focus()
        Posicao = InStr(rtbDescricao.Text, Texto, CompareMethod.Text)

        ' With no match, the text is left unformatted.
        If Posicao = 0 Then : Exit Sub

        Else

            rtbDescricao.Select(Posicao - 1, Texto.Length)

            rtbDescricao.SelectionFont = New Font("Tahoma", 12, FontStyle.Bold)
            rtbDescricao.SelectionColor = Color.Black
            rtbDescricao.ScrollToCaret()

            For VezesPassadas = (Posicao - 1 + Texto.Length) To TamanhoRtxt

                Posicao2 = InStr(rtbDescricao.SelectionStart + 2, rtbDescricao.Text, Texto, CompareMethod.Text)

                If Posicao2 = 0 Then : Exit For
                Else
                    rtbDescricao.Select(Posicao2 - 1, Texto.Length)
                    rtbDescricao.SelectionFont = New Font("Tahoma", 12, FontStyle.Bold)
                    rtbDescricao.SelectionColor = Color.Black

                End If

            Next VezesPassadas

        End If

    End Sub

    ' = = = = = = = = = = = METODOS DE EVENTOS = = = = = = = = = = =
    <STAThread()> Public Shared Sub Main()
        ' Runs the form's message loop on this single-threaded apartment thread until the form
        ' closes.
        Application.Run(New frmCatalogo)
    End Sub
    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click

        Dim myProcess As New Process
        ' Opens the default mail client addressed to the borrower. The title is URI-escaped so
        ' that spaces and symbols survive in the subject.
        Process.Start("mailto:" & Trim(txtEmail.Text) & "?subject=" & Uri.EscapeDataString(Trim(txtTitulo.Text)) & "&body=Estou solicitando a devolução do item emprestado.")

    End Sub
    Private Sub btnListagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListagem.Click
        ' The list and action panels are shown one at a time.
        pnlAccao.Visible = False
        pnlLista.Visible = True
    End Sub
    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click

        ' Acao must be set here before btnAccao reads it. Clearing the picture and disabling its
        ' buttons mark that no cover is loaded yet.
        Acao = "Adicionar"

        picImagem.Image = Nothing : picImagem.Refresh()
        btnApagarImagem.Enabled = False
        btnGuardarArquivo.Enabled = False
        btnImprimir.Enabled = False

        pnlAccao.Visible = True
        pnlLista.Visible = False

        rbAccaoFilmes.Checked = True
        rbAccaoNEmprestado.Checked = True

        txtNome.Clear()
        dtData.Value = Now()

        txtTitulo.Clear()
        txtDescricao.Clear()
        txtImagemCapa.Clear()
        txtEmail.Clear()
        idRegisto = 0

    End Sub
    Private Sub btnPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisar.Click

        Dim Estado As String
        Dim Filtro As String
        Dim RB As RadioButton
        Dim Ordem As String

        ' If neither order button is checked, Ordem stays Nothing and the Order By gets no
        ' direction, which sorts ascending by default.
        If rbListaAsc.Checked = True Then : Ordem = "Asc"
        ElseIf rbListaDesc.Checked = True Then : Ordem = "Desc"

        End If
        Dim i As Integer = 0

        For i = 0 To pnlListaTipo.Controls.Count - 1
            If TypeOf pnlListaTipo.Controls.Item(i) Is RadioButton Then

                RB = pnlListaTipo.Controls.Item(i)
                If RB.Checked = True Then : Filtro = RB.Tag
                    Exit For

                End If
            End If
        Next

        ' Buscando o estado dos CDs no panel Estado
        For i = 0 To pnlListaEstado.Controls.Count - 1
            If TypeOf pnlListaEstado.Controls.Item(i) Is RadioButton Then

                RB = pnlListaEstado.Controls.Item(i)
                If RB.Checked = True Then : Estado = RB.Tag
                    Exit For

                End If
            End If
        Next

        ' ListarRegistos must run first, because PesquisarBD executes whatever it leaves in Sql.
        ListarRegistos(Estado, Filtro, Trim(txtListaProcura.Text), Ordem)

        PesquisarBD()

    End Sub
    Private Sub btnImagemCapa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImagemCapa.Click

        Dim Resultado As DialogResult
        Dim Erro As Integer = 0

        Dim Partes() As String
        Dim UA As String

        [OF].InitialDirectory = Path
        [OF].Multiselect = False
        [OF].Filter = "Jpeg Files(*.jpg)|*.jpg|Gif Files(*.gif)|*.gif|Bmp Files(*.bmp)|*.bmp|All Files(*.*)|*.*"

        Resultado = [OF].ShowDialog()

        ' On OK, the path is kept in txtImagemCapa for btnAccao to store, and the image is
        ' previewed. The folder is the path minus its last segment, e.g. C:\Imgs\a.jpg gives
        ' C:\Imgs.
        If Resultado = DialogResult.OK Then

            txtImagemCapa.Text = [OF].FileName
            picImagem.Image = Image.FromFile(txtImagemCapa.Text)
            Partes = [OF].FileName.Split(IO.Path.DirectorySeparatorChar)
            Path = String.Join(IO.Path.DirectorySeparatorChar, Partes, 0, UBound(Partes))

            ' File number 1 is opened for output, so config.ini is overwritten with a single line.
            ' Load reads back only that first line.
            FileOpen(1, Application.StartupPath & "\config.ini", OpenMode.Output)
            PrintLine(1, Path)
            FileClose(1)

        Else : txtImagemCapa.Text = ""

        End If

    End Sub
    Private Sub btnApagarImagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApagarImagem.Click

        AbrirBD()
        Comando = New OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text

        ' Removes every cover row for the record in idRegisto; the lista row itself is not
        ' changed.
        Sql = "Delete * From capas Where id_imagem=" & idRegisto
        Comando = New OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text

        Comando.ExecuteNonQuery()
        FecharBD()

        picImagem.Image = Nothing : picImagem.Refresh()

        btnApagarImagem.Enabled = False
        btnImprimir.Enabled = False
        btnGuardarArquivo.Enabled = False
        picImagem.Image = Image.FromFile(Application.StartupPath & IO.Path.DirectorySeparatorChar & "no_picture.jpg")
        MsgBox("Imagem deletada !")

    End Sub
    ''' <summary>
    ''' Gathers the action panel. Tipo is the Tag of the checked button in pnlTipoAccao, and Estado
    ''' is the text "True" or "False" from pnlEstadoAccao. Person, date and email are kept only when
    ''' the item is on loan and are empty otherwise, so marking an item returned clears them. Text
    ''' fields have their quotes doubled here, which AdicionaRegisto and EditaRegisto rely on. The
    ''' image path is left as given because it is read as a file.
    ''' </summary>
    Private Sub btnAccao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccao.Click

        Dim Tipo As String
        Dim Estado As String
        Dim Contador As Integer = 0
        Dim RB As RadioButton
        Dim NPess As String
        Dim sData As String
        Dim Titulo As String
        Dim Descricao As String
        Dim Email As String
        Dim Imagem As String

        ' Buscando o Tipo de CDs
        For Contador = 0 To pnlTipoAccao.Controls.Count - 1
            If TypeOf pnlTipoAccao.Controls.Item(Contador) Is RadioButton Then

                RB = pnlTipoAccao.Controls.Item(Contador)
                If RB.Checked = True Then : Tipo = RB.Tag

                    Exit For
                End If
            End If

        Next

        ' Buscando o estado dos CDs no panel Estado
        For Contador = 0 To pnlEstadoAccao.Controls.Count - 1

            If TypeOf pnlEstadoAccao.Controls.Item(Contador) Is RadioButton Then

                RB = pnlEstadoAccao.Controls.Item(Contador)
                If RB.Checked = True Then

                    Estado = IIf(RB.Tag = "Emprestado", "True", "False")
                    Exit For
                End If
            End If
        Next
        NPess = IIf(Estado = "True", CorrigeEntradas(Trim(txtNome.Text)), "")
        Titulo = CorrigeEntradas(Trim(txtTitulo.Text))
        Descricao = CorrigeEntradas(Trim(txtDescricao.Text))
        sData = IIf(Estado = "True", dtData.Text, "")
        Email = IIf(Estado = "True", CorrigeEntradas(Trim(txtEmail.Text)), "")
        Imagem = Trim(txtImagemCapa.Text)

        ' After an edit, the list is refreshed by rerunning the search handler. After an add, the
        ' action panel stays open, already reset by AdicionaRegisto.
        If Acao = "Editar" Then
            EditaRegisto(idRegisto, Tipo, Estado, Titulo, NPess, sData, Descricao, Email, Imagem)
            pnlAccao.Visible = False
            btnPesquisar_Click(sender, e)
            pnlLista.Visible = True
        ElseIf Acao = "Adicionar" Then

            ' The parameter order differs from EditaRegisto: here Titulo comes before Estado,
            ' while EditaRegisto takes Estado before Titulo.
            AdicionaRegisto(Tipo, Titulo, Estado, NPess, sData, Descricao, Email, Imagem)

        End If

    End Sub
    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click

        If lvRegistos.SelectedItems.Count = 0 Then
            MsgBox("Selecione um item da lista !")
        Else

            ' Id, type label and title come from the hidden column 0 and columns 1 and 2 of the
            ' first selected row.
            Dim Id As String = Trim(lvRegistos.Items(lvRegistos.SelectedItems.Item(0).Index).SubItems(0).Text)
            Dim Tipo As String = Trim(lvRegistos.Items(lvRegistos.SelectedItems.Item(0).Index).SubItems(1).Text)
            Dim Titulo As String = Trim(lvRegistos.Items(lvRegistos.SelectedItems.Item(0).Index).SubItems(2).Text)
            Dim Msg As MsgBoxResult

            Msg = MsgBox("Confirma exclusão deste item ? ", MsgBoxStyle.YesNo, "Deletar")
            If Msg = MsgBoxResult.Yes Then
                EliminarRegisto(Id, Tipo, Titulo)
                ' Rerunning the search refreshes the list, so the deleted row disappears.
                btnPesquisar_Click(sender, e)

            End If

        End If

    End Sub
    Private Sub btnFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click

        ' Clearing the text also drops any highlighting left by ProcuraTexto.
        pnlDescricao.Visible = False
        rtbDescricao.Clear()

    End Sub
    Private Sub btnDescricao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescricao.Click

        If lvRegistos.SelectedItems.Count = 0 Then
            MsgBox("Selecione um item da lista !")

        Else
            pnlDescricao.Visible = True
            pnlDescricao.BringToFront()

            ' The hidden id cell is converted to Integer for idRegisto, which the double-click,
            ' cover fetch and cover delete also use.
            idRegisto = Trim(lvRegistos.Items(lvRegistos.SelectedItems.Item(0).Index).SubItems(0).Text)
            Sql = "Select * From lista Where id=" & idRegisto

            AbrirBD()
            Comando = New OleDbCommand(Sql, Conexao)
            Comando.CommandType = CommandType.Text

            RS = Comando.ExecuteReader()
            RS.Read()
            lblDescricao.Text = Trim(RS("titulo"))
            rtbDescricao.Clear()
            rtbDescricao.Text = Trim(RS("descricao"))

            ' Text typed in the list search box is highlighted in the description that is shown.
            If Trim(txtListaProcura.Text) <> "" Then
                ProcuraTexto(Trim(txtListaProcura.Text))

            End If

            RS.Close()
            FecharBD()

        End If

    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        PD.DefaultPageSettings.Landscape = True
        PPD.StartPosition = FormStartPosition.CenterScreen
        PPD.WindowState = FormWindowState.Maximized
        PPD.Document = PD
        PPD.ShowDialog()

    End Sub
    Private Sub PD_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PD.PrintPage

        Dim HP As System.Drawing.Printing.PaperSize
        HP = PD.DefaultPageSettings.PaperSize
        Dim StartX As Integer
        Dim StartY As Integer
        Dim Width As Integer
        Dim Height As Integer

        If rbAccaoDVDs.Checked = True Then
            Height = 1095
            Width = 725

        Else
            Height = 477
            Width = 477

        End If

        ' Centres the box on the paper, whose sizes are in hundredths of an inch. Example: a paper
        ' 850 wide with the 477 box gives (850 - 477) / 2 = 186.5, which Integer assignment rounds
        ' to 186. The DVD button on the action panel selects the 725 x 1095 box, and everything
        ' else gets the 477 square.
        StartX = (HP.Width - Width) / 2
        StartY = (HP.Height - Height) / 2
        HP = Nothing
        ' StartY is the x and Height the width, which swaps the portrait paper axes to fit the
        ' landscape page.
        Dim RectangleDP As New Rectangle(StartY, StartX, Height, Width)
        With e.Graphics
            .DrawImage(picImagem.Image, RectangleDP)
            .DrawRectangle(Pens.Silver, RectangleDP)

        End With

    End Sub
    Private Sub btnGuardarArquivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardarArquivo.Click

        Dim Resultado As DialogResult
        Dim Erro As Integer = 0

        Dim Partes() As String
        Dim UA As String

        SD.InitialDirectory = Path
        ' Suggests the title with spaces turned into underscores, e.g. "Star Wars" gives
        ' Star_Wars.jpg.
        SD.FileName = Replace(Trim(txtTitulo.Text), " ", "_") & ".jpg"
        SD.Filter = "Jpeg Files(*.jpg)|*.jpg|Gif Files(*.gif)|*.gif|Bmp Files(*.bmp)|*.bmp|All Files(*.*)|*.*"

        Resultado = SD.ShowDialog()

        If Resultado = DialogResult.OK Then
            picImagem.Image.Save(SD.FileName)
            Partes = SD.FileName.Split(IO.Path.DirectorySeparatorChar)
            ' Saves the chosen folder to config.ini the same way as the cover-open handler does.
            Path = String.Join(IO.Path.DirectorySeparatorChar, Partes, 0, UBound(Partes))

            FileOpen(1, Application.StartupPath & "\config.ini", OpenMode.Output)
            PrintLine(1, Path)
            FileClose(1)


        End If

    End Sub
    Private Sub frmCatalogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must be set before any database call.
        ArquivoBD = "catalogo.mdb"
        ' Same seven columns that PesquisarBD rebuilds, so the list shows headers before the first
        ' search.
        lvRegistos.Columns.Add("id", 0, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Tipo", 54, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Titulo", 250, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Descrição", 190, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Emprestado", 68, HorizontalAlignment.Center)
        lvRegistos.Columns.Add("Nome", 99, HorizontalAlignment.Left)
        lvRegistos.Columns.Add("Data", 70, HorizontalAlignment.Left)

        ' Only the first line of config.ini is used.
        If System.IO.File.Exists(Application.StartupPath & "\config.ini") Then

            Dim SR As New IO.StreamReader(Application.StartupPath & "\config.ini")
            Path = SR.ReadLine()
            SR.Close()

        Else
            Path = "C:"

        End If

    End Sub
    Private Sub lvRegistos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRegistos.DoubleClick

        ' Loads the selected record into the action panel for editing. It sets idRegisto and Acao,
        ' checks the type button whose Tag equals the stored tipo and the state button that
        ' matches emprestado, fills the text fields, and shows the email button only when the
        ' address contains "@".
        idRegisto = Trim(lvRegistos.Items(lvRegistos.SelectedItems.Item(0).Index).SubItems(0).Text)
        Acao = "Editar"
        txtImagemCapa.Clear()
        picImagem.Image = Nothing : picImagem.Refresh()

        pnlAccao.Visible = True
        pnlLista.Visible = False

        Sql = "Select * From lista Where id=" & idRegisto

        AbrirBD()
        Comando = New OleDbCommand(Sql, Conexao)
        Comando.CommandType = CommandType.Text

        RS = Comando.ExecuteReader()
        RS.Read()

        Dim i As Integer = 0
        Dim RB As RadioButton

        For i = 0 To pnlTipoAccao.Controls.Count - 1

            If TypeOf pnlTipoAccao.Controls.Item(i) Is RadioButton Then

                RB = pnlTipoAccao.Controls.Item(i)

                If Trim(RS("tipo")) = pnlTipoAccao.Controls.Item(i).Tag Then
                    RB.Checked = True
                    Exit For

                End If

            End If

        Next
        For i = 0 To pnlEstadoAccao.Controls.Count - 1

            If TypeOf pnlEstadoAccao.Controls.Item(i) Is RadioButton Then

                RB = pnlEstadoAccao.Controls.Item(i)

                ' emprestado is compared as the text "True" or "False", the same strings btnAccao
                ' writes back.
                If Trim(RS("emprestado")) = IIf(pnlEstadoAccao.Controls.Item(i).Tag = "Emprestado", "True", "False") Then
                    RB.Checked = True


                    Exit For
                End If

            End If

        Next

        txtNome.Text = Trim(RS("nome_pessoa"))
        dtData.Text = Trim(RS("data"))
        txtTitulo.Text = Trim(RS("titulo"))
        txtDescricao.Text = Trim(RS("descricao"))

        If IsDBNull(RS("email")) Then
            txtEmail.Text = ""
        Else : txtEmail.Text = Trim(RS("email"))
        End If

        If txtEmail.Text.IndexOf("@") <> -1 Then : btnEmail.Visible = True
        Else : btnEmail.Visible = False

        End If

        RS.Close()

        ' GetImagem reads idRegisto, so it has to be set before the thread starts. The thread
        ' opens its own connection, so the shared one can be closed at once while the picture
        ' arrives later.
        ImgThread = New Thread(AddressOf GetImagem)
        ImgThread.Start()

        FecharBD()

    End Sub
    Private Sub rbAccaoNEmprestado_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAccaoNEmprestado.CheckedChanged

        ' The borrower fields can only be typed in while the item is on loan. btnAccao also blanks
        ' their values when it is not.
        If rbAccaoNEmprestado.Checked = True Then
            txtNome.Enabled = False
            dtData.Enabled = False
            txtEmail.Enabled = False

        Else
            txtNome.Enabled = True
            dtData.Enabled = True
            txtEmail.Enabled = True

        End If

    End Sub
    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

        ' The email button can appear only in edit mode, once the address contains "@". In add
        ' mode it stays hidden.
        If Acao = "Editar" Then


            If Trim(txtEmail.Text).IndexOf("@") = -1 Then
                btnEmail.Visible = False


            Else : btnEmail.Visible = True
            End If
        Else : btnEmail.Visible = False

        End If

    End Sub

    Private Sub btnEmailMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailMe.Click

        ' Opens a new mail to a fixed address with the subject and body filled in.
        Dim myProcess As New Process
        Process.Start("mailto:contato@autor.example" & "?subject=Catálogo de DVDs, Filmes, Jogos, Revistas" & "&body=Commentários: ")

    End Sub
End Class
End Namespace
