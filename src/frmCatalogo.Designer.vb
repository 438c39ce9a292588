Namespace Catalog
Partial Public Class frmCatalogo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblRegistos As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lvRegistos As System.Windows.Forms.ListView
    Friend WithEvents txtListaProcura As System.Windows.Forms.TextBox
    Friend WithEvents rbListaDesc As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaAsc As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaNEmprestados As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaEmprestados As System.Windows.Forms.RadioButton
    Friend WithEvents rb2ListaTodos As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaLivros As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaRevistas As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaMusica As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaJogos As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaSoftware As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaDVDs As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaFilmes As System.Windows.Forms.RadioButton
    Friend WithEvents rbListaTodos As System.Windows.Forms.RadioButton
    Friend WithEvents btnListagem As System.Windows.Forms.Button
    Friend WithEvents btnAdicionar As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnPesquisar As System.Windows.Forms.Button
    Friend WithEvents pnlAccao As System.Windows.Forms.Panel
    Friend WithEvents dtData As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlLista As System.Windows.Forms.Panel
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents txtTitulo As System.Windows.Forms.TextBox
    Friend WithEvents rbAccaoNEmprestado As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoEmprestado As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoLivros As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoRevistas As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoMusica As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoJogos As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoSoftware As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoDVDs As System.Windows.Forms.RadioButton
    Friend WithEvents rbAccaoFilmes As System.Windows.Forms.RadioButton
    Friend WithEvents btnAccao As System.Windows.Forms.Button
    Friend WithEvents pnlTipoAccao As System.Windows.Forms.Panel
    Friend WithEvents pnlEstadoAccao As System.Windows.Forms.Panel
    Friend WithEvents pnlListaOrdem As System.Windows.Forms.Panel
    Friend WithEvents pnlListaEstado As System.Windows.Forms.Panel
    Friend WithEvents pnlListaTipo As System.Windows.Forms.Panel
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents rtbDescricao As System.Windows.Forms.RichTextBox
    Friend WithEvents btnDescricao As System.Windows.Forms.Button
    Friend WithEvents pnlDescricao As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDescricao As System.Windows.Forms.Label
    Friend WithEvents btnFechar As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnImagemCapa As System.Windows.Forms.Button
    Friend WithEvents [OF] As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtImagemCapa As System.Windows.Forms.TextBox
    Friend WithEvents picImagem As System.Windows.Forms.PictureBox
    Friend WithEvents btnApagarImagem As System.Windows.Forms.Button
    Friend WithEvents PD As System.Drawing.Printing.PrintDocument
    Friend WithEvents PPD As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents btnGuardarArquivo As System.Windows.Forms.Button
    Friend WithEvents SD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnEmailMe As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCatalogo))
        Me.lblRegistos = New System.Windows.Forms.Label()
        Me.pnlLista = New System.Windows.Forms.Panel()
        Me.lvRegistos = New System.Windows.Forms.ListView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnPesquisar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtListaProcura = New System.Windows.Forms.TextBox()
        Me.pnlListaOrdem = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbListaDesc = New System.Windows.Forms.RadioButton()
        Me.rbListaAsc = New System.Windows.Forms.RadioButton()
        Me.pnlListaEstado = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbListaNEmprestados = New System.Windows.Forms.RadioButton()
        Me.rbListaEmprestados = New System.Windows.Forms.RadioButton()
        Me.rb2ListaTodos = New System.Windows.Forms.RadioButton()
        Me.pnlListaTipo = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbListaLivros = New System.Windows.Forms.RadioButton()
        Me.rbListaRevistas = New System.Windows.Forms.RadioButton()
        Me.rbListaMusica = New System.Windows.Forms.RadioButton()
        Me.rbListaJogos = New System.Windows.Forms.RadioButton()
        Me.rbListaSoftware = New System.Windows.Forms.RadioButton()
        Me.rbListaDVDs = New System.Windows.Forms.RadioButton()
        Me.rbListaFilmes = New System.Windows.Forms.RadioButton()
        Me.rbListaTodos = New System.Windows.Forms.RadioButton()
        Me.btnListagem = New System.Windows.Forms.Button()
        Me.btnAdicionar = New System.Windows.Forms.Button()
        Me.pnlAccao = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnGuardarArquivo = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnApagarImagem = New System.Windows.Forms.Button()
        Me.btnImagemCapa = New System.Windows.Forms.Button()
        Me.txtImagemCapa = New System.Windows.Forms.TextBox()
        Me.btnAccao = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.txtTitulo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picImagem = New System.Windows.Forms.PictureBox()
        Me.pnlEstadoAccao = New System.Windows.Forms.Panel()
        Me.btnEmail = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtData = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.rbAccaoNEmprestado = New System.Windows.Forms.RadioButton()
        Me.rbAccaoEmprestado = New System.Windows.Forms.RadioButton()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.pnlTipoAccao = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rbAccaoLivros = New System.Windows.Forms.RadioButton()
        Me.rbAccaoRevistas = New System.Windows.Forms.RadioButton()
        Me.rbAccaoMusica = New System.Windows.Forms.RadioButton()
        Me.rbAccaoJogos = New System.Windows.Forms.RadioButton()
        Me.rbAccaoSoftware = New System.Windows.Forms.RadioButton()
        Me.rbAccaoDVDs = New System.Windows.Forms.RadioButton()
        Me.rbAccaoFilmes = New System.Windows.Forms.RadioButton()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.rtbDescricao = New System.Windows.Forms.RichTextBox()
        Me.btnDescricao = New System.Windows.Forms.Button()
        Me.pnlDescricao = New System.Windows.Forms.Panel()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.OF = New System.Windows.Forms.OpenFileDialog()
        Me.PD = New System.Drawing.Printing.PrintDocument()
        Me.PPD = New System.Windows.Forms.PrintPreviewDialog()
        Me.SD = New System.Windows.Forms.SaveFileDialog()
        Me.btnEmailMe = New System.Windows.Forms.Button()
        Me.pnlLista.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlListaOrdem.SuspendLayout()
        Me.pnlListaEstado.SuspendLayout()
        Me.pnlListaTipo.SuspendLayout()
        Me.pnlAccao.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlEstadoAccao.SuspendLayout()
        Me.pnlTipoAccao.SuspendLayout()
        Me.pnlDescricao.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRegistos
        '
        Me.lblRegistos.Location = New System.Drawing.Point(520, 104)
        Me.lblRegistos.Name = "lblRegistos"
        Me.lblRegistos.Size = New System.Drawing.Size(224, 16)
        Me.lblRegistos.TabIndex = 2
        Me.lblRegistos.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlLista
        '
        Me.pnlLista.Controls.Add(Me.lvRegistos)
        Me.pnlLista.Controls.Add(Me.Panel4)
        Me.pnlLista.Controls.Add(Me.pnlListaOrdem)
        Me.pnlLista.Controls.Add(Me.pnlListaEstado)
        Me.pnlLista.Controls.Add(Me.pnlListaTipo)
        Me.pnlLista.Controls.Add(Me.lblRegistos)
        Me.pnlLista.Location = New System.Drawing.Point(8, 40)
        Me.pnlLista.Name = "pnlLista"
        Me.pnlLista.Size = New System.Drawing.Size(768, 456)
        Me.pnlLista.TabIndex = 11
        '
        'lvRegistos
        '
        Me.lvRegistos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lvRegistos.FullRowSelect = True
        Me.lvRegistos.GridLines = True
        Me.lvRegistos.HideSelection = False
        Me.lvRegistos.HoverSelection = True
        Me.lvRegistos.Location = New System.Drawing.Point(8, 112)
        Me.lvRegistos.MultiSelect = False
        Me.lvRegistos.Name = "lvRegistos"
        Me.lvRegistos.Size = New System.Drawing.Size(752, 336)
        Me.lvRegistos.TabIndex = 16
        Me.lvRegistos.View = System.Windows.Forms.View.Details
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.btnPesquisar)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.txtListaProcura)
        Me.Panel4.Location = New System.Drawing.Point(440, 8)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(320, 88)
        Me.Panel4.TabIndex = 15
        '
        'btnPesquisar
        '
        Me.btnPesquisar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPesquisar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPesquisar.Location = New System.Drawing.Point(8, 56)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.Size = New System.Drawing.Size(304, 24)
        Me.btnPesquisar.TabIndex = 15
        Me.btnPesquisar.Text = "Procurar"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Texto a procurar"
        '
        'txtListaProcura
        '
        Me.txtListaProcura.Location = New System.Drawing.Point(8, 24)
        Me.txtListaProcura.Name = "txtListaProcura"
        Me.txtListaProcura.Size = New System.Drawing.Size(304, 20)
        Me.txtListaProcura.TabIndex = 14
        Me.txtListaProcura.Text = ""
        '
        'pnlListaOrdem
        '
        Me.pnlListaOrdem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlListaOrdem.Controls.Add(Me.Label3)
        Me.pnlListaOrdem.Controls.Add(Me.rbListaDesc)
        Me.pnlListaOrdem.Controls.Add(Me.rbListaAsc)
        Me.pnlListaOrdem.Location = New System.Drawing.Point(368, 8)
        Me.pnlListaOrdem.Name = "pnlListaOrdem"
        Me.pnlListaOrdem.Size = New System.Drawing.Size(64, 88)
        Me.pnlListaOrdem.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Ordem"
        '
        'rbListaDesc
        '
        Me.rbListaDesc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaDesc.Location = New System.Drawing.Point(8, 40)
        Me.rbListaDesc.Name = "rbListaDesc"
        Me.rbListaDesc.Size = New System.Drawing.Size(48, 16)
        Me.rbListaDesc.TabIndex = 1
        Me.rbListaDesc.Text = "Z-A"
        '
        'rbListaAsc
        '
        Me.rbListaAsc.Checked = True
        Me.rbListaAsc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaAsc.Location = New System.Drawing.Point(8, 24)
        Me.rbListaAsc.Name = "rbListaAsc"
        Me.rbListaAsc.Size = New System.Drawing.Size(48, 16)
        Me.rbListaAsc.TabIndex = 0
        Me.rbListaAsc.TabStop = True
        Me.rbListaAsc.Text = "A-Z"
        '
        'pnlListaEstado
        '
        Me.pnlListaEstado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlListaEstado.Controls.Add(Me.Label2)
        Me.pnlListaEstado.Controls.Add(Me.rbListaNEmprestados)
        Me.pnlListaEstado.Controls.Add(Me.rbListaEmprestados)
        Me.pnlListaEstado.Controls.Add(Me.rb2ListaTodos)
        Me.pnlListaEstado.Location = New System.Drawing.Point(240, 8)
        Me.pnlListaEstado.Name = "pnlListaEstado"
        Me.pnlListaEstado.Size = New System.Drawing.Size(120, 88)
        Me.pnlListaEstado.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Situação"
        '
        'rbListaNEmprestados
        '
        Me.rbListaNEmprestados.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaNEmprestados.Location = New System.Drawing.Point(8, 56)
        Me.rbListaNEmprestados.Name = "rbListaNEmprestados"
        Me.rbListaNEmprestados.Size = New System.Drawing.Size(120, 16)
        Me.rbListaNEmprestados.TabIndex = 2
        Me.rbListaNEmprestados.Tag = "Não Emprestado"
        Me.rbListaNEmprestados.Text = "Não Emprestado"
        '
        'rbListaEmprestados
        '
        Me.rbListaEmprestados.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaEmprestados.Location = New System.Drawing.Point(8, 40)
        Me.rbListaEmprestados.Name = "rbListaEmprestados"
        Me.rbListaEmprestados.Size = New System.Drawing.Size(96, 16)
        Me.rbListaEmprestados.TabIndex = 1
        Me.rbListaEmprestados.Tag = "Emprestados"
        Me.rbListaEmprestados.Text = "Emprestados"
        '
        'rb2ListaTodos
        '
        Me.rb2ListaTodos.Checked = True
        Me.rb2ListaTodos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rb2ListaTodos.Location = New System.Drawing.Point(8, 24)
        Me.rb2ListaTodos.Name = "rb2ListaTodos"
        Me.rb2ListaTodos.Size = New System.Drawing.Size(72, 16)
        Me.rb2ListaTodos.TabIndex = 0
        Me.rb2ListaTodos.TabStop = True
        Me.rb2ListaTodos.Tag = "Todos"
        Me.rb2ListaTodos.Text = "Todos"
        '
        'pnlListaTipo
        '
        Me.pnlListaTipo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlListaTipo.Controls.Add(Me.Label1)
        Me.pnlListaTipo.Controls.Add(Me.rbListaLivros)
        Me.pnlListaTipo.Controls.Add(Me.rbListaRevistas)
        Me.pnlListaTipo.Controls.Add(Me.rbListaMusica)
        Me.pnlListaTipo.Controls.Add(Me.rbListaJogos)
        Me.pnlListaTipo.Controls.Add(Me.rbListaSoftware)
        Me.pnlListaTipo.Controls.Add(Me.rbListaDVDs)
        Me.pnlListaTipo.Controls.Add(Me.rbListaFilmes)
        Me.pnlListaTipo.Controls.Add(Me.rbListaTodos)
        Me.pnlListaTipo.Location = New System.Drawing.Point(8, 8)
        Me.pnlListaTipo.Name = "pnlListaTipo"
        Me.pnlListaTipo.Size = New System.Drawing.Size(224, 88)
        Me.pnlListaTipo.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Tipo"
        '
        'rbListaLivros
        '
        Me.rbListaLivros.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaLivros.Location = New System.Drawing.Point(152, 40)
        Me.rbListaLivros.Name = "rbListaLivros"
        Me.rbListaLivros.Size = New System.Drawing.Size(72, 16)
        Me.rbListaLivros.TabIndex = 7
        Me.rbListaLivros.Tag = "Livros"
        Me.rbListaLivros.Text = "Livros"
        '
        'rbListaRevistas
        '
        Me.rbListaRevistas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaRevistas.Location = New System.Drawing.Point(152, 24)
        Me.rbListaRevistas.Name = "rbListaRevistas"
        Me.rbListaRevistas.Size = New System.Drawing.Size(72, 16)
        Me.rbListaRevistas.TabIndex = 6
        Me.rbListaRevistas.Tag = "Revistas"
        Me.rbListaRevistas.Text = "Revistas"
        '
        'rbListaMusica
        '
        Me.rbListaMusica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaMusica.Location = New System.Drawing.Point(80, 56)
        Me.rbListaMusica.Name = "rbListaMusica"
        Me.rbListaMusica.Size = New System.Drawing.Size(72, 16)
        Me.rbListaMusica.TabIndex = 5
        Me.rbListaMusica.Tag = "Música"
        Me.rbListaMusica.Text = "Músicas"
        '
        'rbListaJogos
        '
        Me.rbListaJogos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaJogos.Location = New System.Drawing.Point(80, 40)
        Me.rbListaJogos.Name = "rbListaJogos"
        Me.rbListaJogos.Size = New System.Drawing.Size(72, 16)
        Me.rbListaJogos.TabIndex = 4
        Me.rbListaJogos.Tag = "Jogos"
        Me.rbListaJogos.Text = "Jogos"
        '
        'rbListaSoftware
        '
        Me.rbListaSoftware.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaSoftware.Location = New System.Drawing.Point(80, 24)
        Me.rbListaSoftware.Name = "rbListaSoftware"
        Me.rbListaSoftware.Size = New System.Drawing.Size(72, 16)
        Me.rbListaSoftware.TabIndex = 3
        Me.rbListaSoftware.Tag = "Software"
        Me.rbListaSoftware.Text = "Software"
        '
        'rbListaDVDs
        '
        Me.rbListaDVDs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaDVDs.Location = New System.Drawing.Point(8, 56)
        Me.rbListaDVDs.Name = "rbListaDVDs"
        Me.rbListaDVDs.Size = New System.Drawing.Size(72, 16)
        Me.rbListaDVDs.TabIndex = 2
        Me.rbListaDVDs.Tag = "DVDs"
        Me.rbListaDVDs.Text = "DVD"
        '
        'rbListaFilmes
        '
        Me.rbListaFilmes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaFilmes.Location = New System.Drawing.Point(8, 40)
        Me.rbListaFilmes.Name = "rbListaFilmes"
        Me.rbListaFilmes.Size = New System.Drawing.Size(72, 16)
        Me.rbListaFilmes.TabIndex = 1
        Me.rbListaFilmes.Tag = "Filmes"
        Me.rbListaFilmes.Text = "Filmes"
        '
        'rbListaTodos
        '
        Me.rbListaTodos.Checked = True
        Me.rbListaTodos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbListaTodos.Location = New System.Drawing.Point(8, 24)
        Me.rbListaTodos.Name = "rbListaTodos"
        Me.rbListaTodos.Size = New System.Drawing.Size(72, 16)
        Me.rbListaTodos.TabIndex = 0
        Me.rbListaTodos.TabStop = True
        Me.rbListaTodos.Tag = "Todos"
        Me.rbListaTodos.Text = "Todos"
        '
        'btnListagem
        '
        Me.btnListagem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListagem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListagem.Location = New System.Drawing.Point(8, 8)
        Me.btnListagem.Name = "btnListagem"
        Me.btnListagem.Size = New System.Drawing.Size(64, 24)
        Me.btnListagem.TabIndex = 12
        Me.btnListagem.Text = "Lista"
        '
        'btnAdicionar
        '
        Me.btnAdicionar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAdicionar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAdicionar.Location = New System.Drawing.Point(80, 8)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(64, 24)
        Me.btnAdicionar.TabIndex = 13
        Me.btnAdicionar.Text = "Inclui"
        '
        'pnlAccao
        '
        Me.pnlAccao.Controls.Add(Me.Panel6)
        Me.pnlAccao.Controls.Add(Me.pnlEstadoAccao)
        Me.pnlAccao.Controls.Add(Me.pnlTipoAccao)
        Me.pnlAccao.Location = New System.Drawing.Point(8, 40)
        Me.pnlAccao.Name = "pnlAccao"
        Me.pnlAccao.Size = New System.Drawing.Size(768, 456)
        Me.pnlAccao.TabIndex = 14
        Me.pnlAccao.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.btnGuardarArquivo)
        Me.Panel6.Controls.Add(Me.btnImprimir)
        Me.Panel6.Controls.Add(Me.btnApagarImagem)
        Me.Panel6.Controls.Add(Me.btnImagemCapa)
        Me.Panel6.Controls.Add(Me.txtImagemCapa)
        Me.Panel6.Controls.Add(Me.btnAccao)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.txtDescricao)
        Me.Panel6.Controls.Add(Me.txtTitulo)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.picImagem)
        Me.Controls.Add(Me.pnlDescricao)
        Me.Panel6.Location = New System.Drawing.Point(8, 104)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(752, 336)
        Me.Panel6.TabIndex = 15
        '
        'btnGuardarArquivo
        '
        Me.btnGuardarArquivo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGuardarArquivo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarArquivo.Location = New System.Drawing.Point(559, 304)
        Me.btnGuardarArquivo.Name = "btnGuardarArquivo"
        Me.btnGuardarArquivo.Size = New System.Drawing.Size(128, 24)
        Me.btnGuardarArquivo.TabIndex = 24
        Me.btnGuardarArquivo.Text = "Salvar Capa para arquivo"
        '
        'btnImprimir
        '
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImprimir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImprimir.Location = New System.Drawing.Point(470, 304)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(88, 24)
        Me.btnImprimir.TabIndex = 23
        Me.btnImprimir.Text = "Imprimir Capa"
        '
        'btnApagarImagem
        '
        Me.btnApagarImagem.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnApagarImagem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnApagarImagem.Location = New System.Drawing.Point(373, 304)
        Me.btnApagarImagem.Name = "btnApagarImagem"
        Me.btnApagarImagem.Size = New System.Drawing.Size(96, 24)
        Me.btnApagarImagem.TabIndex = 22
        Me.btnApagarImagem.Text = "Deleta Imagem"
        '
        'btnImagemCapa
        '
        Me.btnImagemCapa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnImagemCapa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnImagemCapa.Location = New System.Drawing.Point(216, 48)
        Me.btnImagemCapa.Name = "btnImagemCapa"
        Me.btnImagemCapa.Size = New System.Drawing.Size(152, 24)
        Me.btnImagemCapa.TabIndex = 21
        Me.btnImagemCapa.Text = "Abre imagem da Capa"
        '
        'txtImagemCapa
        '
        Me.txtImagemCapa.Location = New System.Drawing.Point(88, 48)
        Me.txtImagemCapa.Name = "txtImagemCapa"
        Me.txtImagemCapa.ReadOnly = True
        Me.txtImagemCapa.Size = New System.Drawing.Size(40, 20)
        Me.txtImagemCapa.TabIndex = 20
        Me.txtImagemCapa.Text = ""
        Me.txtImagemCapa.Visible = False
        '
        'btnAccao
        '
        Me.btnAccao.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAccao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAccao.Location = New System.Drawing.Point(688, 304)
        Me.btnAccao.Name = "btnAccao"
        Me.btnAccao.Size = New System.Drawing.Size(56, 24)
        Me.btnAccao.TabIndex = 18
        Me.btnAccao.Text = "Salva"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Descrição"
        '
        'txtDescricao
        '
        Me.txtDescricao.Location = New System.Drawing.Point(8, 72)
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtDescricao.Size = New System.Drawing.Size(360, 256)
        Me.txtDescricao.TabIndex = 16
        Me.txtDescricao.Text = ""
        '
        'txtTitulo
        '
        Me.txtTitulo.Location = New System.Drawing.Point(8, 24)
        Me.txtTitulo.Name = "txtTitulo"
        Me.txtTitulo.Size = New System.Drawing.Size(736, 20)
        Me.txtTitulo.TabIndex = 15
        Me.txtTitulo.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Título"
        '
        'picImagem
        '
        Me.picImagem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picImagem.Location = New System.Drawing.Point(376, 48)
        Me.picImagem.Name = "picImagem"
        Me.picImagem.Size = New System.Drawing.Size(368, 248)
        Me.picImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picImagem.TabIndex = 20
        Me.picImagem.TabStop = False
        '
        'pnlEstadoAccao
        '
        Me.pnlEstadoAccao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEstadoAccao.Controls.Add(Me.btnEmail)
        Me.pnlEstadoAccao.Controls.Add(Me.Label12)
        Me.pnlEstadoAccao.Controls.Add(Me.txtEmail)
        Me.pnlEstadoAccao.Controls.Add(Me.Label9)
        Me.pnlEstadoAccao.Controls.Add(Me.Label6)
        Me.pnlEstadoAccao.Controls.Add(Me.dtData)
        Me.pnlEstadoAccao.Controls.Add(Me.Label7)
        Me.pnlEstadoAccao.Controls.Add(Me.rbAccaoNEmprestado)
        Me.pnlEstadoAccao.Controls.Add(Me.rbAccaoEmprestado)
        Me.pnlEstadoAccao.Controls.Add(Me.txtNome)
        Me.pnlEstadoAccao.Location = New System.Drawing.Point(240, 8)
        Me.pnlEstadoAccao.Name = "pnlEstadoAccao"
        Me.pnlEstadoAccao.Size = New System.Drawing.Size(520, 88)
        Me.pnlEstadoAccao.TabIndex = 12
        '
        'btnEmail
        '
        Me.btnEmail.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmail.Location = New System.Drawing.Point(439, 61)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(72, 24)
        Me.btnEmail.TabIndex = 19
        Me.btnEmail.Text = "Envia"
        Me.btnEmail.Visible = False
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(144, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "e-mail:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(192, 64)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(240, 20)
        Me.txtEmail.TabIndex = 17
        Me.txtEmail.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(160, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "em:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(152, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "para:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dtData
        '
        Me.dtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtData.Location = New System.Drawing.Point(192, 40)
        Me.dtData.Name = "dtData"
        Me.dtData.Size = New System.Drawing.Size(80, 20)
        Me.dtData.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Situação"
        '
        'rbAccaoNEmprestado
        '
        Me.rbAccaoNEmprestado.Checked = True
        Me.rbAccaoNEmprestado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoNEmprestado.Location = New System.Drawing.Point(8, 56)
        Me.rbAccaoNEmprestado.Name = "rbAccaoNEmprestado"
        Me.rbAccaoNEmprestado.Size = New System.Drawing.Size(120, 16)
        Me.rbAccaoNEmprestado.TabIndex = 2
        Me.rbAccaoNEmprestado.TabStop = True
        Me.rbAccaoNEmprestado.Tag = "Não Emprestado"
        Me.rbAccaoNEmprestado.Text = "Não Emprestado"
        '
        'rbAccaoEmprestado
        '
        Me.rbAccaoEmprestado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoEmprestado.Location = New System.Drawing.Point(8, 40)
        Me.rbAccaoEmprestado.Name = "rbAccaoEmprestado"
        Me.rbAccaoEmprestado.Size = New System.Drawing.Size(96, 16)
        Me.rbAccaoEmprestado.TabIndex = 1
        Me.rbAccaoEmprestado.Tag = "Emprestado"
        Me.rbAccaoEmprestado.Text = "Emprestado"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(192, 19)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(240, 20)
        Me.txtNome.TabIndex = 14
        Me.txtNome.Text = ""
        '
        'pnlTipoAccao
        '
        Me.pnlTipoAccao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTipoAccao.Controls.Add(Me.Label8)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoLivros)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoRevistas)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoMusica)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoJogos)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoSoftware)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoDVDs)
        Me.pnlTipoAccao.Controls.Add(Me.rbAccaoFilmes)
        Me.pnlTipoAccao.Location = New System.Drawing.Point(8, 8)
        Me.pnlTipoAccao.Name = "pnlTipoAccao"
        Me.pnlTipoAccao.Size = New System.Drawing.Size(224, 88)
        Me.pnlTipoAccao.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Tipo"
        '
        'rbAccaoLivros
        '
        Me.rbAccaoLivros.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoLivros.Location = New System.Drawing.Point(152, 40)
        Me.rbAccaoLivros.Name = "rbAccaoLivros"
        Me.rbAccaoLivros.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoLivros.TabIndex = 7
        Me.rbAccaoLivros.Tag = "Livros"
        Me.rbAccaoLivros.Text = "Livro"
        '
        'rbAccaoRevistas
        '
        Me.rbAccaoRevistas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoRevistas.Location = New System.Drawing.Point(152, 24)
        Me.rbAccaoRevistas.Name = "rbAccaoRevistas"
        Me.rbAccaoRevistas.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoRevistas.TabIndex = 6
        Me.rbAccaoRevistas.Tag = "Revistas"
        Me.rbAccaoRevistas.Text = "Revistas"
        '
        'rbAccaoMusica
        '
        Me.rbAccaoMusica.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoMusica.Location = New System.Drawing.Point(80, 56)
        Me.rbAccaoMusica.Name = "rbAccaoMusica"
        Me.rbAccaoMusica.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoMusica.TabIndex = 5
        Me.rbAccaoMusica.Tag = "Música"
        Me.rbAccaoMusica.Text = "Musica"
        '
        'rbAccaoJogos
        '
        Me.rbAccaoJogos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoJogos.Location = New System.Drawing.Point(80, 40)
        Me.rbAccaoJogos.Name = "rbAccaoJogos"
        Me.rbAccaoJogos.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoJogos.TabIndex = 4
        Me.rbAccaoJogos.Tag = "Jogos"
        Me.rbAccaoJogos.Text = "Jogos"
        '
        'rbAccaoSoftware
        '
        Me.rbAccaoSoftware.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoSoftware.Location = New System.Drawing.Point(80, 24)
        Me.rbAccaoSoftware.Name = "rbAccaoSoftware"
        Me.rbAccaoSoftware.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoSoftware.TabIndex = 3
        Me.rbAccaoSoftware.Tag = "Software"
        Me.rbAccaoSoftware.Text = "Software"
        '
        'rbAccaoDVDs
        '
        Me.rbAccaoDVDs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoDVDs.Location = New System.Drawing.Point(8, 56)
        Me.rbAccaoDVDs.Name = "rbAccaoDVDs"
        Me.rbAccaoDVDs.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoDVDs.TabIndex = 2
        Me.rbAccaoDVDs.Tag = "DVDs"
        Me.rbAccaoDVDs.Text = "DVDs"
        '
        'rbAccaoFilmes
        '
        Me.rbAccaoFilmes.Checked = True
        Me.rbAccaoFilmes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbAccaoFilmes.Location = New System.Drawing.Point(8, 40)
        Me.rbAccaoFilmes.Name = "rbAccaoFilmes"
        Me.rbAccaoFilmes.Size = New System.Drawing.Size(72, 16)
        Me.rbAccaoFilmes.TabIndex = 1
        Me.rbAccaoFilmes.TabStop = True
        Me.rbAccaoFilmes.Tag = "Filmes"
        Me.rbAccaoFilmes.Text = "Filmes"
        '
        'btnEliminar
        '
        Me.btnEliminar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEliminar.Location = New System.Drawing.Point(152, 8)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(64, 24)
        Me.btnEliminar.TabIndex = 16
        Me.btnEliminar.Text = "Deleta"
        '
        'rtbDescricao
        '
        Me.rtbDescricao.Location = New System.Drawing.Point(8, 40)
        Me.rtbDescricao.Name = "rtbDescricao"
        Me.rtbDescricao.ReadOnly = True
        Me.rtbDescricao.Size = New System.Drawing.Size(568, 216)
        Me.rtbDescricao.TabIndex = 17
        Me.rtbDescricao.Text = ""
        '
        'btnDescricao
        '
        Me.btnDescricao.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDescricao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDescricao.Location = New System.Drawing.Point(224, 8)
        Me.btnDescricao.Name = "btnDescricao"
        Me.btnDescricao.Size = New System.Drawing.Size(88, 24)
        Me.btnDescricao.TabIndex = 18
        Me.btnDescricao.Text = "Descrição"
        '
        'pnlDescricao
        '
        Me.pnlDescricao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDescricao.Controls.Add(Me.btnFechar)
        Me.pnlDescricao.Controls.Add(Me.lblDescricao)
        Me.pnlDescricao.Controls.Add(Me.Label11)
        Me.pnlDescricao.Controls.Add(Me.rtbDescricao)
        Me.pnlDescricao.Location = New System.Drawing.Point(104, 64)
        Me.pnlDescricao.Name = "pnlDescricao"
        Me.pnlDescricao.Size = New System.Drawing.Size(584, 296)
        Me.pnlDescricao.TabIndex = 19
        Me.pnlDescricao.Visible = False
        '
        'btnFechar
        '
        Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechar.Location = New System.Drawing.Point(264, 264)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(64, 24)
        Me.btnFechar.TabIndex = 20
        Me.btnFechar.Text = "Fecha"
        '
        'lblDescricao
        '
        Me.lblDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.Location = New System.Drawing.Point(96, 8)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(480, 16)
        Me.lblDescricao.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "Descrição de:"
        '
        'PD
        '
        '
        'PPD
        '
        Me.PPD.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PPD.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PPD.ClientSize = New System.Drawing.Size(400, 300)
        Me.PPD.Enabled = True
        Me.PPD.Icon = CType(resources.GetObject("PPD.Icon"), System.Drawing.Icon)
        Me.PPD.Location = New System.Drawing.Point(22, 29)
        Me.PPD.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PPD.Name = "PPD"
        Me.PPD.TransparencyKey = System.Drawing.Color.Empty
        Me.PPD.Visible = False
        '
        'btnEmailMe
        '
        Me.btnEmailMe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEmailMe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmailMe.Location = New System.Drawing.Point(520, 8)
        Me.btnEmailMe.Name = "btnEmailMe"
        Me.btnEmailMe.Size = New System.Drawing.Size(256, 24)
        Me.btnEmailMe.TabIndex = 20
        Me.btnEmailMe.Text = "sugestões? contato@autor.example"
        '
        'frmCatalogo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(786, 504)
        Me.Controls.Add(Me.btnEmailMe)
        Me.Controls.Add(Me.btnDescricao)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnListagem)
        Me.Controls.Add(Me.btnAdicionar)
        Me.Controls.Add(Me.pnlLista)
        Me.Controls.Add(Me.pnlAccao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCatalogo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catálogo de DVDs, Filmes, Livros, Revistas, Jogos e Software"
        Me.pnlLista.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlListaOrdem.ResumeLayout(False)
        Me.pnlListaEstado.ResumeLayout(False)
        Me.pnlListaTipo.ResumeLayout(False)
        Me.pnlAccao.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlEstadoAccao.ResumeLayout(False)
        Me.pnlTipoAccao.ResumeLayout(False)
        Me.pnlDescricao.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
