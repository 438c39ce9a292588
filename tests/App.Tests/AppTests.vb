' End-to-end tests of frmCatalogo that act only through its controls, private members and dialogs,
' using the helpers of AppTest and Ui. Tests add items with Incluir, list them with Pesquisar and
' read the ListView back through Linhas and Titulos, where column 2 holds the title. Editar opens
' an item by invoking the list's double-click handler and then waits for the cover to finish
' loading, so the asserts that follow see the loaded image and buttons.
Namespace Catalog.Tests

    Public Class AppTests
        Inherits AppTest

        ''' <summary>
        ''' Writes a 40×30 PNG into the temp folder's capas directory with one red pixel at (1,1);
        ''' tests later read that pixel from picImagem to tell this cover apart from any other
        ''' picture. Repeated calls overwrite the same file.
        ''' </summary>
        Private Shared Function Capa() As String
            Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "capas")
            IO.Directory.CreateDirectory(Dir)
            Dim Arquivo As String = IO.Path.Combine(Dir, "capa.png")
            Using B As New Bitmap(40, 30)
                B.SetPixel(1, 1, Color.Red)
                B.Save(Arquivo, Imaging.ImageFormat.Png)
            End Using
            Return Arquivo
        End Function

        Private Sub Editar(ByVal Titulo As String)
            Pesquisar()
            Selecionar(Titulo)
            ' Called by reflection with no sender, after Selecionar has left exactly one row
            ' selected.
            Invoke(Form, "lvRegistos_DoubleClick", Nothing, EventArgs.Empty)
            ' The cover is set through the form's thread, so this one keeps taking messages meanwhile
            While CType(Member(Form, "ImgThread"), Threading.Thread).IsAlive : Application.DoEvents() : End While
        End Sub

        <Fact>
        Public Sub StartShowsTheHeadersAndReadsTheRememberedFolder()
            ' The header texts are checked in column order; Linhas and Titulos rely on it when
            ' they read the title from index 2.
            Assert.Equal({"id", "Tipo", "Titulo", "Descrição", "Emprestado", "Nome", "Data"}, Ctl(Of ListView)("lvRegistos").Columns.Cast(Of ColumnHeader)().Select(Function(C) C.Text).ToArray())
            ' config.ini is written after the test's form has already started, so only a second
            ' form, created and shown here, reads the folder from it.
            IO.File.WriteAllText(IO.Path.Combine(Pasta, "config.ini"), "/home/capas" & vbCrLf)
            Using Outro As New frmCatalogo()
                Outro.Show()
                Assert.Equal("/home/capas", Member(Outro, "Path"))
            End Using
        End Sub

        <Fact>
        Public Sub ListFiltersByTypeLoanAndTextInBothOrders()
            ' Insertion order matches ascending title order, so only the descending search below
            ' shows that the list is sorted by title.
            Incluir("Matrix", "Filmes", "ação")
            Incluir("Thriller", "Musica", Nome:="Ana", Email:="ana@example.org")
            Incluir("Zelda", "Jogos")

            Pesquisar()
            Assert.Equal({"Matrix", "Thriller", "Zelda"}, Titulos())
            Assert.Equal("3 items encontrados", Ctl(Of Label)("lblRegistos").Text)
            ' Rows alternate AliceBlue and White, starting with AliceBlue on row 0, so three rows
            ' give AliceBlue, White, AliceBlue.
            Assert.Equal({Color.AliceBlue, Color.White, Color.AliceBlue}, Ctl(Of ListView)("lvRegistos").Items.Cast(Of ListViewItem)().Select(Function(I) I.BackColor).ToArray())
            Pesquisar(Desc:=True)
            Assert.Equal({"Zelda", "Thriller", "Matrix"}, Titulos())

            Pesquisar(Tipo:="Musica")
            Dim Linha As String() = Linhas().Single()
            ' Columns 1 to 5 of the row: the type shows as «Músicas» although its radio button is
            ' named Musica, the empty description stays empty, and a loaned item shows X and the
            ' borrower's name.
            Assert.Equal({"Músicas", "Thriller", "", "X", "Ana"}, Linha.Skip(1).Take(5).ToArray())
            Pesquisar(Estado:="rbListaEmprestados")
            Assert.Equal({"Thriller"}, Titulos())
            Pesquisar(Estado:="rbListaNEmprestados")
            Assert.Equal({"Matrix", "Zelda"}, Titulos())
            ' «açã» is only part of Matrix's description «ação», so the text search matches
            ' substrings of the description, accented letters included.
            Pesquisar(Texto:="açã")
            Assert.Equal({"Matrix"}, Titulos())
            ' Type and text filters combine: Matrix matches the text but is not of type Jogos, so
            ' nothing is listed and the count reads 0.
            Pesquisar(Tipo:="Jogos", Texto:="Matrix")
            Assert.Empty(Titulos())
            Assert.Equal("0 items encontrados", Ctl(Of Label)("lblRegistos").Text)
        End Sub

        <Fact>
        Public Sub AnItemSavedAsNotLoanedHasNoBorrower()
            Click(Form, "btnAdicionar")
            Ctl(Of RadioButton)("rbAccaoEmprestado").Checked = True
            Ctl(Of TextBox)("txtNome").Text = "Ana"
            Ctl(Of TextBox)("txtEmail").Text = "ana@example.org"
            ' The borrower is typed while «Emprestado» is checked, and then the item is switched
            ' back to not loaned before saving.
            Ctl(Of RadioButton)("rbAccaoNEmprestado").Checked = True
            Ctl(Of TextBox)("txtTitulo").Text = "Duna"
            Answer(DialogResult.OK, Sub() Click(Form, "btnAccao"))
            Pesquisar()
            ' Takes the title (column 2) and columns 4 to 6 (loan mark, name, date): the name
            ' typed before switching back is not stored and no date is recorded.
            Assert.Equal({"Duna", "", "", ""}, Linhas().Single().Skip(2).Take(1).Concat(Linhas().Single().Skip(4)).ToArray())
        End Sub

        <Fact>
        Public Sub AddWithACoverFromAFileAndEditIt()
            Dim Arquivo As String = Capa()
            ' The title's apostrophe has to survive both the save and the exact-title match in
            ' Editar.
            Incluir("It's Alien", "DVDs", "nave", Nome:="Rui", Email:="rui@example.org", Capa:=Arquivo)
            ' Choosing the cover stores its folder as the first line of config.ini.
            Assert.Equal(IO.Path.GetDirectoryName(Arquivo), IO.File.ReadAllLines(IO.Path.Combine(Pasta, "config.ini"))(0))

            Dim Threads As New List(Of Threading.Thread)
            ' Records the thread of every change to btnImprimir's Enabled while the item opens;
            ' the check below needs at least one change, all on the test's thread, although the
            ' cover loads through ImgThread.
            AddHandler Ctl(Of Button)("btnImprimir").EnabledChanged, Sub() Threads.Add(Threading.Thread.CurrentThread)
            Editar("It's Alien")
            Assert.Equal({Threading.Thread.CurrentThread}, Threads.Distinct())
            Assert.True(Ctl(Of RadioButton)("rbAccaoDVDs").Checked)
            Assert.True(Ctl(Of RadioButton)("rbAccaoEmprestado").Checked)
            Assert.Equal("Rui", Ctl(Of TextBox)("txtNome").Text)
            Assert.True(Ctl(Of Button)("btnEmail").Visible)
            Assert.True(Ctl(Of Button)("btnImprimir").Enabled)
            ' The red pixel written by Capa shows that picImagem holds the chosen file.
            Assert.Equal(Color.Red.ToArgb(), CType(Ctl(Of PictureBox)("picImagem").Image, Bitmap).GetPixel(1, 1).ToArgb())

            Ctl(Of TextBox)("txtTitulo").Text = "Aliens"
            ' The cover path goes straight into the text box, without the file dialog, before the
            ' edit is saved.
            Ctl(Of TextBox)("txtImagemCapa").Text = Arquivo
            Answer(DialogResult.OK, Sub() Click(Form, "btnAccao"))
            Assert.True(Ctl(Of Panel)("pnlLista").Visible)
            ' Only «Aliens» is listed, so saving an opened item updated its row instead of adding
            ' a second one.
            Assert.Equal({"Aliens"}, Titulos())
        End Sub

        <Fact>
        Public Sub DeleteAsksFirstAndRefusesALoanedItem()
            Incluir("Thriller", "Musica")
            ' Nome makes this item loaned; its e-mail is left empty.
            Incluir("Emprestado", "Livros", Nome:="Ana")
            Pesquisar()

            Selecionar("Thriller")
            ' Answering No keeps Thriller, which is selected again further down.
            Answer(DialogResult.No, Sub() Click(Form, "btnEliminar"))
            Selecionar("Emprestado")
            ' Yes to the confirmation is followed by a second message for the loaned item, and
            ' both titles remain.
            Dim Vistos As List(Of String) = Answer(DialogResult.Yes, Sub() Click(Form, "btnEliminar"))
            Assert.Equal(2, Vistos.Count)
            Assert.Equal({"Emprestado", "Thriller"}, Titulos())

            Selecionar("Thriller")
            ' A not-loaned item is removed after Yes, and the list updates without another search.
            Answer(DialogResult.Yes, Sub() Click(Form, "btnEliminar"))
            Assert.Equal({"Emprestado"}, Titulos())
        End Sub

        <Fact>
        Public Sub DescriptionShowsTheSearchTextInBold()
            ' In this description «Teste» starts at index 3 and «teste» at 17, the two positions
            ' the loop below checks.
            Incluir("Livro", "Livros", "um Teste e outro teste")
            Pesquisar(Texto:="teste")
            Selecionar("Livro")
            Click(Form, "btnDescricao")
            Assert.True(Ctl(Of Panel)("pnlDescricao").Visible)
            Assert.Equal("Livro", Ctl(Of Label)("lblDescricao").Text)
            Dim Texto As RichTextBox = Ctl(Of RichTextBox)("rtbDescricao")
            ' Both five-letter occurrences are bold although only one matches the search text's
            ' case, so highlighting ignores case; «um» at 0 stays regular.
            For Each Inicio As Integer In {3, 17}
                Texto.Select(Inicio, 5)
                Assert.True(Texto.SelectionFont.Bold)
            Next
            Texto.Select(0, 2)
            Assert.False(Texto.SelectionFont.Bold)
            Click(Form, "btnFechar")
            Assert.False(Ctl(Of Panel)("pnlDescricao").Visible)
        End Sub

        <Fact>
        Public Sub CoverIsPrintedSavedToAFileAndDeleted()
            Incluir("Capa", "Filmes", Capa:=Capa())
            Editar("Capa")

            Dim Paginas As Integer = 0
            ' PD is the form's PrintDocument; counting PrintPage calls shows whether a page was
            ' actually rendered.
            AddHandler CType(Member(Form, "PD"), Printing.PrintDocument).PrintPage, Sub() Paginas += 1
            ' Printing opens one form; the handler keeps pumping messages until the first page is
            ' printed or ten seconds pass, then closes it.
            Dim Vistos As List(Of String) = Dialogs(Sub() Click(Form, "btnImprimir"), Sub(D)
                                                                                 Dim Limite As Date = Now.AddSeconds(10)
                                                                                 While Paginas = 0 AndAlso Now < Limite
                                                                                     Application.DoEvents()
                                                                                 End While
                                                                                 D.Close()
                                                                             End Sub)
            Assert.Single(Vistos)
            Assert.True(Paginas > 0)

            Dim Destino As String = IO.Path.Combine(IO.Path.GetTempPath(), "salvas", "Capa.jpg")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Destino))
            ' Deleting first means the Exists check below can only pass if the save wrote the
            ' file.
            IO.File.Delete(Destino)
            EscolherArquivo("SD", "btnGuardarArquivo", Destino)
            Assert.True(IO.File.Exists(Destino))
            ' Saving the cover also stores the destination folder in config.ini.
            Assert.Equal(IO.Path.GetDirectoryName(Destino), IO.File.ReadAllLines(IO.Path.Combine(Pasta, "config.ini"))(0))

            ' Once the deletion is confirmed, printing is disabled at once.
            Answer(DialogResult.OK, Sub() Click(Form, "btnApagarImagem"))
            Assert.False(Ctl(Of Button)("btnImprimir").Enabled)
            Click(Form, "btnListagem")
            Editar("Capa")
            ' Reopening the item shows that the deletion was stored: there is no cover to delete,
            ' and (1,1) is white instead of the cover's red.
            Assert.False(Ctl(Of Button)("btnApagarImagem").Enabled)
            Assert.Equal(Color.White.ToArgb(), CType(Ctl(Of PictureBox)("picImagem").Image, Bitmap).GetPixel(1, 1).ToArgb())
        End Sub

        <Fact>
        Public Sub EmailGoesToTheBorrowerWithTheTitleAndToTheAuthor()
            Incluir("Thriller", "Musica", Nome:="Ana", Email:="ana@example.org")
            Editar("Thriller")
            ' The message goes to the borrower's address, with the title as subject and a fixed
            ' Portuguese body, as recorded by Opened.
            Assert.Equal("mailto:ana@example.org?subject=Thriller&body=Estou solicitando a devolução do item emprestado.", Opened(Sub() Click(Form, "btnEmail")))
            ' btnEmailMe always writes to the same fixed address, so only the start of its URI is
            ' checked.
            Assert.StartsWith("mailto:contato@autor.example?subject=", Opened(Sub() Click(Form, "btnEmailMe")))
        End Sub

    End Class

End Namespace
