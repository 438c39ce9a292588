namespace Catalog
{
    partial class Help
    {
        private void InitializeComponent()
        {
            this.textBox_help = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // textBox_help
            // 
            this.textBox_help.Dock = System.Windows.Forms.DockStyle.Fill;
            this.textBox_help.Multiline = true;
            this.textBox_help.ReadOnly = true;
            this.textBox_help.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.textBox_help.Text = "Каталог радиодеталей\r\n\r\n" +
                "Каталоги. Слева дерево каталогов. Кнопки над деревом и контекстное меню (правая кнопка мыши) добавляют, переименовывают и удаляют каталог. Корневой каталог \"Все компоненты\" изменить и удалить нельзя.\r\n\r\n" +
                "Компоненты. Щелчок по каталогу показывает все компоненты в нём и во вложенных каталогах. Компоненты добавляются только в каталог без вложенных каталогов. Изменить компонент - кнопка, двойной щелчок или \"Редактировать...\" в контекстном меню. Строки, где количество меньше порога заказа, выделены жёлтым.\r\n\r\n" +
                "Выдача и пополнение. Кнопки \"Выдать\" и \"Пополнить\" в строке компонента меняют количество на складе; каждая операция записывается.\r\n\r\n" +
                "Даташит. \"Есть\" открывает сохранённый PDF, \"На сайте\" - поиск по названию на сайте из настроек.\r\n\r\n" +
                "Поиск. Выберите поиск по названию, по корпусу или по SMD коду и введите текст.\r\n\r\n" +
                "Перенос. Выделите строки, \"Вырезать выделенные\" в контекстном меню таблицы, затем \"Вставить\" в контекстном меню другого каталога. Компоненты с названием, которое уже есть в каталоге, не переносятся.\r\n\r\n" +
                "Справочники -> Корпуса: названия и картинки корпусов. Щелчок по картинке корпуса в главном окне увеличивает её.\r\n\r\n" +
                "Отчеты -> Заказ деталей (Excel): компоненты ниже порога заказа с расходом начиная с выбранной даты.\r\n\r\n" +
                "Параметры -> Настройки: сайт для поиска даташитов и подключение к базе данных (действует после перезапуска).";
            // 
            // Help
            // 
            this.ClientSize = new System.Drawing.Size(500, 400);
            this.Controls.Add(this.textBox_help);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Помощь";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.TextBox textBox_help;
    }
}
