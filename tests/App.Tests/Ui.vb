' Helpers that drive frmCatalogo from xUnit tests, plus the AppTest base class every test class
' inherits. Parallel runs are off because all tests share the program folder's database and
' config.ini and the application's list of open forms. Each test gets a fresh AppTest: its
' constructor copies catalogo.sql and no_picture.jpg into that folder and deletes catalogo.mdb and
' config.ini, so the form starts on a database rebuilt from the schema. Tests then act through
' AppTest's wrappers, which find controls with Ctl and press buttons with Click. An action that
' opens modal dialogs runs inside Dialogs or Answer, whose timer deals with each new form.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Namespace Catalog.Tests

    ' Drives frmCatalogo as a user would: controls by name, private members by reflection, and every
    ' dialog that opens while an action runs handed to a handler from a WinForms timer.
    Module Ui

        ''' <summary>
        ''' Instance members of any visibility; static members are not matched by these lookups.
        ''' </summary>
        Private Const Any As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

        ''' <summary>
        ''' Searches all nested child controls and returns the first control with the name; a name
        ''' that matches none throws an index error.
        ''' </summary>
        Function Ctl(Of T As Control)(ByVal Owner As Control, ByVal Name As String) As T
            Return CType(Owner.Controls.Find(Name, True)(0), T)
        End Function

        ''' <summary>
        ''' Tries a property on the runtime type first, then fields. GetField on a derived type does
        ''' not return a base class's private fields, so the loop climbs BaseType until some type
        ''' declares the name, which must exist somewhere in the chain.
        ''' </summary>
        Function Member(ByVal Owner As Object, ByVal Name As String) As Object
            Dim P As Reflection.PropertyInfo = Owner.GetType().GetProperty(Name, Any)
            If P IsNot Nothing Then Return P.GetValue(Owner)
            Dim T As Type = Owner.GetType()
            While T.GetField(Name, Any) Is Nothing
                T = T.BaseType
            End While
            Return T.GetField(Name, Any).GetValue(Owner)
        End Function

        ''' <summary>
        ''' Invokes a method by name with Args as its parameters; the name must not be overloaded,
        ''' or GetMethod cannot choose one.
        ''' </summary>
        Sub Invoke(ByVal Owner As Object, ByVal Name As String, ByVal ParamArray Args() As Object)
            Try
                Owner.GetType().GetMethod(Name, Any).Invoke(Owner, Args)
            Catch E As Reflection.TargetInvocationException
                ' Rethrows the method's own exception with its original stack trace, so a failure
                ' inside the form shows up as itself rather than as a reflection wrapper.
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(E.InnerException).Throw()
            End Try
        End Sub

        Sub Click(ByVal Owner As Control, ByVal Name As String)
            Ctl(Of Button)(Owner, Name).PerformClick()
        End Sub

        ' Runs Action; each form it opens goes to Handle once. Returns the forms' captions in order.
        Function Dialogs(ByVal Action As Action, ByVal Handle As Action(Of Form)) As List(Of String)
            Dim Seen As New List(Of String)
            ' Forms already open, the main form included, are never handed to Handle.
            Dim Known As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
            ' A WinForms timer ticks through the message loop, so it keeps firing inside any modal
            ' ShowDialog that Action blocks in.
            Dim T As New Timer With {.Interval = 50}
            AddHandler T.Tick, Sub()
                                   ' The query is copied to a list because Handle may close forms
                                   ' and so change Application.OpenForms; a form that is not yet
                                   ' visible waits for a later tick.
                                   For Each F As Form In Application.OpenForms.Cast(Of Form)().Where(Function(X) X.Visible AndAlso Not Known.Contains(X)).ToList()
                                       ' The form is marked as known before Handle runs, so a tick
                                       ' that fires while Handle pumps messages does not hand the
                                       ' same form over again.
                                       Known.Add(F)
                                       Seen.Add(F.Text)
                                       Handle(F)
                                   Next
                               End Sub
            T.Start()
            Try
                Action()
            Finally
                ' Stops the timer even when Action throws, so it cannot act on dialogs of later
                ' tests.
                T.Stop()
                T.Dispose()
            End Try
            Return Seen
        End Function

        ' What the desktop stand-in (stubs/desktop/open) was asked to open while Action ran.
        Function Opened(ByVal Action As Action) As String
            ' The log sits in the folder of the program named by HANDOFF_OPENER; each line holds
            ' tab-separated fields, and the second is what was opened.
            Dim Log As String = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("HANDOFF_OPENER")), "opened.log")
            Dim Linhas As Func(Of String()) = Function() If(IO.File.Exists(Log), IO.File.ReadAllLines(Log), New String() {})
            ' Lines present before Action runs are skipped, so the result is the first line Action
            ' added.
            Dim Antes As Integer = Linhas().Length
            Action()
            ' Waits up to 100 × 50 ms, about five seconds, for a new line; if none comes, indexing
            ' line Antes fails.
            For I As Integer = 1 To 100
                If Linhas().Length > Antes Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Return Linhas()(Antes).Split(vbTab)(1)
        End Function

        Function Answer(ByVal Result As DialogResult, ByVal Action As Action) As List(Of String)
            ' Setting DialogResult on a form shown modally closes it with that result; every
            ' dialog Action opens gets the same answer.
            Return Dialogs(Action, Sub(F) F.DialogResult = Result)
        End Function

    End Module

End Namespace

Namespace Catalog.Tests

    ' frmCatalogo as Main creates it, on a database made from the shipped schema. Under the test host the
    ' program folder (Application.StartupPath) is the host's, so the program's files are put there first.
    Public MustInherit Class AppTest
        Implements IDisposable

        Protected ReadOnly Form As frmCatalogo
        ''' <summary>
        ''' The program folder the form reads its files from, as seen under the test host.
        ''' </summary>
        Protected ReadOnly Pasta As String = Application.StartupPath

        Public Sub New()
            ' Files copied to the test output folder are placed in the program folder, overwriting
            ' the copies earlier tests left there.
            Dim Bin As String = AppDomain.CurrentDomain.BaseDirectory
            For Each Nome As String In {"catalogo.sql", "no_picture.jpg"}
                IO.File.Copy(IO.Path.Combine(Bin, Nome), IO.Path.Combine(Pasta, Nome), True)
            Next
            ' File.Delete does nothing when the file is missing; removing the database makes the
            ' connection rebuild it from catalogo.sql, and removing config.ini leaves no
            ' remembered folder.
            IO.File.Delete(IO.Path.Combine(Pasta, "catalogo.mdb"))
            IO.File.Delete(IO.Path.Combine(Pasta, "config.ini"))
            ' Show rather than ShowDialog, so the constructor returns and the test drives the form
            ' on its own thread.
            Form = New frmCatalogo()
            Form.Show()
        End Sub

        Protected Function Ctl(Of T As Control)(ByVal Name As String) As T
            Return Ui.Ctl(Of T)(Form, Name)
        End Function

        ' «Inclui», the fields, then «Salva»; returns the messages' captions.
        Protected Sub Incluir(ByVal Titulo As String, ByVal Tipo As String, Optional ByVal Descricao As String = "", Optional ByVal Nome As String = Nothing, Optional ByVal Email As String = "", Optional ByVal Capa As String = Nothing)
            Click(Form, "btnAdicionar")
            ' Tipo is the suffix of the type's radio button, such as Filmes, Musica or DVDs.
            Ctl(Of RadioButton)("rbAccao" & Tipo).Checked = True
            Ctl(Of TextBox)("txtTitulo").Text = Titulo
            Ctl(Of TextBox)("txtDescricao").Text = Descricao
            ' Without Nome, the loan radio buttons stay as the form set them and Email is ignored.
            If Nome IsNot Nothing Then
                Ctl(Of RadioButton)("rbAccaoEmprestado").Checked = True
                Ctl(Of TextBox)("txtNome").Text = Nome
                Ctl(Of TextBox)("txtEmail").Text = Email
            End If
            ' The cover is picked through the form's open-file dialog OF, which also stores its
            ' folder.
            If Capa IsNot Nothing Then EscolherArquivo("OF", "btnImagemCapa", Capa)
            ' Every message the save shows is answered OK.
            Answer(DialogResult.OK, Sub() Click(Form, "btnAccao"))
        End Sub

        ' Clicks Botao and picks Arquivo in the file dialog it opens.
        Protected Sub EscolherArquivo(ByVal Dialogo As String, ByVal Botao As String, ByVal Arquivo As String)
            ' Dialogo names the form's file-dialog field, OF or SD.
            Dim Dlg As Object = Member(Form, Dialogo)
            Dialogs(Sub() Click(Form, Botao), Sub(D)
                                                  ' Mono's dialog makes the folder's thumbnails on a thread that Invokes the
                                                  ' dialog while holding a lock that closing it takes: let them finish first.
                                                  For I As Integer = 1 To 20
                                                      Application.DoEvents()
                                                      Threading.Thread.Sleep(25)
                                                  Next
                                                  ' fileNameComboBox and openSaveButton belong to
                                                  ' Mono's file dialog and are reached through Member
                                                  ' because they are not public.
                                                  CType(Member(Dlg, "fileNameComboBox"), ComboBox).Text = Arquivo
                                                  CType(Member(Dlg, "openSaveButton"), Button).PerformClick()
                                              End Sub)
        End Sub

        Protected Sub Pesquisar(Optional ByVal Tipo As String = "Todos", Optional ByVal Estado As String = "rb2ListaTodos", Optional ByVal Texto As String = "", Optional ByVal Desc As Boolean = False)
            Click(Form, "btnListagem")
            Ctl(Of RadioButton)("rbLista" & Tipo).Checked = True
            Ctl(Of RadioButton)(Estado).Checked = True
            Ctl(Of RadioButton)(If(Desc, "rbListaDesc", "rbListaAsc")).Checked = True
            Ctl(Of TextBox)("txtListaProcura").Text = Texto
            ' Every filter is set before btnPesquisar is clicked.
            Click(Form, "btnPesquisar")
        End Sub

        Protected Function Linhas() As List(Of String())
            ' One string array per row, holding each column's text in header order.
            Return Ctl(Of ListView)("lvRegistos").Items.Cast(Of ListViewItem)().Select(Function(I) I.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(S) S.Text).ToArray()).ToList()
        End Function

        Protected Function Titulos() As String()
            ' Index 2 is the Titulo column.
            Return Linhas().Select(Function(L) L(2)).ToArray()
        End Function

        Protected Sub Selecionar(ByVal Titulo As String)
            Dim Lista As ListView = Ctl(Of ListView)("lvRegistos")
            ' Clearing first leaves only the matching row selected; First throws when no row has
            ' exactly this title.
            Lista.SelectedItems.Clear()
            Lista.Items.Cast(Of ListViewItem)().First(Function(I) I.SubItems(2).Text = Titulo).Selected = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' xUnit disposes each test's instance, so every test's form is released before the
            ' next test creates its own.
            Form.Dispose()
        End Sub

    End Class

End Namespace
